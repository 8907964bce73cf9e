' Controls the SQL engine Windows service from the form's start and stop buttons, restores and
' saves the weekly scheduled-backup settings, checks server reachability by ping, and creates the
' DBLogs database when its files are absent. The click handlers wrap ServiceStart and ServiceStop
' in a wait dialog. Both service routines leave the two buttons in opposite enabled states, with a
' matching image on the start button. The weekly backup routines share the _scheduleBackupTimes
' array and the day checklist, whose item order matches the Sunday-first day-name array and the
' token order of the two delimited strings written to XMLSupport.
Imports System.Text
Imports System.Net.NetworkInformation
Imports System.ServiceProcess
Imports System.IO

Imports OBROTRA.Tool
Imports OBROTRA.OKChart.Tool

Imports Microsoft.SqlServer.Management.Smo

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form


#Region " Private methods "

    ''' <summary>
    ''' Starts the named service only if it is installed, waits until it settles, and then syncs the
    ''' buttons. Any exception is reported in a message box and is not propagated.
    ''' </summary>
    Private Sub ServiceStart(ByVal serviceName As String)

        Try
            Dim allServices As ServiceController() = ServiceController.GetServices()
            ' Service names are matched case-insensitively by lowercasing both sides, and
            ' FirstOrDefault yields Nothing when no installed service matches.
            Dim theService As ServiceController = (From s As ServiceController In allServices
                                                   Where s.ServiceName.ToLower() = serviceName.ToLower()
                                                   Select s).FirstOrDefault()
            ' Every controller returned by GetServices is disposed right away, because they are
            ' needed only for the existence check and a fresh controller is opened below.
            For Each s As ServiceController In allServices
                s.Dispose()
            Next

            If theService Is Nothing Then
                Exit Sub
            End If

            Using oServiceContoller As New ServiceController(serviceName)

                ' StopPending is treated like Stopped, so Start is issued even while a stop is
                ' still finishing. A Running service skips to the ElseIf branch and only has its
                ' buttons updated.
                If oServiceContoller.Status.Equals(ServiceControllerStatus.Stopped) _
                    Or oServiceContoller.Status.Equals(ServiceControllerStatus.StopPending) Then

                    oServiceContoller.Start()

                    ' Refresh is needed because Status is cached on the controller. The loop ends
                    ' when the service reports Running or falls back to Stopped.
                    Do
                        oServiceContoller.Refresh()
                    Loop Until oServiceContoller.Status.Equals(ServiceControllerStatus.Running) _
                        OrElse oServiceContoller.Status.Equals(ServiceControllerStatus.Stopped)

                    ' Falling back to Stopped means the start did not take, so the start button is
                    ' re-enabled with the play_on image.
                    If oServiceContoller.Status.Equals(ServiceControllerStatus.Running) Then
                        ' 시작 완료 표시
                        uxServiceStartUB.Appearance.Image = My.Resources.play_off
                        ' 시작 버튼 비활성화
                        uxServiceStartUB.Enabled = False
                        ' 종료 버튼 활성화
                        uxServiceStopUB.Enabled = True
                    Else
                        ' 시작 대기 표시
                        uxServiceStartUB.Appearance.Image = My.Resources.play_on
                        ' 시작 버튼 활성화
                        uxServiceStartUB.Enabled = True
                        ' 종료 버튼 비활성화
                        uxServiceStopUB.Enabled = False
                    End If

                ElseIf oServiceContoller.Status.Equals(ServiceControllerStatus.Running) Then
                    ' An already running service gets the same button state as a successful start.
                    uxServiceStartUB.Appearance.Image = My.Resources.play_off
                    uxServiceStartUB.Enabled = False
                    uxServiceStopUB.Enabled = True
                End If
            End Using


        Catch ex As Exception
            MessageBox.Show("Service Start 오류 : " & ex.ToString(), "Service Start", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

    ''' <summary>
    ''' Stops the named service when it is Running or StartPending and waits for Stopped. It has no
    ''' existence check and no Catch, so errors such as an unknown service name reach the caller.
    ''' </summary>
    Private Function ServiceStop(ByVal serviceName As String) As Boolean
        Using oServiceContoller As New ServiceController(serviceName)

            If oServiceContoller.Status.Equals(ServiceControllerStatus.Running) _
                Or oServiceContoller.Status.Equals(ServiceControllerStatus.StartPending) Then

                oServiceContoller.Stop()

                ' Refresh re-reads the cached Status, and the loop exits only once the service
                ' reports Stopped.
                While Not (oServiceContoller.Status.Equals(ServiceControllerStatus.Stopped))
                    oServiceContoller.Refresh()
                End While

                If oServiceContoller.Status.Equals(ServiceControllerStatus.Running) Then
                    ' 시작 완료 표시
                    uxServiceStartUB.Appearance.Image = My.Resources.play_off
                    ' 시작 버튼 비활성화
                    uxServiceStartUB.Enabled = False
                    ' 종료 버튼 활성화
                    uxServiceStopUB.Enabled = True
                Else
                    ' 시작 대기 표시
                    uxServiceStartUB.Appearance.Image = My.Resources.play_on
                    ' 시작 버튼 활성화
                    uxServiceStartUB.Enabled = True
                    ' 종료 버튼 비활성화
                    uxServiceStopUB.Enabled = False
                End If

            ElseIf oServiceContoller.Status.Equals(ServiceControllerStatus.Stopped) _
                Or oServiceContoller.Status.Equals(ServiceControllerStatus.StopPending) Then
                ' 시작 대기 표시
                uxServiceStartUB.Appearance.Image = My.Resources.play_on
                ' 시작 버튼 활성화
                uxServiceStartUB.Enabled = True
                ' 종료 버튼 비활성화
                uxServiceStopUB.Enabled = False
            End If
        End Using
    End Function

    ''' <summary>
    ''' The wait dialog is shown before the blocking ServiceStart call and closed after it.
    ''' ServiceStart handles its own exceptions, so the close line is reached once it returns.
    ''' </summary>
    Private Sub uxServiceStartUB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxServiceStartUB.Click
        Dim pwt = New PleaseWaitUsingThread()
        pwt.ShowWaitDialogUsingThread("SQL엔진을 실행하고 있습니다. 잠시 기다려 주십시오.", 9, False, Integer.MaxValue)
        ServiceStart(ServerServiceName)
        pwt.TerminateUsingThread()
    End Sub

    ''' <summary>
    ''' Finally closes the wait dialog even when ServiceStop throws, since ServiceStop does not
    ''' catch its exceptions.
    ''' </summary>
    Private Sub uxServiceStopUB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxServiceStopUB.Click
        Dim pwt = New PleaseWaitUsingThread()
        pwt.ShowWaitDialogUsingThread("SQL엔진을 종료하고 있습니다. 잠시 기다려 주십시오.", 9, False, Integer.MaxValue)
        Try
            ServiceStop(ServerServiceName)
        Finally
            pwt.TerminateUsingThread()
        End Try
    End Sub

    ''' <summary>
    ''' Attaches the start and stop SQL-engine tooltips to the two service buttons through the
    ''' form's tooltip manager.
    ''' </summary>
    Private Sub InitializeToolTipeInfo()
        ' Provide a tool tip for an infragistics button control.
        Dim ultraToolTipInfo1 As New Infragistics.Win.UltraWinToolTip.UltraToolTipInfo()
        ultraToolTipInfo1.ToolTipText = "SQL엔진시작"
        UltraToolTipManager1.SetUltraToolTip(Me.uxServiceStartUB, ultraToolTipInfo1)

        ' Provide a tool tip for an infragistics button control.
        Dim ultraToolTipInfo2 As New Infragistics.Win.UltraWinToolTip.UltraToolTipInfo()
        ultraToolTipInfo2.ToolTipText = "SQL엔진중지"
        UltraToolTipManager1.SetUltraToolTip(Me.uxServiceStopUB, ultraToolTipInfo2)
    End Sub

    Private Sub SetScheduleBackupDaysOfTheWeekControls(ByVal weeklyBackupDays As String, ByVal weeklyBackupTime As String)
        If Not weeklyBackupDays = String.Empty AndAlso Not weeklyBackupTime = String.Empty Then

            Dim backupDays As String() = weeklyBackupDays.Split("#".ToCharArray(), StringSplitOptions.RemoveEmptyEntries)
            Dim backupTimes As String() = weeklyBackupTime.Split("@".ToCharArray(), StringSplitOptions.RemoveEmptyEntries)

            For i As Integer = 0 To backupDays.Count() - 1

                ' Each day token is a one-character day name followed by C or U, so Substring(1,
                ' 1) picks out the flag; for example '월C' gives 'C' and checks item 1.
                If backupDays(i).Substring(1, 1) = "C" Then
                    uxScheduleBackupDaysNameOfTheWeekSelectionCLB.SetItemChecked(i, True)
                Else
                    uxScheduleBackupDaysNameOfTheWeekSelectionCLB.SetItemChecked(i, False)
                End If

                ' Times are paired with days by position, so the times string needs at least as
                ' many entries as the days string.
                _scheduleBackupTimes(i) = backupTimes(i)
            Next

        End If

        ' The first day is always selected afterwards so that the time picker and label show that
        ' day. The check below guards only against an empty list.
        uxScheduleBackupDaysNameOfTheWeekSelectionCLB.SelectedIndex = 0

        Dim selectedIndex As Integer = uxScheduleBackupDaysNameOfTheWeekSelectionCLB.SelectedIndex

        If selectedIndex > -1 Then
            ' The stored time is appended to today's short date and parsed with CDate, so '09:30'
            ' becomes today at 09:30; only the time part of the picker matters.
            uxScheduleBackupWeeklyTimeDTP.Value = CDate(FormatDateTime(Today, DateFormat.ShortDate) & " " & _scheduleBackupTimes(selectedIndex).ToString())
            uxSelectedDayUltraLabel.Text = uxScheduleBackupDaysNameOfTheWeekSelectionCLB.Items(selectedIndex).ToString()
        End If
    End Sub

    ''' <summary>
    ''' Writes the checklist state and picker time back into the two delimited strings on
    ''' XMLSupport, the inverse of SetScheduleBackupDaysOfTheWeekControls. The picker time goes into
    ''' the caller's scheduleBackupTimes array, either for every checked day or only for the
    ''' selected day.
    ''' </summary>
    Private Function SaveScheduleBackupDaysOfTheWeekControls(ByVal isApplyingToAllCheckedDays As Boolean, _
                                                             ByRef scheduleBackupTimes As String()) As Boolean

        Dim weeklyBackupDaysSb As System.Text.StringBuilder = New StringBuilder()
        Dim weeklyBackupTimeSb As System.Text.StringBuilder = New StringBuilder()

        Dim dayDelimeter As String = "#"
        Dim timeDelimeter As String = "@"
        Dim isChecked As String = "C"
        Dim isUnChecked As String = "U"
        Dim dayNameOfTheWeek As String() = {"일", "월", "화", "수", "목", "금", "토"}

        If isApplyingToAllCheckedDays Then
            ' 체크된 모든 요일의 시간에 설정된 시간을 일괄 적용

            For i As Integer = 0 To uxScheduleBackupDaysNameOfTheWeekSelectionCLB.Items.Count - 1
                If uxScheduleBackupDaysNameOfTheWeekSelectionCLB.GetItemCheckState(i) = CheckState.Checked Then
                    ' Each item emits '#', then its day name, then C or U; with only Sunday and
                    ' Monday checked the result is '#일C#월C#화U#수U#목U#금U#토U'.
                    weeklyBackupDaysSb.Append(dayDelimeter).Append(New String(dayNameOfTheWeek(i).ToArray()) & isChecked)
                    ' ShortTime formatting gives the 24-hour 'HH:mm' form, such as 14:30, which
                    ' CDate parses back when the settings are restored.
                    scheduleBackupTimes(i) = FormatDateTime(uxScheduleBackupWeeklyTimeDTP.Value, DateFormat.ShortTime)
                Else
                    weeklyBackupDaysSb.Append(dayDelimeter).Append(New String(dayNameOfTheWeek(i).ToArray()) & isUnChecked)
                End If
            Next
        Else
            ' 선택된 요일에 설정된 시간 적용
            Dim currentSelectedDayIndex As Integer = uxScheduleBackupDaysNameOfTheWeekSelectionCLB.SelectedIndex

            For i As Integer = 0 To uxScheduleBackupDaysNameOfTheWeekSelectionCLB.Items.Count - 1
                If uxScheduleBackupDaysNameOfTheWeekSelectionCLB.GetItemCheckState(i) = CheckState.Checked Then
                    weeklyBackupDaysSb.Append(dayDelimeter).Append(New String(dayNameOfTheWeek(i).ToArray()) & isChecked)
                Else
                    weeklyBackupDaysSb.Append(dayDelimeter).Append(New String(dayNameOfTheWeek(i).ToArray()) & isUnChecked)
                End If
                ' Only the selected day's time changes here, whether or not that day is checked;
                ' every other entry keeps its previous value.
                If currentSelectedDayIndex = i Then
                    scheduleBackupTimes(i) = FormatDateTime(uxScheduleBackupWeeklyTimeDTP.Value, DateFormat.ShortTime)
                End If
            Next

        End If

        ' All entries are written, including those of unchecked days, so time positions stay
        ' aligned with the day tokens.
        For i As Integer = 0 To scheduleBackupTimes.Count() - 1
            weeklyBackupTimeSb.Append(timeDelimeter).Append(scheduleBackupTimes(i).ToString())
        Next

        Me.XMLSupport.ScheduleBackupDaysOfTheWeekXML = weeklyBackupDaysSb.ToString()
        Me.XMLSupport.ScheduleBackupWeeklyTimeXML = weeklyBackupTimeSb.ToString()
    End Function

    ''' <summary>
    ''' 혹시나 도메인 네임이 아닌 DNS 를 사용하 경우
    ''' </summary>
    Private Function IsServerAlive(ByVal serverURL As String) As Boolean

        ' Returns False at once when no network is available, without pinging.
        Dim isNetworkExsited As Boolean = NetworkInterface.GetIsNetworkAvailable()
        Dim isAlive As Boolean = False

        If Not isNetworkExsited Then
            Return False
        End If

        ' 빠르게 확인
        Try
            ' A quick 2.5-second ping comes first. Any exception, such as an unresolvable host, is
            ' swallowed and leaves isAlive False.
            Using ping As New Ping()
                Dim result As PingReply = ping.Send(serverURL, 2500)
                isAlive = (result.Status = IPStatus.Success)
            End Using
        Catch ex As Exception
        End Try

        ' 기존보다 더 많은 시간을준다.
        If Not isAlive Then
            ' Only when the quick ping fails does a wait dialog appear while a second ping gets 16
            ' seconds. The dialog is closed afterwards because that ping's exceptions are caught
            ' inside.
            Dim pwt = New PleaseWaitUsingThread()
            pwt.ShowWaitDialogUsingThread("업데이트 정보를 확인하고 있습니다.<br/>잠시만 기다려 주세요.", 9, False, Integer.MaxValue)

            Try
                Using ping As New Ping()
                    Dim result As PingReply = ping.Send(serverURL, 16000)
                    isAlive = (result.Status = IPStatus.Success)
                End Using
            Catch ex As Exception
            End Try

            pwt.TerminateUsingThread()
        End If

        Return isAlive
    End Function

    ''' <summary>
    ''' DBLogs 없으면 생성
    ''' </summary>
    Private Sub AddDBLogs(ByVal srv As Server)
        ' A missing server object closes the form instead of continuing.
        If srv Is Nothing Then
            Me.Close()
            Exit Sub
        End If

        Dim dbFilePathNameMdfDBLogs As String = Me.DBNameSupport.GetDBFilePathNameForMDF("DBLogs", Nothing)
        Dim dbFilePathNameLdfDBLogs As String = Me.DBNameSupport.GetDBFilePathNameForLDF("DBLogs", Nothing)

        ' Creation runs when either the MDF or the LDF file is missing on disk; the check looks
        ' only at the files, not at what the server has registered.
        Dim isExistsDBLogs As Boolean = (File.Exists(dbFilePathNameMdfDBLogs) AndAlso File.Exists(dbFilePathNameLdfDBLogs))

        If Not isExistsDBLogs Then

            ' The paths are put into the SQL text with single quotes doubled, and a Nothing path
            ' becomes an empty string so that Replace does not fail.
            Dim createDBLogsSqlCommand As String = String.Format( _
    "CREATE DATABASE DBLogs  
    ON 
  ( NAME = DBLogs_Dat, 
    FILENAME = '{0}', 
    MAXSIZE = UNLIMITED, FILEGROWTH = 20MB ) 
  LOG ON 
  ( NAME = DBLogs_Log, 
    FILENAME = '{1}', 
    MAXSIZE = UNLIMITED, FILEGROWTH = 20MB );", If(dbFilePathNameMdfDBLogs, String.Empty).Replace("'", "''"), If(dbFilePathNameLdfDBLogs, String.Empty).Replace("'", "''"))

            Try
                srv.ConnectionContext.ExecuteNonQuery(createDBLogsSqlCommand)

                ' After a successful create, the refresh button's click handler is triggered
                ' programmatically.
                uxRefreshButt.PerformClick()

            Catch ex As Exception
                ' Creation errors are shown to the user and are not rethrown.
                OKChartCustomMsgBox.OKChartMsgBox(String.Format(OKMsgDBLogs데이터베이스만들기오류const, ex.ToString()), MsgBoxStyle.Information, "DBLogs생성", OKChartCustomMsgBox.NoticeLevel.Normal)

            End Try
        End If
    End Sub

#End Region

End Class
