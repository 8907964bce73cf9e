' Address shortcuts (MasterDB.SangZip), the lot-number postal-code search (Holiday.zipcode) and
' the grid column settings button.
<Collection("SQL Server stand-in")>
Public Class AddressTests
    Private ReadOnly _standIn As SqlServerStandIn
    Private ReadOnly _factory As OBROTRA.DBConnection.DBConnectionFactory

    Public Sub New(standIn As SqlServerStandIn)
        _standIn = standIn
        ' The Collection attribute shares the fixture with the other classes in that collection.
        ' The constructor runs per test and resets both tables, with @p0 and @p1 bound to the
        ' trailing arguments.
        _factory = Factory(standIn)
        Sql(standIn, "MasterDB", "DELETE FROM SangZip; INSERT INTO SangZip (CallSign, ZIPCODE, address) VALUES (@p0, '03000', @p1)", "집", "서울 종로구 세종로 1")
        ' Of these rows, only rows 1 (세종로) and 2 (세종) contain "세종", which the lot-number test
        ' relies on.
        Sql(standIn, "Holiday", "DELETE FROM zipcode; " &
            "INSERT INTO zipcode VALUES (1, '110-050', '서울', '종로구', '세종로', '1-10'); " &
            "INSERT INTO zipcode VALUES (2, '339-012', '세종', '세종시', '세종동', ''); " &
            "INSERT INTO zipcode VALUES (3, '100-011', '서울', '중구', '태평로1가', '')")
    End Sub

    Private Function Shortcuts() As String
        ' Shortcuts are listed as "name:zip" in SangZipPK order.
        Return String.Join(",", Rows(_standIn, "MasterDB", "SELECT CallSign, ZIPCODE FROM SangZip ORDER BY SangZipPK").Rows.Cast(Of DataRow)().Select(Function(r) r(0) & ":" & r(1)))
    End Function

    <Fact>
    Public Sub ShortcutLookup()
        Dim form As New ShortCutZipCodeForm With {.FullConnectionFactory = _factory}
        Assert.True(form.GetShortCutAddress("집"))
        Assert.Equal({"03000", "서울 종로구 세종로 1", "집"}, {form.ZipCode, form.Address, form.ShortCutName})
        Assert.False(form.GetShortCutAddress("회사"))
        ' A failed lookup returns False and leaves ZipCode as "".
        Assert.Equal("", form.ZipCode)
    End Sub

    <Fact>
    Public Sub ShortcutsAreAddedRedefinedAndDeleted()
        Dim form = Shown(New ShortCutZipCodeForm With {.FullConnectionFactory = _factory})
        Type(Field(Of Control)(form, "txt단축주소이름"), "회사")
        Type(Field(Of Control)(form, "txt우편번호"), "04500")
        Type(Field(Of Control)(form, "txt주소"), "서울 중구 태평로 1")
        Click(form, "btn추가_Click")
        Assert.Equal("집:03000,회사:04500", Shortcuts())

        Type(Field(Of Control)(form, "txt단축주소이름"), "집")
        ' Adding the existing name 집 asks whether to redefine it. Yes overwrites its zip with
        ' 04500 rather than adding a second row.
        Assert.Contains("다시 정의하시겠습니까", Click(form, "btn추가_Click", DialogResult.Yes))
        Assert.Equal("집:04500,회사:04500", Shortcuts())

        ' Row 1, counted from 0, is 회사, so deleting it leaves only 집.
        Field(Of C1.Win.C1TrueDBGrid.C1TrueDBGrid)(form, "tdgZipCode").Row = 1
        Assert.Contains("삭제하시겠습니까", Click(form, "btn삭제_Click", DialogResult.Yes))
        Assert.Equal("집:04500", Shortcuts())
        Click(form, "btnOK_Click")
    End Sub

    <Fact>
    Public Sub LotNumberSearchSelectsAPostalCode()
        Dim search = Hosted(New ZipCodeUserControl With {.FullConnectionFactory = _factory})
        Dim chosen As Hashtable = Nothing
        AddHandler search.btnDSelect, Sub(result, e) chosen = result
        Assert.Contains("검색결과가 없습니다", Answering(Sub() search.SetSearchText = "없는동"))
        search.SetSearchText = "세종"
        Dim grid = Field(Of C1.Win.C1TrueDBGrid.C1TrueDBGrid)(search, "tdgZipCode")
        Assert.Equal(2, grid.RowCount)
        ' Row 1 is 339-012. The chosen Address joins the three place columns with spaces and
        ' leaves out the empty lot part.
        grid.Row = 1
        Click(search, "btnOK_Click")
        Assert.Equal("339-012", chosen("ZIPCode"))
        Assert.Equal("세종 세종시 세종동", chosen("Address"))
    End Sub

    <Fact>
    Public Sub ColumnSettingsButtonHidesUntickedColumns()
        Dim table As New DataTable()
        table.Columns.Add("이름") : table.Columns.Add("전화")
        table.Rows.Add("홍길동", "010")
        Dim grid = Hosted(New Infragistics.Win.UltraWinGrid.UltraGrid())
        grid.SetDataBinding(table, "")
        ' Only 전화 is listed, so the settings grid has one row. Unticking 보이기 hides 전화 and leaves
        ' 이름 visible.
        Dim button = Hosted(New InfraGridColumsButtonUserControl With {.TargetGrid = grid, .TargetGridColumnsName = New ArrayList From {"전화"}})
        Click(button, "btn컬럼설정_Click")
        Dim settings = Field(Of Object)(button, "InfraColumnsSettingUserControl")
        Dim list = Field(Of Infragistics.Win.UltraWinGrid.UltraGrid)(settings, "ultGridConfig")
        Assert.Equal(1, list.Rows.Count)
        list.Rows(0).Cells("보이기").Value = False
        Click(settings, "btn적용_Click")
        Assert.True(grid.DisplayLayout.Bands(0).Columns("전화").Hidden)
        Assert.False(grid.DisplayLayout.Bands(0).Columns("이름").Hidden)
    End Sub
End Class
