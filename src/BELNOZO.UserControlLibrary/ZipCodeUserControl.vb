' Zip-code lookup panel: the search text runs a prefix query through ZipCodeDAO and binds the rows
' to a grid. Choosing a row with the OK button, Enter in the grid or a double-click raises
' btnDSelect with a Hashtable holding the row's ZIPCode and Address. The close button only raises
' btnDClose, leaving any hiding to the host. FullConnectionFactory must be set before the first
' search.
Imports BELNOZO.CommonLibrary
Imports OBROTRA.OKChart.Tool.OKChartCustomMsgBox

''' <summary>
''' Makes btnDSelect the event that the designer wires by default.
''' </summary>
<System.ComponentModel.DefaultEvent("btnDSelect")> _
Public Class ZipCodeUserControl

    Event btnDClose(ByVal sender As Object, ByVal e As System.EventArgs) '우편번호 검색창 종료 알림
    Event btnDSelect(ByVal hsResult As Hashtable, ByVal e As System.EventArgs) '선택된 우편번호 결과 전달

    Public WriteOnly Property FullConnectionFactory As OBROTRA.DBConnection.DBConnectionFactory
        Set(value As OBROTRA.DBConnection.DBConnectionFactory)
            G_OKChartCF = value
        End Set
    End Property

    Public WriteOnly Property SetSearchText()
        Set(value)
            txt검색.Text = value
            ' Runs the search at once. e is Nothing here, which the handler never reads.
            btn검색_Click(Me, Nothing)
        End Set
    End Property

    Friend WriteOnly Property SetSearcTextBox()
        Set(value)
            ' Unlike SetSearchText, this sets the text without searching.
            txt검색.Text = value
        End Set
    End Property

    Public Sub EnterFocusMove()

    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        RaiseEvent btnDClose(sender, e)
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click

        ' DataSource stays Nothing until a search returns rows, so no row can be read before then.
        If tdgZipCode.DataSource Is Nothing Then Exit Sub

        Dim hsResult As New Hashtable
        hsResult.Add("ZIPCode", tdgZipCode(tdgZipCode.Row, "ZIPCode").ToString)
        hsResult.Add("Address", tdgZipCode(tdgZipCode.Row, "Address").ToString)

        RaiseEvent btnDSelect(hsResult, e)
    End Sub

    Private Sub btn검색_Click(sender As Object, e As EventArgs) Handles btn검색.Click

        Try

            If txt검색.Text.Length = 0 Then

                Exit Sub
            End If

            Dim clsZipCodeDAO As New ZipCodeDAO
            Dim ds As DataSet = clsZipCodeDAO.ZiCodeDS(txt검색.Text)

            ' An empty result leaves any earlier binding in the grid and returns focus to the text
            ' box for retyping.
            If ds.Tables(0).Rows.Count = 0 Then
                OKChartMsgBox("검색결과가 없습니다.", MsgBoxStyle.Information, "OKChart", NoticeLevel.Normal)
                txt검색.[Select]()
                Exit Sub
            End If

            tdgZipCode.SetDataBinding(ds.Tables(0), "", True)
            tdgZipCode.[Select]()
            tdgZipCode.Focus()
        Catch ex As Exception

            OKChartMsgBox(ex.ToString, MsgBoxStyle.Information, "OKChart", NoticeLevel.Normal)
        End Try

    End Sub

    Private Sub txt검색_KeyDown(sender As Object, e As KeyEventArgs) Handles txt검색.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' PerformClick routes Enter through the same search handler as the button.
            btn검색.PerformClick()
        End If
    End Sub

    Private Sub tdgZipCode_KeyDown(sender As Object, e As KeyEventArgs) Handles tdgZipCode.KeyDown

        If e.KeyCode = Keys.Enter AndAlso tdgZipCode.DataSource IsNot Nothing Then
            Dim hsResult As New Hashtable
            hsResult.Add("ZIPCode", tdgZipCode(tdgZipCode.Row, "ZIPCode").ToString)
            hsResult.Add("Address", tdgZipCode(tdgZipCode.Row, "Address").ToString)

            ' Passes the KeyEventArgs on, so a handler can tell Enter apart from a double-click,
            ' which passes MouseEventArgs.
            RaiseEvent btnDSelect(hsResult, e)
        End If
    End Sub

    Private Sub tdgZipCode_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles tdgZipCode.MouseDoubleClick

        If tdgZipCode.DataSource Is Nothing Then Exit Sub

        Dim hsResult As New Hashtable
        hsResult.Add("ZIPCode", tdgZipCode(tdgZipCode.Row, "ZIPCode").ToString)
        hsResult.Add("Address", tdgZipCode(tdgZipCode.Row, "Address").ToString)

        RaiseEvent btnDSelect(hsResult, e)

    End Sub
End Class
