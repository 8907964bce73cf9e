Imports Infragistics.Win.UltraWinGrid

' The notice board (UserInfo.tResvMemo) and the user memo window (UserInfo.UserMemo).
<Collection("SQL Server stand-in")>
Public Class BoardAndMemoTests
    Private ReadOnly _standIn As SqlServerStandIn
    Private ReadOnly _factory As OBROTRA.DBConnection.DBConnectionFactory

    Public Sub New(standIn As SqlServerStandIn)
        _standIn = standIn
        _factory = Factory(standIn)
        ' The notice table starts empty, and UserMemo holds one memo for kim and one for lee.
        Sql(standIn, "UserInfo", "DELETE FROM tResvMemo; DELETE FROM UserMemo; " &
            "INSERT INTO UserMemo (UserID, MemoRegDte, Memo) VALUES ('kim', '2026-01-02', 'first memo'); " &
            "INSERT INTO UserMemo (UserID, MemoRegDte, Memo) VALUES ('lee', '2026-01-03', 'other user')")
    End Sub

    Private Function Memos() As String
        ' Each memo is mapped to "first", "second" or "?" by substring, so the check does not
        ' depend on the exact stored text.
        Return String.Join(",", Rows(_standIn, "UserInfo", "SELECT Memo FROM UserMemo WHERE UserID = 'kim' ORDER BY PK").Rows.Cast(Of DataRow)().Select(Function(r) If(CStr(r(0)).Contains("first memo"), "first", If(CStr(r(0)).Contains("second"), "second", "?"))))
    End Function

    <Fact>
    Public Sub NoticeBoardSavesRefreshesAndSwitchesLayout()
        Dim board = Hosted(New NoticeBoardUserControl With {.FullConnectionFactory = _factory})
        board.LoadInformation()
        Dim text = Field(Of Control)(board, "txt공지사항")
        Assert.Equal("", text.Text)

        text.Text = "내일 휴진"
        Assert.Contains("저장 완료했습니다", Click(board, "btn저장_Click"))
        text.Text = "고침"
        ' Single fails if the second save inserted a new row instead of replacing the first.
        Assert.Contains("저장 완료했습니다", Click(board, "btn저장_Click"))
        Assert.Equal("고침", Rows(_standIn, "UserInfo", "SELECT Memo FROM tResvMemo").Rows.Cast(Of DataRow)().Single()(0))

        ' A change written outside the control shows up only after 새로고침.
        Sql(_standIn, "UserInfo", "UPDATE tResvMemo SET Memo = @p0", "다른 PC에서")
        Click(board, "btn새로고침_Click")
        Assert.Equal("다른 PC에서", text.Text)

        ' With 옆으로배치 False, btn새로고침 sits in column 2, row 1 of TableLayout; True moves it into
        ' Panel1.
        board.옆으로배치 = False
        Dim layout = Field(Of TableLayoutPanel)(board, "TableLayout")
        Assert.Equal(New TableLayoutPanelCellPosition(2, 1), layout.GetCellPosition(Field(Of Control)(board, "btn새로고침")))
        board.옆으로배치 = True
        Assert.Same(Field(Of Control)(board, "Panel1"), Field(Of Control)(board, "btn새로고침").Parent)
    End Sub

    <Fact>
    Public Sub MemoWindowListsAddsSavesUndoesDeletesAndSavesOnClose()
        Dim memo = Shown(New UserMemoForm With {.FullConnectionFactory = _factory, .UserID = "kim"})
        Dim grid = Field(Of UltraGrid)(memo, "ugrdMemo")
        Dim editor = Field(Of RichTextBox)(memo, "rtfMemo")
        ' Only kim's memo is listed, not lee's.
        Assert.Equal(1, grid.Rows.Count)

        Click(memo, "btn새문서_Click")
        Type(editor, "second")
        Assert.Contains("저장을 완료했습니다", Click(memo, "btn저장_Click"))
        Assert.Equal("first,second", Memos())

        ' The edit of the activated first memo is undone by 수정취소, which brings back the stored
        ' text.
        grid.Rows.Cast(Of UltraGridRow)().First(Function(r) CStr(r.Cells("Memo").Value).Contains("first")).Activated = True
        Type(editor, "changed")
        Click(memo, "btn수정취소_Click")
        Assert.Contains("first memo", editor.Text)

        ' Deleting the activated first memo and then refreshing leaves only "second".
        Assert.Contains("삭제하시겠습니까", Click(memo, "btn삭제_Click", DialogResult.Yes))
        Click(memo, "btn새로고침_Click")
        Assert.Equal("second", Memos())

        Type(editor, "second, kept on close")
        ' Closing saves the unsaved edit, and the position set here must come back on a new
        ' UserMemoForm.
        memo.Location = New Drawing.Point(123, 45)
        Answering(Sub() memo.Close())
        Assert.Contains("kept on close", CStr(Rows(_standIn, "UserInfo", "SELECT Memo FROM UserMemo WHERE UserID = 'kim'").Rows(0)(0)))

        Dim again = Shown(New UserMemoForm With {.FullConnectionFactory = _factory, .UserID = "kim"})
        Assert.Equal(New Drawing.Point(123, 45), again.Location)
        Answering(Sub() again.Close())
    End Sub
End Class
