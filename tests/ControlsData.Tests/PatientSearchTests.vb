Imports Infragistics.Win.UltraWinGrid

' Patient search (MPatientSearchUserControl) on MasterDB.CUSTOMER.
<Collection("SQL Server stand-in")>
Public Class PatientSearchTests
    Private ReadOnly _search As MPatientSearchUserControl

    Public Sub New(standIn As SqlServerStandIn)
        Sql(standIn, "MasterDB", "DELETE FROM CUSTOMER; " &
            "INSERT INTO CUSTOMER (sn, name, sex, Birth) VALUES ('100', @p0, 1, '1980-03-01'); " &
            "INSERT INTO CUSTOMER (sn, name, sex, Birth) VALUES ('200', @p1, 0, '1990-05-02'); " &
            "INSERT INTO CUSTOMER (sn, name, sex, Birth) VALUES ('300', @p2, 1, '1970-07-03')", "홍길동", "김길순", "이철수")
        ' Hosted puts the control on a shown form, so its Load has run before any search.
        _search = Hosted(New MPatientSearchUserControl With {.FullConnectionFactory = Factory(standIn)})
    End Sub

    Private Function Names() As String
        Dim grid = Field(Of UltraGrid)(_search, "ugrd환자목록")
        Return String.Join(",", grid.Rows.Cast(Of UltraGridRow)().Select(Function(r) r.Cells("name").Value & "/" & r.Cells("sex").Value))
    End Function

    <Fact>
    Public Sub SearchesByNamePartAndByChartNumberAndDoubleClickSelects()
        Assert.True(_search.SearchCustomer("길"))
        ' The name part 길 matches two rows, and sex 0 and 1 are shown as 여 and 남.
        Assert.Equal("김길순/여,홍길동/남", Names())
        ' A number is matched as a chart number, leaving one row.
        Assert.True(_search.SearchCustomer("300"))
        Assert.Equal("이철수/남", Names())
        ' No match returns False.
        Assert.False(_search.SearchCustomer("없음"))

        Dim chosen As MPatientSearchEventArgs = Nothing
        AddHandler _search.btnDSelect, Sub(sender, e) chosen = e
        Dim grid = Field(Of UltraGrid)(_search, "ugrd환자목록")
        ' OnCellDoubleClick is not public, so it is invoked by reflection. Row 0 is the only row
        ' left from the search for 300.
        grid.GetType().GetMethod("OnCellDoubleClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(grid, {New DataGridViewCellEventArgs(1, 0)})
        Assert.Equal("이철수", chosen.p_Name)
        Assert.Equal("300", chosen.p_SN)
        Assert.Equal(New Date(1970, 7, 3), CDate(chosen.p_birth))
    End Sub
End Class
