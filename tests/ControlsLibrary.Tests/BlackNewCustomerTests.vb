Imports System.Data.SqlClient

' BlackNewCustomerCommand.FindBlackNewCustomer against the SQL Server stand-in: the stored name is the
' LIKE pattern, and the birth year '0000' stands for any year.
<Collection("SQL Server stand-in")>
Public Class BlackNewCustomerTests
    ''' <summary>
    ''' The command under test, with its connection factory aimed at MasterDB of the shared SQL
    ''' fixture.
    ''' </summary>
    Private ReadOnly _command As BlackNewCustomerCommand

    Public Sub New(standIn As SqlServerStandIn)
        _command = New BlackNewCustomerCommand With {
            .FullConnectionFactory = New OBROTRA.DBConnection.DBConnectionFactory(standIn.ConnectionString("MasterDB"))}
        ' The table is emptied and reseeded on each construction, so every test sees the same two
        ' rows. The first row stores the pattern '홍%' for year 1980. The second stores a plain
        ' name with the year '0000'.
        Using connection As New SqlConnection(standIn.ConnectionString("MasterDB"))
            connection.Open()
            Dim command As New SqlCommand("DELETE FROM BlackNewCustomer; INSERT INTO BlackNewCustomer (Name, Birthyear, Contents) VALUES (@Name1, '1980', @Contents1); INSERT INTO BlackNewCustomer (Name, Birthyear, Contents) VALUES (@Name2, '0000', @Contents2)", connection)
            command.Parameters.AddWithValue("@Name1", "홍%")
            command.Parameters.AddWithValue("@Contents1", "진료비 미납")
            command.Parameters.AddWithValue("@Name2", "김철수")
            command.Parameters.AddWithValue("@Contents2", "폭언")
            command.ExecuteNonQuery()
        End Using
    End Sub

    <Fact>
    Public Sub StoredPatternMatchesTheNameInItsYearOnly()
        Dim contents As String = Nothing
        ' '홍길동' fits the stored pattern '홍%' and the year agrees, so the count is 1 and the reason
        ' comes back through the ByRef argument.
        Assert.Equal(1, _command.FindBlackNewCustomer("홍길동", "1980", contents))
        Assert.Equal("진료비 미납", contents)

        ' contents is preset so the miss can show that a count of 0 leaves the ByRef argument as
        ' it was.
        contents = "그대로"
        Assert.Equal(0, _command.FindBlackNewCustomer("홍길동", "1981", contents))
        Assert.Equal("그대로", contents)
    End Sub

    <Fact>
    Public Sub BirthYear0000MatchesAnyYear()
        Dim contents As String = Nothing
        ' The second row's year is '0000', so the lookup matches in 1999 even though no stored row
        ' carries that year.
        Assert.Equal(1, _command.FindBlackNewCustomer("김철수", "1999", contents))
        Assert.Equal("폭언", contents)
    End Sub

    <Fact>
    Public Sub NoMatchGivesZero()
        Dim contents As String = Nothing
        Assert.Equal(0, _command.FindBlackNewCustomer("이영희", "1980", contents))
        Assert.Null(contents)
    End Sub
End Class
