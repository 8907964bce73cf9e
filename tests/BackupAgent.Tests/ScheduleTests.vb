' The agent's tests share one settings root (%SystemDrive%), so they run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Every test in this class receives the same fixture instance, and the assembly attribute makes
''' the tests run one after another.
''' </summary>
Public Class ScheduleTests
    Implements IClassFixture(Of SqlServerStandIn)

    Private ReadOnly _server As SqlServerStandIn

    Public Sub New(server As SqlServerStandIn)
        _server = server
    End Sub

    ''' <summary>The schedule as MainForm writes it (times as FormatDateTime's or the defaults' text, weeks from Sunday).</summary>
    <Theory>
    <InlineData("매일", "오후 1:30", "18:30#N", "2026-12-15 13:30", True)>
    <InlineData("매일", "13:30", "18:30#N", "2026-12-15 18:30", False)>
    <InlineData("매일", "13:30", "18:30#Y", "2026-12-15 18:30", True)>
    <InlineData("매주", "@09:00@오후 1:30@09:00@09:00@09:00@09:00@09:00", "#일U#월C#화U#수U#목U#금U#토U", "2026-12-14 13:30", True)>
    <InlineData("매주", "@09:00@오후 1:30@09:00@09:00@09:00@09:00@09:00", "#일U#월C#화U#수U#목U#금U#토U", "2026-12-13 09:00", False)>
    <InlineData("매시간", "5", "", "2026-12-15 10:00", True)>
    <InlineData("매시간", "5", "", "2026-12-15 11:00", False)>
    Public Sub BackupIsDueAtTheScheduledMinutesOnly(frequency As String, time As String, second As String, at As String, expected As Boolean)
        Dim host As New OKAdminTestHost(_server)
        Dim xml As New XMLSupportBase
        xml.ScheduleBackupFrequencyXML = frequency
        ' The frequency decides which XML properties receive time and second. For 매일, second is a
        ' later time with a #Y or #N flag. For 매주, time holds '@'-separated times from Sunday on,
        ' and second holds '#'-separated day flags. In the 매주 case, Monday (월C) is at 오후 1:30, so
        ' Monday 2026-12-14 13:30 is due but Sunday 2026-12-13 09:00 (일U) is not.
        Select Case frequency
            Case "매일" : xml.ScheduleBackupTimeXML = time : xml.ScheduleBackupTimeSecondXML = second
            Case "매주" : xml.ScheduleBackupWeeklyTimeXML = time : xml.ScheduleBackupDaysOfTheWeekXML = second
            Case "매시간" : xml.ScheduleBackupHourlyFrequencyXML = time
        End Select
        Assert.Equal(expected, ScheduleBackupAgent.IsBackupDue(New XMLSupportBase, DateTime.Parse(at)))
    End Sub

    <Fact>
    Public Sub ScheduledBackupLeavesItsArchiveInTheBackupFolder()
        Dim host As New OKAdminTestHost(_server)
        ' Assert.Single fails on zero matches or on more than one, so exactly one "(예약백업)" archive
        ' must result.
        Call New DatabaseBackupForAgent().RunBackup()
        Assert.Single(Directory.GetFiles(host.BackupFolder, "*(예약백업)*.config"))
    End Sub
End Class
