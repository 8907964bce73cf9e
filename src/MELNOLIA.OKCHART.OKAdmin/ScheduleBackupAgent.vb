Imports System.IO
Imports MELNOLIA.OKCHART.HtmlUpdate
Imports MELNOLIA.OKCHART.OKAdmin.Support

''' <summary>
''' 예약백업 에이전트의 시작점. 사용자가 로그인해 있는 동안 돌면서 매 분마다 설정파일의 예약백업
''' 설정을 다시 읽어 백업할 때가 되면 DatabaseBackupForAgent로 백업하고 결과를 팝업으로 알린다.
''' 자동업데이트 사용이면 업데이트 사이트의 OK관리툴 버전을 확인해 새 버전이 있을 때 한 번 묻는다.
''' </summary>
Public Module ScheduleBackupAgent

    Private ReadOnly _backup As New DatabaseBackupForAgent
    Private _lastCheckedMinute As DateTime
    Private _announcedVersion As String

    <STAThread>
    Sub Main()
        Application.EnableVisualStyles()
        Dim checkTimer As New Timer With {.Interval = 15000}
        AddHandler checkTimer.Tick, Sub() CheckSchedule(DateTime.Now)
        checkTimer.Start()
        CheckSchedule(DateTime.Now)
        Application.Run()
    End Sub

    ''' <summary>
    ''' 같은 분에는 한 번만 확인한다. 업데이트는 시작할 때와 매 정시에 확인한다.
    ''' </summary>
    Friend Sub CheckSchedule(ByVal now As DateTime)
        Dim minute As DateTime = now.Date.AddHours(now.Hour).AddMinutes(now.Minute)
        If minute = _lastCheckedMinute Then Return
        Dim isFirstCheck As Boolean = (_lastCheckedMinute = DateTime.MinValue)
        _lastCheckedMinute = minute

        Dim xml As New XMLSupportBase
        If xml.UseScheduleBackupXML AndAlso IsBackupDue(xml, minute) Then
            RunScheduledBackup(xml.ScheduleBackupFrequencyXML = "매시간")
        End If
        If xml.UseAutoUpdateCheckXML AndAlso (isFirstCheck OrElse minute.Minute = 0) Then
            CheckOKAdminUpdate(xml)
        End If
    End Sub

    ''' <summary>
    ''' 매일: 백업시간, 또는 "#Y"로 사용 표시된 두 번째 시간. 매주: 체크("C")된 요일(일요일부터)의 그 요일
    ''' 시간("@"로 나뉜 일곱 개, "@"가 없으면 모든 요일에 같은 시간). 매시간: 정시 중 시각이 간격으로
    ''' 나누어떨어질 때.
    ''' </summary>
    Public Function IsBackupDue(ByVal xml As XMLSupportBase, ByVal at As DateTime) As Boolean
        Select Case xml.ScheduleBackupFrequencyXML
            Case "매일"
                Dim second As String() = xml.ScheduleBackupTimeSecondXML.Split("#"c)
                Return IsSameTime(xml.ScheduleBackupTimeXML, at) OrElse (second.Length > 1 AndAlso second(1) = "Y" AndAlso IsSameTime(second(0), at))
            Case "매주"
                Dim days As String() = xml.ScheduleBackupDaysOfTheWeekXML.Split("#".ToCharArray(), StringSplitOptions.RemoveEmptyEntries)
                Dim times As String() = xml.ScheduleBackupWeeklyTimeXML.Split("@".ToCharArray(), StringSplitOptions.RemoveEmptyEntries)
                Dim i As Integer = at.DayOfWeek
                Return i < days.Length AndAlso days(i).EndsWith("C") AndAlso times.Length > 0 AndAlso IsSameTime(times(Math.Min(i, times.Length - 1)), at)
            Case "매시간"
                Return at.Minute = 0 AndAlso at.Hour Mod CInt(xml.ScheduleBackupHourlyFrequencyXML) = 0
        End Select
        Return False
    End Function

    Private Function IsSameTime(ByVal timeText As String, ByVal at As DateTime) As Boolean
        Dim t As DateTime
        Return DateTime.TryParse(timeText, t) AndAlso t.Hour = at.Hour AndAlso t.Minute = at.Minute
    End Function

    ''' <summary>
    ''' 매시간 백업은 DBCC 검사 없이, 매일과 매주 백업은 검사 후 백업한다.
    ''' </summary>
    Private Sub RunScheduledBackup(ByVal hourly As Boolean)
        Dim started As DateTime = DateTime.Now.AddSeconds(-2)
        Try
            If hourly Then
                _backup.RunBackupWithoutDBCCCheckDB(True)
            Else
                _backup.RunBackup()
            End If
            ' 연결이 안 되거나 DB가 모두 붙어 있지 않으면 백업은 아무것도 만들지 않고 끝나므로 알리지 않는다.
            If Not New DirectoryInfo(New DBNameSupportBase().GetBackupFolderPath(Nothing)).GetFiles("*(예약백업)*").Any(Function(f) f.LastWriteTime >= started) Then Return
            _backup.displayNotifierPopup("예약백업 작업을 마쳤습니다. (" & DateTime.Now.ToShortTimeString() & ")", "OK차트 예약백업")
        Catch ex As Exception
            _backup.displayNotifierPopup(ex.Message, "OK차트 예약백업 오류")
        End Try
    End Sub

    ''' <summary>
    ''' OKAdmin이 시작할 때 읽는 OKNetAdminVersion.txt를 프로그램 폴더에 설치된 OKAdmin의 버전과 비교한다.
    ''' 새 버전은 한 번만 묻고, 예를 누르면 TopMostForm이 OKAdmin을 실행한다.
    ''' </summary>
    Private Sub CheckOKAdminUpdate(ByVal xml As XMLSupportBase)
        Dim okAdminExe As String = New FilePathSupportBase().OKAdminFullFilePath & "MELNOLIA.OKCHART.OKAdmin.exe"
        If Not File.Exists(okAdminExe) Then Return
        Dim webVersion As String
        Using siteVersion As New Download(xml.OKAdminUpdateServerXML)
            webVersion = siteVersion.GetVersion("OKNetAdminVersion.txt")
        End Using
        If String.IsNullOrEmpty(webVersion) OrElse webVersion = _announcedVersion Then Return
        If New Version(FileVersionInfo.GetVersionInfo(okAdminExe).FileVersion).CompareTo(New Version(webVersion)) >= 0 Then Return

        _announcedVersion = webVersion
        Dim prompt As New TopMostForm
        prompt.OKAdminFullPathName = okAdminExe
        prompt.MessageOption = String.Format("새로운 OK관리툴({0})이 있습니다.<br/>OK관리툴을 실행하여 업데이트 하시겠습니까?", webVersion)
        prompt.MessageOption2 = "OK관리툴 업데이트"
        ' TopMostForm은 Load에서 묻고 스스로 닫히지 않으므로 답을 받은 뒤 닫는다.
        prompt.Show()
        prompt.Close()
    End Sub
End Module
