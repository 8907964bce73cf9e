Imports System.Collections.Specialized
Imports Microsoft.SqlServer.Management.Common
Imports Microsoft.SqlServer.Management.Smo
Imports MELNOLIA.OKCHART.OKAdmin.OKSecure
Imports MELNOLIA.OKCHART.OKAdmin.Utilities

Public Class ServerTests
    Implements IClassFixture(Of SqlServerStandIn)

    Private ReadOnly _standIn As SqlServerStandIn

    ''' <summary>
    ''' xUnit passes in the single fixture instance that is made for this class.
    ''' </summary>
    Public Sub New(standIn As SqlServerStandIn)
        _standIn = standIn
    End Sub

    ''' <summary>
    ''' As the programs connect when UseSaLoginXML is set: the sa pair of OKSecureBase.
    ''' </summary>
    Private Function SaServer() As Server
        Dim secure As New OKSecureBase
        ' LoginSecure False selects SQL Server authentication with the given login, not Windows
        ' authentication.
        Dim conn As New ServerConnection(_standIn.ServerName) With {.LoginSecure = False, .Login = secure.L2, .Password = secure.L2_}
        ' Connecting here makes a refused login fail inside SaServer, not at the first query.
        conn.Connect()
        Return New Server(conn)
    End Function

    <Fact>
    Public Sub DbccChecksAndShrinksOfSoundDatabases()
        Dim srv = SaServer()
        Dim u As New Utility

        ' Sound databases give an empty list from the check, and an empty string from the table
        ' check.
        Assert.Empty(u.DBCCCheckDBResult(srv, New StringCollection From {"MasterDB", "MastAdd"}))
        Assert.Equal(String.Empty, u.DbccCheckTable(srv, "MastAdd", "tbImage"))
        Assert.True(u.DBCCShrinkDatabase(srv, "MasterDB"))
        Assert.True(u.DBCCShrinkLogFile(srv, "MasterDB"))
    End Sub

    <Fact>
    Public Sub DbccChecksReportADamagedDatabase()
        Dim srv = SaServer()
        ' The primary key makes an index that holds its own copy of the key.
        srv.Databases("Holiday").ExecuteWithResults("CREATE TABLE tCheck ([k] nvarchar(20) NOT NULL, CONSTRAINT [PK_tCheck] PRIMARY KEY ([k])); INSERT INTO tCheck ([k]) VALUES (N'DBCCKEY01')")
        ' The key's last copy in the data file is the index's: changing it there breaks the index.
        Dim file = Path.Combine(_standIn.DataFolder, "Holiday.mdf")
        Dim bytes = IO.File.ReadAllBytes(file)
        ' ASCII decoding turns each byte into one character, so the string index is also the byte
        ' offset in the file.
        Dim at = Text.Encoding.ASCII.GetString(bytes).LastIndexOf("DBCCKEY01")
        ' "DBCCKEY01" has 9 characters, so offset 8 is its final '1'; writing '2' there makes the
        ' index copy read DBCCKEY02.
        bytes(at + 8) = AscW("2"c)
        IO.File.WriteAllBytes(file, bytes)

        Dim u As New Utility
        Dim errors = u.DBCCCheckDBResult(srv, New StringCollection From {"MasterDB", "Holiday"})
        ' MasterDB is sound, so the single error belongs to Holiday.
        Assert.Equal(1, errors.Count)
        Assert.StartsWith("Holiday: CHECKDB found 0 allocation errors and 1 consistency errors", errors(0))
        Assert.Contains("1 consistency errors in table 'tCheck'", u.DbccCheckTable(srv, "Holiday", "tCheck"))
    End Sub

    <Fact>
    Public Sub SuccessfulBackupDateIsRecordedInMasterDB()
        Dim srv = SaServer()
        DatabaseBackup.WriteSuccessfulBackupDate(srv)
        ' Writing twice must leave one row: the date is updated in place, not inserted again.
        DatabaseBackup.WriteSuccessfulBackupDate(srv)

        Dim rows = srv.Databases("MasterDB").ExecuteWithResults("SELECT HS_Value FROM t_HospSetup WHERE HS_Key = N'성공한백업날짜'").Tables(0).Rows
        Assert.Equal(1, rows.Count)
        ' The stored text is parsed with the current culture and must lie within five minutes of
        ' now.
        Assert.InRange(Date.Parse(rows(0)(0).ToString()), Date.Now.AddMinutes(-5), Date.Now.AddMinutes(5))
    End Sub

    <Fact>
    Public Sub ChangeSaToDustyRefusesAndLeavesSa()
        Dim srv = SaServer()

        Dim ex = Assert.Throws(Of NotSupportedException)(Function() New SQLServerSupport().ChangeSaToDusty(srv))
        Assert.Contains("not part of this build", ex.Message)
        ' A fresh connection as sa proves that the login still exists after the refusal.
        Assert.NotNull(SaServer().Logins("sa"))
    End Sub
End Class
