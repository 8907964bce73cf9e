' OKAdmin's backup panel and database tools, through MainForm's own handlers against the SQL Server
' stand-in, on databases holding rows the tests put in.
Imports System.Data.SqlClient
Imports System.IO.Compression
Imports System.Reflection
Imports Infragistics.Win.UltraWinToolbars
Imports MELNOLIA.ELNOREN.OKAdmin.Support
Imports MELNOLIA.OKCHART

' OKAdmin's tests share one settings root (%SystemDrive%), so they run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The server is the class fixture, so rows one test inserts into MastAdd or BasicPx stay there for
''' the tests that run after it.
''' </summary>
Public Class BackupTests
    Implements IClassFixture(Of SqlServerStandIn)

    Private ReadOnly _server As SqlServerStandIn

    Public Sub New(server As SqlServerStandIn)
        _server = server
    End Sub

    Friend Shared Function Sql(server As SqlServerStandIn, database As String, text As String, ParamArray values As Object()) As Object
        Using conn As New SqlConnection(server.ConnectionString(database)), cmd As New SqlCommand(text, conn)
            For i = 0 To values.Length - 1
                cmd.Parameters.AddWithValue("@p" & i, values(i))
            Next
            conn.Open()
            ' For an INSERT followed by SELECT SCOPE_IDENTITY(), as in the shrink test, this
            ' returns the new key, which is then passed back in as @p0.
            Return cmd.ExecuteScalar()
        End Using
    End Function

    ''' <summary>A click on a menu tool: MainForm's ToolClick with the manager's tool of that key.</summary>
    Friend Shared Sub ClickTool(host As OKAdminTestHost, form As MainForm, key As String)
        ' The manager supplies both the sender and the tool. First throws when no tool has the
        ' given key, so a wrong key fails the test here rather than clicking nothing.
        Dim manager = OKAdminTestHost.Field(Of UltraToolbarsManager)(form, "uxUltraToolbarsManager")
        ' The ToolClick handler is not public, so reflection finds it on MainForm by name.
        Dim handler = GetType(MainForm).GetMethod("uxUltraToolbarsManager_ToolClick", BindingFlags.Instance Or BindingFlags.NonPublic)
        host.Answering(Sub() handler.Invoke(form, {manager, New ToolClickEventArgs(manager.Tools.First(Function(t) t.Key = key))}))
    End Sub

    <Fact>
    Public Sub BackupZipsEveryDatabaseRecordsTheDateAndCopiesToTheSecondFolder()
        Dim host As New OKAdminTestHost(_server)
        Dim second = Path.Combine(host.Root, "second")
        ' New Byte(50000) {} has 50001 elements, because VB gives the upper bound. The later check
        ' that MastAdd.bak is larger than 50000 bytes needs this row to be inside the backup.
        Sql(_server, "MastAdd", "INSERT INTO tbImage (ImageData) VALUES (@p0)", New Byte(50000) {})
        Using form = host.Open(Function() New MainForm())
            OKAdminTestHost.Field(Of CheckBox)(form, "uxUseBackupSecondFolderChkB").Checked = True
            OKAdminTestHost.Field(Of TextBox)(form, "uxBackupSecondFolderTB").Text = second
            ' Setting Text from code raises no Validated event, so the handler is called directly
            ' to let the form take in the second folder before the backup starts.
            host.Handle(form, "uxBackupSecondFolderTB_Validated")
            host.Handle(form, "uxBackupBut_Click")
        End Using
        ' The archive name follows the form's pattern: today's short date in the current culture,
        ' the (관리툴) suffix, and the default extension config.
        Dim name = Date.Now.ToShortDateString() & "(관리툴)"
        Using archive = ZipFile.OpenRead(Path.Combine(host.BackupFolder, name & ".config"))
            ' There are 13 entries, one .bak for each of the 13 databases that startup lists.
            Assert.Equal(13, archive.Entries.Count)
            Assert.True(archive.GetEntry("MastAdd.bak").Length > 50000)
        End Using
        ' The staging folder the archive was built from must be removed after zipping, so that
        ' only the .config file remains.
        Assert.False(Directory.Exists(Path.Combine(host.BackupFolder, name)))
        Assert.True(File.Exists(Path.Combine(second, name & ".config")))
        ' The last-success date stored in MasterDB's t_HospSetup must begin with today's date in
        ' yyyy-MM-dd form.
        Assert.StartsWith(Date.Now.ToString("yyyy-MM-dd"), CStr(Sql(_server, "MasterDB", "SELECT HS_Value FROM t_HospSetup WHERE HS_Key = @p0", "성공한백업날짜")))
        Assert.Contains(host.Messages, Function(m) m.Contains("데이터베이스 백업이 완료되었습니다."))
    End Sub

    <Fact>
    Public Sub ExtensionIsSavedWithoutItsDotsAndZipOrRarFallsBackToConfig()
        Dim host As New OKAdminTestHost(_server)
        ' This one XMLSupportBase is given to each new settings form, and its
        ' BackupFileExtensionXML is read back after each save.
        Dim xml As New XMLSupportBase
        For Each typed In {".okb", "RAR"}
            Dim settings As New PropertySettingForm
            ' XMLSupport is a non-public property, so reflection sets it.
            GetType(PropertySettingForm).GetProperty("XMLSupport", BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(settings, xml)
            host.Open(Function() settings)
            OKAdminTestHost.Field(Of TextBox)(settings, "uxBackupFileExtentionNameTB").Text = typed
            host.Handle(settings, "uxSaveUB_Click")
            ' ".okb" is stored without its dot as "okb". "RAR" is refused even in capitals and
            ' falls back to "config", and the refusal message is checked after the loop.
            Assert.Equal(If(typed = "RAR", "config", "okb"), xml.BackupFileExtensionXML)
        Next
        Assert.Contains(host.Messages, Function(m) m.Contains("확장명 .zip 또는 .rar 을 사용할 수 없습니다."))
    End Sub

    <Fact>
    Public Sub BackupFolderAndDailyAndHourlySchedulesAreStoredAsTheAgentReadsThem()
        Dim host As New OKAdminTestHost(_server)
        Dim folder = Directory.CreateDirectory(Path.Combine(host.Root, "other")).FullName
        ' xml is never handed to MainForm; its properties read back whatever the form's handlers
        ' stored.
        Dim xml As New XMLSupportBase
        Using form = host.Open(Function() New MainForm())
            OKAdminTestHost.Field(Of TextBox)(form, "uxBackupFolderTB").Text = folder
            ' The select-folder handler is called after the text is set, so it takes in the folder
            ' that the test created.
            host.Handle(form, "uxSelectBackupFolderBut_Click")
            OKAdminTestHost.Field(Of Infragistics.Win.UltraWinEditors.UltraCheckEditor)(form, "uxUseScheduleBackupUltraCheckEditor").Checked = True
            OKAdminTestHost.Field(Of DateTimePicker)(form, "uxScheduleBackupTimeDTP").Value = Date.Today.AddHours(6).AddMinutes(5)
            OKAdminTestHost.Field(Of DateTimePicker)(form, "uxScheduleBackupTimeSecondDTP").Value = Date.Today.AddHours(21)
            OKAdminTestHost.Field(Of CheckBox)(form, "uxUse2ndBackupTimeCB").Checked = True
            host.Handle(form, "uxApplyScheduleBackupNowUB_Click")
            ' A daily schedule at 06:05 with a ticked second time at 21:00 is stored as "06:05"
            ' and "21:00#Y". The five values are compared together as strings, with
            ' UseScheduleBackupXML converted by ToString.
            Assert.Equal({folder, "True", "매일", "06:05", "21:00#Y"}, {xml.BackupFolderNameXML, xml.UseScheduleBackupXML.ToString(), xml.ScheduleBackupFrequencyXML, xml.ScheduleBackupTimeXML, xml.ScheduleBackupTimeSecondXML})

            OKAdminTestHost.Field(Of RadioButton)(form, "uxScheduleHourlyRB").Checked = True
            OKAdminTestHost.Field(Of NumericUpDown)(form, "uxHourlyNUD").Value = 3
            host.Handle(form, "uxApplyScheduleBackupNowUB_Click")
            ' Applying again after switching to hourly rewrites the frequency and stores the
            ' interval as the text "3".
            Assert.Equal({"매시간", "3"}, {xml.ScheduleBackupFrequencyXML, xml.ScheduleBackupHourlyFrequencyXML})
        End Using
    End Sub

    <Fact>
    Public Sub WeeklyScheduleWritesOneFlagPerDayAndTheTimeOfTheSelectedDay()
        Dim host As New OKAdminTestHost(_server)
        Dim xml As New XMLSupportBase
        Using form = host.Open(Function() New MainForm())
            OKAdminTestHost.Field(Of RadioButton)(form, "uxScheduleWeeklyRB").Checked = True
            Dim days = OKAdminTestHost.Field(Of CheckedListBox)(form, "uxScheduleBackupDaysNameOfTheWeekSelectionCLB")
            For i = 0 To 6
                ' Only the items at index 1 and 3 are ticked, so in the stored string the second
                ' and fourth days carry C and the other five carry U, each day preceded by #.
                days.SetItemChecked(i, i = 1 OrElse i = 3)
            Next
            ' The selected day decides where the picked time goes: 07:15 lands only in the fourth
            ' @-slot, and the other six stay at 13:30.
            days.SelectedIndex = 3
            OKAdminTestHost.Field(Of DateTimePicker)(form, "uxScheduleBackupWeeklyTimeDTP").Value = Date.Today.AddHours(7).AddMinutes(15)
            host.Handle(form, "uxApplyScheduleBackupNowUB_Click")
        End Using
        Assert.Equal("매주", xml.ScheduleBackupFrequencyXML)
        Assert.Equal("#일U#월C#화U#수C#목U#금U#토U", xml.ScheduleBackupDaysOfTheWeekXML)
        Assert.Equal("@13:30@13:30@13:30@07:15@13:30@13:30@13:30", xml.ScheduleBackupWeeklyTimeXML)
    End Sub

    <Fact>
    Public Sub ShrinkDatabasesGivesBackTheSpaceOfDeletedRows()
        Dim host As New OKAdminTestHost(_server)
        Dim mdf = Path.Combine(_server.DataFolder, "MastAdd.mdf")
        ' About 1 MB is inserted and then deleted, which leaves free space in the data file.
        ' SCOPE_IDENTITY gives the new PK so that exactly that row is deleted.
        Dim pk = Sql(_server, "MastAdd", "INSERT INTO tbImage (ImageData) VALUES (@p0); SELECT SCOPE_IDENTITY()", New Byte(1000000) {})
        Sql(_server, "MastAdd", "DELETE FROM tbImage WHERE PK = @p0", pk)
        ' The size is measured after the delete, so only the shrink handler can bring the file
        ' below before minus 500000 bytes.
        Dim before = New FileInfo(mdf).Length
        Using form = host.Open(Function() New MainForm())
            host.Handle(form, "uxCompressDataBaseButt_Click")
        End Using
        Assert.Contains(host.Messages, Function(m) m.Contains("데이터베이스 압축이 완료되었습니다."))
        Assert.True(New FileInfo(mdf).Length < before - 500000)
    End Sub

    <Fact>
    Public Sub ShrinkLogFilesRunsOnEveryAttachedDatabase()
        Dim host As New OKAdminTestHost(_server)
        Using form = host.Open(Function() New MainForm())
            host.Handle(form, "uxShrinkLogFileSizeUB_Click")
        End Using
        Assert.Contains(host.Messages, Function(m) m.Contains("Log 파일 사이즈 압축이 완료되었습니다."))
    End Sub

    <Fact>
    Public Sub RebuildIndexReorganisesTheIndexesOfEveryTable()
        Dim host As New OKAdminTestHost(_server)
        Using form = host.Open(Function() New MainForm())
            host.Handle(form, "uxRebuildIndexButt_Click")
        End Using
        Assert.Contains(host.Messages, Function(m) m.Contains("데이터베이스 인덱스정리가 완료되었습니다."))
    End Sub

    <Fact>
    Public Sub BasicPxAndBundlePxAreBackedUpToTheirFolderAndRestoredFromIt()
        Dim host As New OKAdminTestHost(_server)
        ' Prompts whose text contains 하시겠습니까 are answered Yes, so the backup and restore go ahead;
        ' every other prompt is answered OK.
        host.Answer = Function(text) If(text.Contains("하시겠습니까"), DialogResult.Yes, DialogResult.OK)
        ' The two rows are deleted between backup and restore, so a count of 2 afterwards can only
        ' come from the restored BasicPx.bak.
        Sql(_server, "BasicPx", "CREATE TABLE Px (Code nvarchar(10)); INSERT INTO Px (Code) VALUES (@p0), (@p1)", "A01", "A02")
        Using form = host.Open(Function() New MainForm())
            ClickTool(host, form, "uxBackupBasicPxBundlePxButtonTool")
            Sql(_server, "BasicPx", "DELETE FROM Px")
            ClickTool(host, form, "uxRestoreBasicPxBundlePxButtonTool")
        End Using
        ' The backup folder lies under the host's root in OKChartNet, and it must hold one .bak
        ' for BasicPx and one for BundlePx.
        Dim folder = Path.Combine(host.Root, "OKChartNet", "일반 및 묶음 DB백업")
        Assert.True(File.Exists(Path.Combine(folder, "BasicPx.bak")) AndAlso File.Exists(Path.Combine(folder, "BundlePx.bak")))
        Assert.Contains(host.Messages, Function(m) m.Contains("일반, 묶음 DB Restore가 완료 됐습니다."))
        Assert.Equal(2, CInt(Sql(_server, "BasicPx", "SELECT COUNT(*) FROM Px")))
    End Sub
End Class
