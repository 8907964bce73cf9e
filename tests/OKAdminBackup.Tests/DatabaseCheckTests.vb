' The check-driven jobs on databases with a broken index: RecData and MastAdd are restored from
' BrokenIndex.bak (a database file whose tbImage index misses the table's rows).
Imports System.Reflection
Imports Microsoft.SqlServer.Management.Common
Imports Microsoft.SqlServer.Management.Smo
Imports MELNOLIA.OKCHART

Public Class BrokenDatabases
    Inherits SqlServerStandIn

    Public Sub New()
        ' LoginSecure = False makes SMO connect with the SQL login given here instead of Windows
        ' authentication.
        Dim srv As New Server(New ServerConnection(ServerName) With {.LoginSecure = False, .Login = "sa", .Password = "<sa-password>"})
        For Each name In {"RecData", "MastAdd"}
            Dim rst As New Restore With {.Database = name, .ReplaceDatabase = True}
            rst.Devices.Add(New BackupDeviceItem(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "BrokenIndex.bak"), DeviceType.File))
            rst.SqlRestore(srv)
        Next
    End Sub
End Class

Public Class DatabaseCheckTests
    Implements IClassFixture(Of BrokenDatabases)

    Private ReadOnly _server As BrokenDatabases

    Public Sub New(server As BrokenDatabases)
        _server = server
    End Sub

    <Fact>
    Public Sub DatabaseCheckListsTheErrorsOfEachDatabase()
        Dim host As New OKAdminTestHost(_server)
        Using form = host.Open(Function() New MainForm())
            host.Handle(form, "uxDBCheckButt_Click")
        End Using
        ' The message must name the affected database and the damaged index, not only report that
        ' errors exist.
        Assert.Contains(host.Messages, Function(m) m.Contains("데이터베이스에 오류가 있습니다.") AndAlso m.Contains("RecData: ") AndAlso m.Contains("IX_tbImage_Size"))
    End Sub

    <Fact>
    Public Sub BackupStopsBeforeAnyFileWhenTheCheckFindsErrors()
        Dim host As New OKAdminTestHost(_server)
        Using form = host.Open(Function() New MainForm())
            host.Handle(form, "uxBackupBut_Click")
        End Using
        Assert.Contains(host.Messages, Function(m) m.Contains("데이터베이스에 오류가 발생하여 백업을 중단합니다.") AndAlso m.Contains("RecData: "))
        ' The backup folder stays empty, so the check runs before any .bak, staging folder or
        ' archive is written.
        Assert.Empty(Directory.GetFileSystemEntries(host.BackupFolder))
    End Sub

    <Fact>
    Public Sub FileStreamTableRepairMendsMastAddAfterTheUserAgrees()
        Dim host As New OKAdminTestHost(_server)
        ' Only the prompt asking whether to proceed with the repair is answered Yes; every other
        ' prompt is answered OK.
        host.Answer = Function(text) If(text.Contains("파일 수리를 진행"), DialogResult.Yes, DialogResult.OK)
        Using form = host.Open(Function() New MainForm())
            BackupTests.ClickTool(host, form, "uxFileStreamTableRepairButtonTool")
            Assert.Contains(host.Messages, Function(m) m.Contains("파일스트림 데이터베이스 수리가 완료됐습니다."))
            ' A second click runs the check again on the repaired MastAdd, and this time it
            ' reports no problem.
            BackupTests.ClickTool(host, form, "uxFileStreamTableRepairButtonTool")
        End Using
        Assert.Contains(host.Messages, Function(m) m.Contains("파일스트림 테이블 체크시 문제점을 발견하지 못했습니다."))
        ' After the repair, tbImage counts the 2 rows that BrokenIndex.bak holds.
        Assert.Equal(2, CInt(BackupTests.Sql(_server, "MastAdd", "SELECT COUNT(*) FROM tbImage")))
    End Sub
End Class
