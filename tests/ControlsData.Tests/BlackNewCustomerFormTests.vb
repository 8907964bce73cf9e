' 신환등록시 경고할 명단 관리 (BlackNewCustomerForm) against the SQL Server stand-in.
<Collection("SQL Server stand-in")>
Public Class BlackNewCustomerFormTests
    Private ReadOnly _standIn As SqlServerStandIn
    Private ReadOnly _form As Form

    Public Sub New(standIn As SqlServerStandIn)
        _standIn = standIn
        ' Each test starts with the single row 홍길동/1980.
        Sql(standIn, "MasterDB", "DELETE FROM BlackNewCustomer; INSERT INTO BlackNewCustomer (Name, Birthyear, Contents) VALUES (@p0, '1980', @p1)", "홍길동", "미납")
        Dim command As New BlackNewCustomerCommand With {.FullConnectionFactory = Factory(standIn)}
        _form = Shown(CType(Open("BlackNewCustomerForm"), Form))
    End Sub

    Private Function Names() As String
        Return String.Join(",", Rows(_standIn, "MasterDB", "SELECT Name, Birthyear FROM BlackNewCustomer ORDER BY PK").Rows.Cast(Of DataRow)().Select(Function(r) r(0) & "/" & r(1)))
    End Function

    <Fact>
    Public Sub AddSaveAndDelete()
        Dim grid = Field(Of Infragistics.Win.UltraWinGrid.UltraGrid)(_form, "ugrd환자목록")
        Assert.Equal(1, grid.Rows.Count)

        ' The first 추가 click adds a blank row silently. A second click while that row is pending
        ' only shows the 추가 message, so the row count stays at 2.
        Assert.Equal("", Click(_form, "btn추가_Click"))
        Assert.Contains("[추가]가 가능합니다", Click(_form, "btn추가_Click"))
        Assert.Equal(2, grid.Rows.Count)

        ' "김%" is stored literally, as Names shows.
        Type(Field(Of Control)(_form, "txt환자이름"), "김%")
        Type(Field(Of Control)(_form, "txt출생년도"), "1975")
        Type(Field(Of Control)(_form, "txt메모"), "폭언")
        Assert.Contains("저장을 완료했습니다", Click(_form, "btn저장_Click"))
        Assert.Equal("홍길동/1980,김%/1975", Names())
        ' After the save, adding a row and then deleting it shows no message and leaves 2 rows.
        Assert.Equal("", Click(_form, "btn추가_Click"))
        Assert.Equal("", Click(_form, "btn삭제_Click"))
        Assert.Equal(2, grid.Rows.Count)

        ' Activating row 0 (홍길동) before deleting with Yes removes that row from the table.
        grid.Rows(0).Activated = True
        Assert.Contains("삭제하시겠습니까", Click(_form, "btn삭제_Click", DialogResult.Yes))
        Assert.Equal("김%/1975", Names())
        _form.Close()
    End Sub

    <Fact>
    Public Sub SaveWantsANameAndAFourDigitYear()
        Click(_form, "btn추가_Click")
        ' An empty name and a three-digit year are each refused, and the table keeps only its seed
        ' row.
        Assert.Contains("이름을 입력해야 합니다", Click(_form, "btn저장_Click"))

        Type(Field(Of Control)(_form, "txt환자이름"), "박영수")
        Type(Field(Of Control)(_form, "txt출생년도"), "198")
        Assert.Contains("출생년도를 옳바르게", Click(_form, "btn저장_Click"))
        Assert.Equal("홍길동/1980", Names())
        _form.Close()
    End Sub
End Class
