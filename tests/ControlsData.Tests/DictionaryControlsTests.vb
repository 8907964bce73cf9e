Imports Infragistics.Win.UltraWinGrid

' The dictionary controls (combo box, list box, group editor) on MasterDB.DictionaryM.
<Collection("SQL Server stand-in")>
Public Class DictionaryControlsTests
    Private ReadOnly _standIn As SqlServerStandIn
    Private ReadOnly _factory As OBROTRA.DBConnection.DBConnectionFactory

    Public Sub New(standIn As SqlServerStandIn)
        _standIn = standIn
        _factory = Factory(standIn)
        ' Group 색 is reset to three values. 검정 at Seq 1 has Visible 0.
        Sql(standIn, "MasterDB", "DELETE FROM DictionaryM WHERE GroupKey = @p0; " &
            "INSERT INTO DictionaryM (GroupKey, Value, Seq, Visible) VALUES (@p0, @p1, 0, 1); " &
            "INSERT INTO DictionaryM (GroupKey, Value, Seq, Visible) VALUES (@p0, @p2, 1, 0); " &
            "INSERT INTO DictionaryM (GroupKey, Value, Seq, Visible) VALUES (@p0, @p3, 2, 1)", "색", "빨강", "검정", "파랑")
    End Sub

    Private Function Values() As String
        Return String.Join(",", Rows(_standIn, "MasterDB", "SELECT Value, Seq FROM DictionaryM WHERE GroupKey = '색' ORDER BY Seq").Rows.Cast(Of DataRow)().Select(Function(r) r(0) & ":" & r(1)))
    End Function

    <Fact>
    Public Sub ComboBoxAddsAValueNotInTheListAfterAWarning()
        Dim combo = Hosted(New DictionaryComboBoxUserControl With {.FullConnectionFactory = _factory, .GroupKey = "색"})
        combo.LoadInformation()
        ' Only visible values are listed, in Seq order, so 검정 is missing.
        Assert.Equal({"빨강", "파랑"}, combo.Items.Cast(Of Object).Select(Function(i) i.ToString()))

        Assert.Equal("", Answering(Sub() combo.SetText("파랑", "색상")))
        Assert.Equal("파랑", combo.Text)
        ' An unknown value produces a warning naming the caption 색상, yet it is still set and added
        ' to the list, making 3 items.
        Assert.Contains("[색상] 항목 값이 아닙니다", Answering(Sub() combo.SetText("보라", "색상")))
        Assert.Equal("보라", combo.Text)
        Assert.Equal(3, combo.Items.Count)
    End Sub

    <Fact>
    Public Sub ListBoxShowsTheVisibleValues()
        Dim list = Hosted(New DictionaryListBoxComponent With {.FullConnectionFactory = _factory, .GroupKey = "색"})
        list.LoadInformation()
        ' The list box filters by Visible in the same way.
        Assert.Equal({"빨강", "파랑"}, list.Items.Cast(Of Object).Select(Function(i) i.ToString()))
    End Sub

    <Fact>
    Public Sub GroupEditorAddsMovesRefusesDuplicatesAndDeletes()
        Dim editor = Hosted(New DictionaryMasterUserControl With {.FullConnectionFactory = _factory})
        editor.LoadInformation("색")
        Dim grid = editor.UltraGridDictionary

        Click(editor, "btn추가_Click")
        ' EditCell's text is joined with Click's, so the duplicate message from either one counts.
        ' The refused save leaves the table unchanged.
        Assert.Contains("중복된 값", EditCell(grid, 3, "Value", "빨강") & Click(editor, "btn저장_Click"))
        Assert.Equal("빨강:0,검정:1,파랑:2", Values())

        ' The padded " 노랑 " is stored trimmed, at Seq 3.
        EditCell(grid, 3, "Value", " 노랑 ")
        Assert.Contains("항목을 저장했습니다", Click(editor, "btn저장_Click"))
        Assert.Equal("빨강:0,검정:1,파랑:2,노랑:3", Values())

        editor.UltraGridDictionary.Rows(3).Activated = True
        ' Trace: from 빨강, 검정, 파랑, 노랑, two moves up give 빨강, 노랑, 검정, 파랑, and one move down gives
        ' 빨강, 검정, 노랑, 파랑. Seq follows these positions on save.
        Click(editor, "btnUP_Click")
        Click(editor, "btnUP_Click")
        Click(editor, "btnDown_Click")
        Assert.Contains("항목을 저장했습니다", Click(editor, "btn저장_Click"))
        Assert.Equal("빨강:0,검정:1,노랑:2,파랑:3", Values())

        ' Row 1 is the hidden 검정, since the editor shows every value. The delete reaches the table
        ' without a save, and the other Seq values are not renumbered.
        editor.UltraGridDictionary.Rows(1).Activated = True
        Click(editor, "btn삭제_Click")
        Assert.Equal("빨강:0,노랑:2,파랑:3", Values())
    End Sub
End Class
