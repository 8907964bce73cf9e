Imports Infragistics.Win.UltraWinGrid

' 첩수/용량 presets (GenDrugAmountCommand, its dialog and manager) against the SQL Server stand-in.
<Collection("SQL Server stand-in")>
Public Class GenDrugAmountTests
    Private ReadOnly _standIn As SqlServerStandIn
    Private ReadOnly _command As GenDrugAmountCommand

    Public Sub New(standIn As SqlServerStandIn)
        _standIn = standIn
        ' The b1 row is inserted first but gets disporder 1, so a lookup of the first preset must
        ' sort by disporder instead of taking insertion order.
        Sql(standIn, "MasterDB", "DELETE FROM tdic4gendrugamount; " &
            "INSERT INTO tdic4gendrugamount (KeySign, ChupSu, Weight, DAYTU, TxCount, PakSu, disporder) VALUES ('b1', 2, 40, 2, 15, 30, 1); " &
            "INSERT INTO tdic4gendrugamount (KeySign, ChupSu, Weight, DAYTU, TxCount, PakSu, disporder) VALUES ('a1', 1.5, 20, 3, 10, 30, 0)")
        _command = New GenDrugAmountCommand With {.FullConnectionFactory = Factory(standIn)}
    End Sub

    Private Function Presets() As String
        ' Lists each row as KeySign/ChupSu/DAYTU/TxCount/PakSu/disporder in disporder order,
        ' joined by commas. Weight is left out.
        Return String.Join(",", Rows(_standIn, "MasterDB", "SELECT KeySign, ChupSu, DAYTU, TxCount, PakSu, disporder FROM tdic4gendrugamount ORDER BY disporder").Rows.Cast(Of DataRow)().Select(Function(r) String.Join("/", r.ItemArray)))
    End Function

    <Fact>
    Public Sub LookupByShortCodeAndFirstPreset()
        Assert.True(_command.GetKeySignGenDrugAmount("b1"))
        Assert.Equal({2.0F, 40, 2.0F, 15, 30.0F}, New Object() {_command.ChupSu, _command.Weight, _command.DAYTU, _command.TxCount, _command.PakSu})

        ' The first preset by disporder is a1, with disporder 0, even though b1 was inserted
        ' before it.
        Assert.True(_command.GetFirstGenDrugAmount())
        Assert.Equal({1.5F, 20, 3.0F, 10, 30.0F}, New Object() {_command.ChupSu, _command.Weight, _command.DAYTU, _command.TxCount, _command.PakSu})

        ' An unknown code returns False, and the message box it opens is captured by Answering.
        Assert.Contains("등록되지 않은", Answering(Sub() Assert.False(_command.GetKeySignGenDrugAmount("zz"))))
    End Sub

    <Fact>
    Public Sub ShortCodeStartingWithADigitIsRefused()
        Sql(_standIn, "MasterDB", "UPDATE tdic4gendrugamount SET KeySign = '1a' WHERE KeySign = 'a1'")
        ' 1a is registered yet still refused. The bare digit 7 gets the same message, so the
        ' first-character rule applies whether or not the code exists.
        Assert.Contains("앞글자가 숫자", Answering(Sub() Assert.False(_command.GetKeySignGenDrugAmount("1a"))))
        Assert.Contains("앞글자가 숫자", Answering(Sub() Assert.False(_command.GetKeySignGenDrugAmount("7"))))
    End Sub

    <Fact>
    Public Sub AppendAddsOnlyANewPreset()
        _command.GetFirstGenDrugAmount()
        ' Appending the loaded preset unchanged counts as a duplicate and returns False.
        Assert.Contains("동일한 내용", Answering(Sub() Assert.False(_command.AppendGenDrugAmount())))

        _command.TxCount = 5 : _command.PakSu = 15
        Assert.Contains("등록이 완료", Answering(Sub() Assert.True(_command.AppendGenDrugAmount())))
        ' Once TxCount and PakSu differ, the row is new. It is stored with an empty KeySign and
        ' disporder 2, after the existing 0 and 1.
        Assert.Equal("a1/1.5/3/10/30/0,b1/2/2/15/30/1,/1.5/3/5/15/2", Presets())
    End Sub

    <Fact>
    Public Sub SelectDialogCopiesTheChosenPreset()
        Dim selected As Boolean
        ' The drive callback receives the first modal dialog, activates its second row (b1 by
        ' disporder) and presses OK. The timer answers any later boxes.
        Answering(Sub() selected = _command.SelectGenDrugAmount(), drive:=Sub(dialog)
                                                                          Dim grid = Field(Of UltraGrid)(Field(Of Object)(dialog, "GenDrugAmountUserControl"), "ugrdGenDrug")
                                                                          grid.Rows(1).Activated = True
                                                                          Field(Of Button)(Field(Of Object)(dialog, "GenDrugAmountUserControl"), "btnOK").PerformClick()
                                                                      End Sub)
        Assert.True(selected)
        Assert.Equal("b1", _command.KeySign)
        Assert.Equal(15, _command.TxCount)
    End Sub

    <Fact>
    Public Sub ManagerAddsEditsAndSaves()
        ' The enum is nested in a Friend form, so it is reached by reflection. The value 1 is
        ' passed to the form's constructor as it stands.
        Dim type = GetType(GenDrugAmountCommand).Assembly.GetType("BELNOZO.UserControlLibrary.GenDrugAmountForm+ENUM_FORMTYPE", True)
        Dim form = Shown(CType(Open("GenDrugAmountForm", _command, [Enum].ToObject(type, 1)), Form))
        Dim manager = Field(Of Object)(form, "GenDrugAmountUserControl")
        Dim grid = Field(Of UltraGrid)(manager, "ugrdGenDrug")

        Click(manager, "btn추가_Click")
        ' The new empty row is at index 2, after the two seeded presets, and the edits below fill
        ' it.
        Assert.Equal(3, grid.Rows.Count)
        Assert.Contains("앞글자가 숫자", EditCell(grid, 2, "KeySign", "9c"))
        ' A1 is refused against the existing a1, so the duplicate check ignores case.
        Assert.Contains("동일한 '단축코드'", EditCell(grid, 2, "KeySign", "A1"))
        ' A valid code opens no box, so the joined texts are empty.
        Assert.Equal("", EditCell(grid, 2, "KeySign", "c1"))
        Assert.Contains("숫자만", EditCell(grid, 2, "ChupSu", "x"))
        EditCell(grid, 2, "ChupSu", "2")
        EditCell(grid, 2, "DAYTU", "3")
        EditCell(grid, 2, "TxCount", "7")
        ' PakSu is derived as DAYTU × TxCount: 3 × 7 = 21. The seeds agree with this: a1 gives 3 ×
        ' 10 = 30 and b1 gives 2 × 15 = 30.
        Assert.Equal(21.0F, CSng(grid.Rows(2).Cells("PakSu").Value))

        Assert.Contains("항목을 저장했습니다", Click(manager, "btn저장_Click"))
        ' The saved row takes disporder 2, after the two seeds.
        Assert.Equal("a1/1.5/3/10/30/0,b1/2/2/15/30/1,c1/2/3/7/21/2", Presets())
        form.Close()
    End Sub
End Class
