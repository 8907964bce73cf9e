' A dialog for picking an address from one of two tabs: ZipCodeUserControl gives a region address
' (zip code and address from a Hashtable), and RoadNameAddressUserControl gives a road-name
' address plus the old address. Whichever control raises btnDSelect fills the fields, sets the
' type, sets DialogResult to OK and closes the form. The caller then reads ZipCode, Address,
' OldAddress and AddressType. The connection factory set through FullConnectionFactory goes into
' LibraryModule.G_OKChartCF, which Load and SetSearchText hand to the zip control, so it must be
' set before the form is shown. F9 and F12 are routed to the close and OK buttons of the control
' on the selected tab.
Imports OBROTRA.Tool
Imports OBROTRA.OKChart.Tool
Imports OBROTRA.DBConnection

Public Class ZipCodeForm
    Public Enum ENUM_SEARCH
        O_REGIONNAME
        REGIONNAME
        ROADNAME
        BUILDNAME
    End Enum


    Public Enum ENUM_TYPE
        REGIONADRESS
        ROADADDRESS
    End Enum

    Private m_ZipCode As String = ""
    Private m_Address As String = ""
    Private m_OldAddress As String = ""

    Private m_Type As ENUM_TYPE

    ''' <summary>
    ''' Writes the module-level factory, so the change reaches every user of
    ''' LibraryModule.G_OKChartCF, not only this form.
    ''' </summary>
    Public WriteOnly Property FullConnectionFactory() As DBConnectionFactory
        Set(ByVal Value As DBConnectionFactory)
            LibraryModule.G_OKChartCF = Value
        End Set
    End Property

    Public ReadOnly Property ZipCode() As String
        Get
            Return m_ZipCode
        End Get
    End Property
    Public ReadOnly Property OldAddress() As String
        Get
            Return m_OldAddress
        End Get
    End Property

    Public ReadOnly Property Address() As String
        Get
            Return m_Address
        End Get
    End Property

    Public ReadOnly Property AddressType() As ENUM_TYPE
        Get
            Return m_Type
        End Get
    End Property

    ''' <summary>
    ''' An empty search string only passes the factory along. A non-empty one selects tab 0 and runs
    ''' a road-name search in the road-name control.
    ''' </summary>
    Public Sub SetSearchText(ByVal Prm_Search As String)
        Me.ZipCodeUserControl.FullConnectionFactory = LibraryModule.G_OKChartCF
        If Prm_Search <> "" Then
            Me.TabControl.Tabs(0).Selected = True
            Me.RoadNameAddressUserControl.SetSearchText(Prm_Search, BELNOZO.UserControlLibrary.RoadNameAddressUserControl.ENUM_SEARCH.ROADNAME)
        End If
    End Sub

    ''' <summary>
    ''' Runs on every close, including F9 and the close buttons, so the road-name control's settings
    ''' are saved even when nothing was selected.
    ''' </summary>
    Private Sub ZipCodeForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        RoadNameAddressUserControl.SettingSave()
    End Sub

    Private Sub ZipCodeForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.ZipCodeUserControl.FullConnectionFactory = LibraryModule.G_OKChartCF
        Me.ZipCodeUserControl.EnterFocusMove()

    End Sub

    ''' <summary>
    ''' The fields are overwritten before the empty check. If the road address is empty, the form
    ''' stays open and m_Type keeps its previous value while the zip code and old address already
    ''' hold the new ones.
    ''' </summary>
    Private Sub RoadNameAddressUserControl_btnDSelect(ByVal sender As Object, ByVal e As BELNOZO.UserControlLibrary.ZipCodeEventArgs) Handles RoadNameAddressUserControl.btnDSelect
        m_ZipCode = e.ZipCode
        m_Address = e.RoadNameAddress
        m_OldAddress = e.Address

        If m_Address.Length = 0 Then
            OKChartCustomMsgBox.OKChartMsgBox("선택 값이 없습니다.", MsgBoxStyle.Question, "OKChart", OKChartCustomMsgBox.NoticeLevel.Normal)
            Exit Sub
        End If
        m_Type = ENUM_TYPE.ROADADDRESS
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    Private Sub ZipCodeUserControl_btnDSelect(ByVal hsResult As System.Collections.Hashtable, ByVal e As System.EventArgs) Handles ZipCodeUserControl.btnDSelect
        m_ZipCode = CStr(hsResult("ZIPCode"))
        m_Address = CStr(hsResult("Address"))
        ' Unlike the road-name handler, the type is set before the empty check, so it becomes
        ' REGIONADRESS even when the selection is rejected.
        m_Type = ENUM_TYPE.REGIONADRESS

        If m_Address.Length = 0 Then
            OKChartCustomMsgBox.OKChartMsgBox("선택 값이 없습니다.", MsgBoxStyle.Question, "OKChart", OKChartCustomMsgBox.NoticeLevel.Normal)
            Exit Sub
        End If
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Closes without setting DialogResult to OK, so a caller checking for OK sees no selection.
    ''' </summary>
    Private Sub ZipCodeUserControl_btnDClose(ByVal sResult As Object, ByVal e As System.EventArgs) Handles ZipCodeUserControl.btnDClose
        Me.Close()
    End Sub

    Private Sub RoadNameAddressUserControl_btnDClose(ByVal sender As Object, ByVal e As System.EventArgs) Handles RoadNameAddressUserControl.btnDClose
        Me.Close()
    End Sub

    Private Sub ZipCodeForm_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' Index 1 routes to the zip control. Any other index, including 0, routes to the road-name
        ' control.
        If TabControl.SelectedTab.Index = 1 Then
            If e.KeyCode = Keys.F9 Then
                CType(Me.ZipCodeUserControl.btnClose, Infragistics.Win.Misc.UltraButton).PerformClick()
                Return
            End If
            If e.KeyCode = Keys.F12 Then
                CType(Me.ZipCodeUserControl.btnOK, Infragistics.Win.Misc.UltraButton).PerformClick()
                Return
            End If
        Else
            If e.KeyCode = Keys.F9 Then
                CType(Me.RoadNameAddressUserControl.btnClose, Infragistics.Win.Misc.UltraButton).PerformClick()
                Return
            End If
            If e.KeyCode = Keys.F12 Then
                CType(Me.RoadNameAddressUserControl.btnOK, Infragistics.Win.Misc.UltraButton).PerformClick()
                Return
            End If
        End If


    End Sub

End Class
