Imports System.Data.SqlClient
Imports MELNOLIA.FileCompression
Imports MELNOLIA.OKCHART.OKDBRestore

' The tests share one settings root (%SystemDrive%) and one server, so they run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The tests work on UserInfo and Holiday of the shared server and answer every prompt with Yes.
''' </summary>
Public Class RestoreTests
    Implements IClassFixture(Of SqlServerStandIn)

    Private ReadOnly _server As SqlServerStandIn

    Public Sub New(server As SqlServerStandIn)
        _server = server
    End Sub

    <Fact>
    Public Sub RestoreFromAnArchiveBringsBackTheBackedUpData()
        Dim host As New OKAdminTestHost(_server) With {.Answer = Function(text) DialogResult.Yes}
        ' Clearing the table before inserting one row makes SELECT Memo return exactly the known
        ' value.
        Query("UserInfo", "DELETE FROM tResvMemo; INSERT INTO tResvMemo (Memo) VALUES (@p0)", "archived")
        ' As OKAdmin's backup makes it: <date>(관리툴).<extension>, a zip of a folder of <db>.bak.
        Dim staged = Path.Combine(host.BackupFolder, "2026-12-15(관리툴)")
        BackUp(staged, "UserInfo")
        ' The staging folder is zipped into <name>.config and then deleted, so the restore list
        ' can only offer the archive.
        Call New Zip().AddFilesToZip(staged & ".config", staged, "*.*", True, "")
        Directory.Delete(staged, True)
        ' The value is changed after the backup, so reading "archived" later proves the restore
        ' took place.
        Query("UserInfo", "UPDATE tResvMemo SET Memo = @p0", "changed")

        Using form = host.Open(Function() New MainForm())
            Restore(host, form, "2026-12-15(관리툴).config")
        End Using

        Assert.Equal("archived", CStr(Query("UserInfo", "SELECT Memo FROM tResvMemo")))
        ' The temporary extraction folder must be removed once the restore finishes.
        Assert.False(Directory.Exists(Path.Combine(host.BackupFolder, "RestoreTmp")))
        Assert.Contains(host.Messages, Function(m) m.Contains("DB Restore가 완료됐습니다."))
    End Sub

    <Fact>
    Public Sub RestoreFromAFolderAsksWhenInUseAndSkipsAMissingBak()
        Dim host As New OKAdminTestHost(_server) With {.Answer = Function(text) DialogResult.Yes}
        Query("UserInfo", "DELETE FROM tResvMemo; INSERT INTO tResvMemo (Memo) VALUES (@p0)", "folder")
        BackUp(Path.Combine(host.BackupFolder, "folderbak"), "UserInfo")
        Query("UserInfo", "UPDATE tResvMemo SET Memo = @p0", "changed")
        Query("Holiday", "INSERT INTO zipcode (ID) VALUES (@p0)", 7)

        ' Holding an open connection to UserInfo during the restore makes the form report it as in
        ' use. Because every answer is Yes, the restore still goes on.
        Using form = host.Open(Function() New MainForm()), user As New SqlConnection(_server.ConnectionString("UserInfo"))
            user.Open()
            Restore(host, form, "folderbak")
        End Using

        Assert.Equal("folder", CStr(Query("UserInfo", "SELECT Memo FROM tResvMemo")))
        ' No Holiday.bak in the folder: Holiday is left as it is.
        Assert.Equal(1, CInt(Query("Holiday", "SELECT COUNT(*) FROM zipcode WHERE ID = @p0", 7)))
        Assert.Contains(host.Messages, Function(m) m.Contains("'UserInfo'는 사용중에 있습니다."))
        Assert.Contains(host.Messages, Function(m) m.Contains("DB Restore가 완료됐습니다."))
    End Sub

    ''' <summary>
    ''' Selects the backup list item whose text matches exactly; First throws when no item matches.
    ''' The restore click handler is then called directly.
    ''' </summary>
    Private Shared Sub Restore(ByVal host As OKAdminTestHost, ByVal form As MainForm, ByVal itemText As String)
        Dim list = OKAdminTestHost.Field(Of ListView)(form, "uxBackupFileLV")
        list.Items.Cast(Of ListViewItem)().First(Function(i) i.Text = itemText).Selected = True
        host.Handle(form, "uxRestoreBT_Click")
    End Sub

    ''' <summary>
    ''' BACKUP DATABASE accepts variables for both the database name and the disk path, so both are
    ''' bound as parameters and the statement runs on master.
    ''' </summary>
    Private Sub BackUp(ByVal folder As String, ByVal database As String)
        Directory.CreateDirectory(folder)
        Query("master", "BACKUP DATABASE @p0 TO DISK = @p1", database, Path.Combine(folder, database & ".bak"))
    End Sub

    Private Function Query(ByVal database As String, ByVal sql As String, ParamArray values As Object()) As Object
        Using cn As New SqlConnection(_server.ConnectionString(database)), cmd As New SqlCommand(sql, cn)
            For i = 0 To values.Length - 1
                cmd.Parameters.AddWithValue("@p" & i, values(i))
            Next
            cn.Open()
            Return cmd.ExecuteScalar()
        End Using
    End Function
End Class
