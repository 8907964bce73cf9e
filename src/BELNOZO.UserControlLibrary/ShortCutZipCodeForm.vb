' Maintains a table of shortcut names mapped to a zip code and an address. The data comes from
' ShortCutZipCodeDAO as a DataSet, and its first table is bound to the grid. Add, delete and OK
' each write the whole DataSet back through SaveSangZipDS. GetShortCutAddress can be used without
' showing the form: it looks up one shortcut and fills the ZipCode, Address and ShortCutName
' properties. Values already in those properties when the form loads prefill the text boxes.
Imports OBROTRA.Tool.KeyBoardHandler
Imports OBROTRA.DBConnection
Imports OBROTRA.OKChart.Tool.OKChartCustomMsgBox

Public Class ShortCutZipCodeForm

#Region "Property"
    Private m_ZipCode As String = ""
    Private m_Address As String = ""
    Private m_ShortCutName As String = ""

    ''' <summary>
    ''' The grid is bound to Tables(0) of this DataSet, so edits made through the grid's DataSource
    ''' change the same object that gets saved.
    ''' </summary>
    Private m_dsShortCut As DataSet
    Private m_DAO As ShortCutZipCodeDAO
#End Region

#Region " InitializeComponent() "
    Public Sub New()

        '이 호출은 Windows Form 디자이너에 필요합니다.
        InitializeComponent()

        '초기화 코드를 InitializeComponent() 호출 뒤에 추가하십시오.

    End Sub
#End Region

#Region "Public Property - KSI.DBConnection Property"
    Public WriteOnly Property FullConnectionFactory() As OBROTRA.DBConnection.DBConnectionFactory
        Set(value As OBROTRA.DBConnection.DBConnectionFactory)
            ' Stores the factory in the shared G_OKChartCF rather than in this instance.
            G_OKChartCF = value
        End Set
    End Property
#End Region

    Public Property ZipCode() As String
        Get
            Return Me.m_ZipCode
        End Get
        Set(ByVal Value As String)
            Me.m_ZipCode = Value
        End Set
    End Property

    Public Property Address() As String
        Get
            Return Me.m_Address
        End Get
        Set(ByVal Value As String)
            Me.m_Address = Value
        End Set
    End Property

    Public Property ShortCutName() As String
        Get
            Return Me.m_ShortCutName
        End Get
        Set(ByVal Value As String)
            Me.m_ShortCutName = Value
        End Set
    End Property

    '/ CommonLibrary에 포함된 KeyHandler Module 함수로 중첩이유로 Public -> Friend로 바꾸어야 한다
    Friend Sub EnterFocusMove()
        ' These handlers are attached once, at Load; a second call would attach them again and
        ' fire each one twice per key.
        AddHandler txt단축주소이름.KeyDown, AddressOf OBROTRA.Tool.KeyBoardHandler.CtrlKeyDownReturn2Tab
        AddHandler txt우편번호.KeyDown, AddressOf OBROTRA.Tool.KeyBoardHandler.CtrlKeyDownReturn2Tab
        AddHandler txt주소.KeyDown, AddressOf OBROTRA.Tool.KeyBoardHandler.CtrlKeyDownReturn2Tab

        AddHandler btn추가.PreviewKeyDown, AddressOf OBROTRA.Tool.KeyBoardHandler.PreviewKeyDownButtonEnterInput
        AddHandler btn추가.KeyDown, AddressOf OBROTRA.Tool.KeyBoardHandler.CtrlKeyDownReturn2Tab

        AddHandler btn삭제.PreviewKeyDown, AddressOf OBROTRA.Tool.KeyBoardHandler.PreviewKeyDownButtonEnterInput
        AddHandler btn삭제.KeyDown, AddressOf OBROTRA.Tool.KeyBoardHandler.CtrlKeyDownReturn2Tab
    End Sub

    Public Function GetShortCutAddress(Prm_ShortCutName As String) As Boolean
        Try
            ' The data set is reloaded from the DAO on every call, replacing the one held in
            ' m_dsShortCut.
            m_DAO = New ShortCutZipCodeDAO
            m_dsShortCut = m_DAO.GetSangZipDS
            Dim blnExist As Boolean = True

            ' Single quotes are doubled so the name stays inside the filter literal, e.g. O'Neil
            ' becomes 'O''Neil'.
            Dim drows As DataRow() = m_dsShortCut.Tables(0).Select(" CallSign = '" & Replace(Prm_ShortCutName, "'", "''") & "'")
            If drows.Length = 0 Then
                blnExist = False
                ZipCode = ""
                Address = ""
                ShortCutName = ""
                Return blnExist
            Else
                ' If several rows match, the properties keep the values of the last one.
                For Each drow As DataRow In drows
                    ZipCode = drow("ZIPCODE").ToString
                    Address = drow("address").ToString
                    ShortCutName = drow("CallSign").ToString
                Next

                Return blnExist
            End If
        Catch ex As Exception
            ' An error is reported the same way as a miss, with cleared properties and False,
            ' after the message is shown.
            ZipCode = ""
            Address = ""
            ShortCutName = ""
            OKChartMsgBox(ex.Message, MsgBoxStyle.Exclamation, "OKChart", NoticeLevel.Normal)
            Return False
        End Try
    End Function

    Private Sub ShortCutZipCodeForm_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Try
            EnterFocusMove()

            m_DAO = New ShortCutZipCodeDAO
            m_dsShortCut = m_DAO.GetSangZipDS
            tdgZipCode.SetDataBinding(m_dsShortCut.Tables(0), "", True)

            ' These properties may have been set by the caller before showing the form, e.g. by
            ' GetShortCutAddress.
            txt단축주소이름.Text = ShortCutName
            txt우편번호.Text = ZipCode
            txt주소.Text = Address
        Catch ex As Exception
            OKChartMsgBox(ex.Message, MsgBoxStyle.Exclamation, "OKChart", NoticeLevel.Normal)
        End Try
    End Sub

    Private Sub btn추가_Click(sender As Object, e As System.EventArgs) Handles btn추가.Click
        Dim dt As DataTable = tdgZipCode.DataSource
        Dim drow As DataRow = dt.NewRow
        Dim intRetval As Integer

        If txt단축주소이름.Text.Trim.Length = 0 Then
            OKChartMsgBox("단축주소이름(단축주소 호출 문자열)을 입력하십시오.", MsgBoxStyle.Question, "OKChart", NoticeLevel.Normal)
            Exit Sub
        End If

        ' A result greater than zero is taken to mean the name is already defined.
        intRetval = m_DAO.CheckShortCut(txt단축주소이름.Text)

        If intRetval > 0 Then
            If OKChartMsgBox("기존의 정의된 단축주소를 다시 정의하시겠습니까?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "OKChart", NoticeLevel.Normal) = MsgBoxResult.Yes Then
                ' Every row whose CallSign equals the text exactly is overwritten. If the user
                ' answers No, nothing changes, but the save below still runs.
                For Each row As Object In dt.Rows
                    If row("CallSign") = txt단축주소이름.Text Then
                        row("ZIPCODE") = txt우편번호.Text
                        row("address") = txt주소.Text
                    End If
                Next
            End If
        Else
            drow("CallSign") = txt단축주소이름.Text
            drow("ZIPCODE") = txt우편번호.Text
            drow("address") = txt주소.Text
            dt.Rows.Add(drow)
        End If

        ' Writes the whole data set, including any unsaved edits made earlier in the grid.
        m_DAO.SaveSangZipDS(m_dsShortCut)

    End Sub

    Private Sub btn삭제_Click(sender As Object, e As System.EventArgs) Handles btn삭제.Click
        Dim dt As DataTable = tdgZipCode.DataSource
        If OKChartMsgBox("선택된 단축주소이름을 삭제하시겠습니까?", MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2 + MsgBoxStyle.YesNo, "OKChart", NoticeLevel.Normal) = MsgBoxResult.Yes Then

            For Each row As Object In dt.Rows
                ' The row matching the grid's current CallSign is the one removed.
                If row("CallSign") = tdgZipCode(tdgZipCode.Row, "CallSign").ToString Then
                    ' Delete marks an existing row as Deleted so the save sees it. On a newly
                    ' added row, Delete removes it from the collection, which is why the loop must
                    ' stop here.
                    row.Delete()
                    Exit For
                End If
            Next

            m_DAO.SaveSangZipDS(m_dsShortCut)

        End If
    End Sub

    Private Sub btnOK_Click(sender As Object, e As System.EventArgs) Handles btnOK.Click
        ' Saves even when nothing has changed, then closes the form.
        m_DAO.SaveSangZipDS(m_dsShortCut)
        Me.Close()
    End Sub
End Class
