''' <summary>
''' Defines a cancelable event-argument type that carries the same six values the form works with,
''' and a dialog form hosting GenDrugAmountUserControl. The form is built with a command object and
''' a mode. On load, it fills the control and switches it to select or manager mode. In select mode,
''' the control's select button or the Enter key copies the control's values into the command and
''' closes the dialog with Yes. The control's close button closes it with No.
''' </summary>
Public Class GenDrugAmountEventArgs
    Inherits System.ComponentModel.CancelEventArgs

    Private _KeySign As String
    Public Property KeySign() As String
        Get
            Return _KeySign
        End Get
        Set(ByVal value As String)
            _KeySign = value
        End Set
    End Property

    Private _ChupSu As Single
    Public Property ChupSu() As Single
        Get
            Return _ChupSu
        End Get
        Set(ByVal value As Single)
            _ChupSu = value
        End Set
    End Property

    Private _Weight As Integer
    Public Property Weight() As Integer
        Get
            Return _Weight
        End Get
        Set(ByVal value As Integer)
            _Weight = value
        End Set
    End Property

    Private _DAYTU As Single
    Public Property DAYTU() As Single
        Get
            Return _DAYTU
        End Get
        Set(ByVal value As Single)
            _DAYTU = value
        End Set
    End Property

    Private _TxCount As Integer
    Public Property TxCount() As Integer
        Get
            Return _TxCount
        End Get
        Set(ByVal value As Integer)
            _TxCount = value
        End Set
    End Property


    Private _PakSu As Single
    Public Property PakSu() As Single
        Get
            Return _PakSu
        End Get
        Set(ByVal value As Single)
            _PakSu = value
        End Set
    End Property
End Class


''' <summary>
''' Results leave the form only through DialogResult and the properties written on the command
''' object passed to New.
''' </summary>
Friend Class GenDrugAmountForm

    Friend Enum ENUM_FORMTYPE
        SELECTMODE
        MANAGERMODE
    End Enum

    Private m_Commd As GenDrugAmountCommand
    ''' <summary>
    ''' This field is declared without As, so it holds the enum value as Object. New overwrites the
    ''' SELECTMODE default before Load or KeyDown read it.
    ''' </summary>
    Private m_Type = ENUM_FORMTYPE.SELECTMODE
    Public Sub New(ByVal Prm_Commd As GenDrugAmountCommand, ByVal Prm_Type As ENUM_FORMTYPE)

        ' Both fields are stored before InitializeComponent runs, so the Load handler sees the
        ' chosen command and mode.
        m_Commd = Prm_Commd
        m_Type = Prm_Type
        ' 이 호출은 디자이너에 필요합니다.
        InitializeComponent()

    End Sub

    Private Sub GenDrugAmountForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The control's information is loaded before either mode setter is applied. Any mode other
        ' than SELECTMODE falls into the manager branch.
        GenDrugAmountUserControl.LoadInformation()

        If m_Type = ENUM_FORMTYPE.SELECTMODE Then

            Me.Text = "첩수, 용량, 일투, 일수, 총팩수 선택"
            GenDrugAmountUserControl.SetSelectControlMode()

        Else
            Me.Text = "첩수, 용량, 일투, 일수, 총팩수 관리"
            GenDrugAmountUserControl.SetManagerControlMode()
        End If

    End Sub

    Private Sub GenDrugAmountUserControl_btnDClose(ByVal sender As Object, ByVal e As System.EventArgs) Handles GenDrugAmountUserControl.btnDClose

        ' No tells the caller that nothing was copied into the command object.
        Me.DialogResult = Windows.Forms.DialogResult.No
        Me.Close()
    End Sub

    Private Sub GenDrugAmountUserControl_btnDSelect(ByVal sender As Object, ByVal e As System.EventArgs) Handles GenDrugAmountUserControl.btnDSelect
        Try
            ' All six values reach the caller's command before DialogResult becomes Yes. If
            ' reading the preset throws, the message is shown and the dialog stays open.
            Dim VO As GenDrugAmountVO = GenDrugAmountUserControl.GetGenDrugAmountVO()
            m_Commd.KeySign = VO.KeySign
            m_Commd.ChupSu = VO.ChupSu
            m_Commd.Weight = VO.Weight
            m_Commd.DAYTU = VO.DAYTU
            m_Commd.TxCount = VO.TxCount
            m_Commd.PakSu = VO.PakSu


            Me.DialogResult = Windows.Forms.DialogResult.Yes
            Me.Close()
        Catch ex As Exception
            Windows.Forms.MessageBox.Show(ex.Message, Me.Text)
        End Try
    End Sub

    Private Sub GenDrugAmountForm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Enter clicks the control's btnOK only in select mode. In manager mode, the key is
        ' ignored by this handler.
        If e.KeyCode = Keys.Enter Then

            If m_Type = ENUM_FORMTYPE.SELECTMODE Then

                GenDrugAmountUserControl.btnOK.PerformClick()

            End If


        End If
    End Sub
End Class
