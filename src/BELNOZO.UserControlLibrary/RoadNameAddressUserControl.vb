' A Windows Forms control that looks up postal addresses and hands the chosen one to its host. A
' search goes through ZipCodeServiceBridge to the open address API; when that reports an error
' code other than "0", it falls back to GetZipCodeDS with the selected option and region. Results
' are bound to the grid in pages of 50, and up to five page buttons re-run the search. Picking a
' row raises btnDSelect with three grid columns; OK also saves the region and option to
' My.Settings, which Load restores.
Imports System.ComponentModel
Imports System.Data
Imports System.Data.OleDb
Imports BELNOZO.CommonLibrary
Imports BELNOZO.WebServiceClientLibrary
Imports OBROTRA.OKChart.Tool
<DefaultEvent("btnDSelect")> _
Public Class RoadNameAddressUserControl
    Inherits System.Windows.Forms.UserControl

    Public Enum ENUM_SEARCH
        REGIONNAME = 0
        ROADNAME = 1
        BUILDNAME = 2
    End Enum

    Public Event btnDClose(ByVal sender As System.Object, ByVal e As System.EventArgs)
    Public Event btnDSelect(ByVal sender As System.Object, ByVal e As ZipCodeEventArgs)
    ''' <summary>
    ''' Stores the factory in a LibraryModule field rather than in the control, so every user of
    ''' that module shares it.
    ''' </summary>
    Public WriteOnly Property FullConnectionFactory As OBROTRA.DBConnection.DBConnectionFactory
        Set(value As OBROTRA.DBConnection.DBConnectionFactory)
            LibraryModule.G_OKChartCF = value
        End Set
    End Property
    Friend WriteOnly Property SetSearcTextBox()
        Set(ByVal value)
            txt검색.Text = value
        End Set
    End Property

    ''' <summary>
    ''' Clears m_bCheckLoad so that a later Load keeps the option chosen here instead of restoring
    ''' the saved index, then always searches page 1.
    ''' </summary>
    Public Sub SetSearchText(ByVal Prm_Search As String, ByVal Prm_Enum As ENUM_SEARCH)
        txt검색.Text = Prm_Search
        Me.m_bCheckLoad = False
        ' The enum values do not match the radio indexes: REGIONNAME selects index 1, BUILDNAME
        ' selects 2, and ROADNAME or any other value selects 0.
        Select Case Prm_Enum
            Case ENUM_SEARCH.REGIONNAME
                os선택.CheckedIndex = 1
                btn검색_Click(Me, Nothing)
            Case ENUM_SEARCH.BUILDNAME
                os선택.CheckedIndex = 2
                btn검색_Click(Me, Nothing)
            Case Else
                os선택.CheckedIndex = 0
                btn검색_Click(Me, Nothing)
        End Select
    End Sub

    Public Sub EnterFocusMove()

    End Sub


    ''' <summary>
    ''' Returns True only when the trimmed text has a space after its first character, e.g. "main
    ''' st" gives IndexOf 4 and True, while "main" gives -1 and False; any exception yields False.
    ''' </summary>
    Private Function CheckSearchText() As Boolean
        Try
            Dim tmpSearch As String = Me.txt검색.Text.Trim

            Dim tmpbool As Boolean = True

            If tmpSearch.IndexOf(" ") > 0 Then
                tmpbool = True
            Else
                tmpbool = False
            End If

            CheckSearchText = tmpbool
        Catch ex As Exception
            CheckSearchText = False
        End Try
    End Function

    Friend Sub SettingSave()
        My.Settings.cboItem = CStr(Me.cboRegion.SelectedItem)
        My.Settings.CheckedIndex = Me.os선택.CheckedIndex
        My.Settings.Save()
    End Sub


    ''' <summary>
    ''' The division is floating-point, so 120 rows gives 2.4 and shows three buttons, while exactly
    ''' 100 gives 2.0 and shows only two. At most five buttons appear, so 1000 rows still shows
    ''' five, and 50 or fewer hides the buttons and the panel.
    ''' </summary>
    Private Sub ViewPageButton(ByVal Prm_TotalCount As Integer)

        '페이지 수에 따른 버튼 활성화
        If Prm_TotalCount / 50 > 4 Then
            Me.btnPage1.Visible = True
            Me.btnPage2.Visible = True
            Me.btnPage3.Visible = True
            Me.btnPage4.Visible = True
            Me.btnPage5.Visible = True
            Me.pnFlow.Visible = True
        ElseIf Prm_TotalCount / 50 > 3 Then
            Me.btnPage1.Visible = True
            Me.btnPage2.Visible = True
            Me.btnPage3.Visible = True
            Me.btnPage4.Visible = True
            Me.btnPage5.Visible = False
            Me.pnFlow.Visible = True
        ElseIf Prm_TotalCount / 50 > 2 Then
            Me.btnPage1.Visible = True
            Me.btnPage2.Visible = True
            Me.btnPage3.Visible = True
            Me.btnPage4.Visible = False
            Me.btnPage5.Visible = False
            Me.pnFlow.Visible = True
        ElseIf Prm_TotalCount / 50 > 1 Then
            Me.btnPage1.Visible = True
            Me.btnPage2.Visible = True
            Me.btnPage3.Visible = False
            Me.btnPage4.Visible = False
            Me.btnPage5.Visible = False
            Me.pnFlow.Visible = True
        Else
            Me.btnPage1.Visible = False
            Me.btnPage2.Visible = False
            Me.btnPage3.Visible = False
            Me.btnPage4.Visible = False
            Me.btnPage5.Visible = False
            Me.pnFlow.Visible = False
        End If

    End Sub


    Private Sub SearchAction(ByVal Prm_Page As Integer)

        Dim dtsSearch As DataSet = Nothing
        Dim clsWSBridge As ZipCodeServiceBridge = Nothing

        Try
            Me.Cursor = Cursors.WaitCursor
            clsWSBridge = New ZipCodeServiceBridge
            Dim strRegion As String = ""

            ' With no region selected, the last saved region is used.
            If IsNothing(Me.cboRegion.SelectedItem) = True Then
                strRegion = My.Settings.cboItem
            Else
                strRegion = Me.cboRegion.SelectedItem
            End If

            ' Only the part before the first "-" reaches the fallback query; the API call gets the
            ' full text.
            Dim strArraySearch() As String = txt검색.Text.Split("-")

            Dim vResult As WebServiceClientLibrary.ZIpCodeVO
            ' The text 모두 is removed from the region before it is sent to the API, but the
            ' fallback still receives the unchanged region.
            vResult = clsWSBridge.SearchJusoOpenAPI(Prm_Page, txt검색.Text, strRegion.Replace("모두", ""))

            ' On success the page buttons follow the API's total count; on failure they are
            ' hidden, because the fallback result is not paged.
            If vResult.errorCode = "0" Then
                ViewPageButton(vResult.totalCount)
                dtsSearch = vResult.juso
            Else

                ViewPageButton(0)

                dtsSearch = clsWSBridge.GetZipCodeDS(Me.os선택.CheckedItem.DataValue, strArraySearch(0), strRegion)

                Dim cCom As New CommonLibrary.CommonLibrary()
                ' The API error code and message are appended to a log file whose name starts with
                ' today's date.
                cCom.WriteLog(Format(DateAndTime.Now.Date, "yyyy-MM-dd") & "도로명.txt", "SearchJusoOpenAPI : " & vResult.errorCode & "  " & vResult.errorMessage)
            End If


            If (dtsSearch Is Nothing) = False Then
                ' The sort is applied to the table's DefaultView before binding, so the grid lists
                ' rows ordered by the 지번주소 column.
                dtsSearch.Tables(0).DefaultView.Sort = "지번주소"
                Me.tdgZipCode.SetDataBinding(dtsSearch.Tables(0), "", True)
                Me.tdgZipCode.Select()
                Me.tdgZipCode.Focus()
            Else
                OKChartCustomMsgBox.OKChartMsgBox("검색결과가 없습니다.", MsgBoxStyle.Information, "OKChart", OKChartCustomMsgBox.NoticeLevel.Normal)
                Me.txt검색.Select()
            End If



        Catch ex As Exception
            ' Any exception, including one from the fallback, shows this variant of the no-result
            ' message; Finally still restores the cursor and disposes the bridge.
            OKChartCustomMsgBox.OKChartMsgBox("검색결과가 없습니다.(1)", MsgBoxStyle.Information, "OKChart", OKChartCustomMsgBox.NoticeLevel.Normal)
        Finally
            Me.Cursor = Cursors.Default
            If clsWSBridge IsNot Nothing Then clsWSBridge.Dispose()
        End Try

    End Sub


    ''' <summary>
    ''' True until SetSearchText runs; it decides whether Load overwrites the option with the saved
    ''' index.
    ''' </summary>
    Private m_bCheckLoad As Boolean = True


    Private Sub RoadNameAddressUserControl_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Me.m_bCheckLoad Then
            Me.os선택.CheckedIndex = My.Settings.CheckedIndex
        End If

        ' The saved region is restored on every load, whether or not SetSearchText ran first.
        Me.cboRegion.SelectedItem = My.Settings.cboItem
        Me.EnterFocusMove()
    End Sub

    Private Sub txt검색_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt검색.KeyDown
        If e.KeyCode = Windows.Forms.Keys.Enter Then
            ' PerformClick routes Enter through the same handler as the button, so the search
            ' always starts at page 1.
            Me.btn검색.PerformClick()
        End If
    End Sub


    Private Sub btn검색_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn검색.Click
        SearchAction(1)
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        RaiseEvent btnDClose(sender, e)
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Settings are saved before the event is raised; double click and Enter on the grid select
        ' a row without saving them.
        SettingSave()
        ' The three values are read from the grid's current row by column name, so the bound table
        ' must contain all three columns.
        RaiseEvent btnDSelect(
            sender, New ZipCodeEventArgs With {
                .ZipCode = Me.tdgZipCode.Item(Me.tdgZipCode.Row, "우편번호").ToString(),
                .RoadNameAddress = Me.tdgZipCode.Item(Me.tdgZipCode.Row, "도로명주소").ToString(),
                .Address = Me.tdgZipCode.Item(Me.tdgZipCode.Row, "지번주소").ToString()})
    End Sub

    Private Sub tdgZipCode_MouseDoubleClick(ByVal sender As System.Object, ByVal e As MouseEventArgs) Handles tdgZipCode.MouseDoubleClick
        RaiseEvent btnDSelect(
            sender, New ZipCodeEventArgs With {
                .ZipCode = Me.tdgZipCode.Item(Me.tdgZipCode.Row, "우편번호").ToString(),
                .RoadNameAddress = Me.tdgZipCode.Item(Me.tdgZipCode.Row, "도로명주소").ToString(),
                .Address = Me.tdgZipCode.Item(Me.tdgZipCode.Row, "지번주소").ToString()})
    End Sub

    Private Sub tdgZipCode_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tdgZipCode.KeyDown
        If e.KeyCode = Windows.Forms.Keys.Enter Then
            RaiseEvent btnDSelect(
                sender, New ZipCodeEventArgs With {
                    .ZipCode = Me.tdgZipCode.Item(Me.tdgZipCode.Row, "우편번호").ToString(),
                    .RoadNameAddress = Me.tdgZipCode.Item(Me.tdgZipCode.Row, "도로명주소").ToString(),
                    .Address = Me.tdgZipCode.Item(Me.tdgZipCode.Row, "지번주소").ToString()})
        End If
    End Sub

    ''' <summary>
    ''' All five page buttons share this handler, and each button's caption is parsed as the page
    ''' number to fetch.
    ''' </summary>
    Private Sub btnPage1_Click(sender As Object, e As EventArgs) Handles btnPage1.Click, btnPage2.Click, btnPage3.Click, btnPage4.Click, btnPage5.Click
        Dim tmpPage As Infragistics.Win.Misc.UltraButton = sender
        SearchAction(CInt(tmpPage.Text))
    End Sub
End Class
