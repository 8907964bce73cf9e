' Startup setup for the main form. InitializeUI starts the SQL Server Windows service, then copies
' saved settings from XMLSupport into the backup, schedule and server controls, builds the status
' bar and runs an account step against the server. Helper objects sit behind lazily created
' read-only properties, so each is built on first use and shared by later calls. ServerServiceName
' depends on ServerInstanceName, and both read the stored server name, so the service started at
' launch follows that setting. InitializeUI reports errors in message boxes instead of throwing
' them.
#Region "Imports"
Imports System.Text
Imports System.Security.Permissions

Imports System.Runtime.InteropServices

Imports System.ServiceProcess

Imports Microsoft.SqlServer
Imports Microsoft.SqlServer.Management
Imports Microsoft.SqlServer.Management.Smo
Imports Microsoft.SqlServer.Management.Smo.Wmi

Imports MELNOLIA.OKCHART.OKAdmin.Support.OKChartSupportBase
Imports MELNOLIA.OKCHART.OKAdmin.Utilities
Imports MELNOLIA.OKCHART.OKAdmin.Support
Imports MELNOLIA.OKCHART.OKAdmin.OKSecure
Imports System.Linq
Imports OBROTRA.Tool
Imports OBROTRA.OKChart.Tool
Imports MELNOLIA.OKCHART.SQLServerLists
Imports MELNOLIA.OKCHART.OKDBRestore
#End Region

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

#Region "Controls"
#End Region

#Region "Variables"
    ''' <summary>
    ''' Seven entries. In this file only the count is read, and it decides how many "@"-prefixed
    ''' copies of a single weekly time are built in InitializeUI.
    ''' </summary>
    Private _scheduleBackupTimes As String() = {"오후 1:00", "오후 1:00", "오후 1:00", "오후 1:00", "오후 1:00", "오후 1:00", "오후 1:00"}
    Private _serverInstanceName As String = String.Empty
#End Region

    ''' <summary>
    ''' The designer's InitializeComponent creates the controls. InitializeUI is not called here, so
    ''' settings are loaded only where that method is invoked.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

#Region "Properties"
    ''' <summary>
    ''' The object is created on first read and the same instance is returned afterwards. The other
    ''' helper properties below follow the same pattern.
    ''' </summary>
    Private ReadOnly Property DBNameSupport() As DBNameSupportBase
        Get
            If _dbNameSupport Is Nothing Then
                _dbNameSupport = New DBNameSupportBase()
            End If
            Return _dbNameSupport

        End Get
    End Property

    Private ReadOnly Property UtilitySupport() As UtilitySupportBase
        Get
            If _utilitySupport Is Nothing Then
                _utilitySupport = New UtilitySupportBase()
            End If
            Return _utilitySupport
        End Get
    End Property

    Private ReadOnly Property XMLSupport() As XMLSupportBase
        Get
            If _xmlSupport Is Nothing Then
                _xmlSupport = New XMLSupportBase()
            End If
            Return _xmlSupport
        End Get
    End Property

    ''' <summary>
    ''' The argument matters only on the first read: once _htmlUpdate exists, later UpdateUri values
    ''' are ignored. VB string comparison treats Nothing and an empty string as equal, so either one
    ''' falls back to the stored update server address.
    ''' </summary>
    Private ReadOnly Property HtmlUpdate(Optional ByVal UpdateUri As String = Nothing) As HtmlUpdate.Download
        Get
            If _htmlUpdate Is Nothing Then
                If UpdateUri = Nothing Then
                    UpdateUri = XMLSupport.OKAdminUpdateServerXML
                End If
                _htmlUpdate = New HtmlUpdate.Download(UpdateUri)
                ' Handlers are attached only when the downloader is created, so each event is
                ' wired once however often the property is read.
                AddHandler _htmlUpdate.OnCustomDownloadFileProgressChanged, AddressOf OnDownloadFileProgress
                AddHandler _htmlUpdate.OnCustomDownloadFileCompleted, AddressOf OnDownloadFileComplete
            End If
            Return _htmlUpdate
        End Get
    End Property

    Private ReadOnly Property OKSecure() As OKSecureBase
        Get
            If _okSecure Is Nothing Then
                _okSecure = New OKSecureBase
            End If
            Return _okSecure
        End Get
    End Property

    Private ReadOnly Property ServerInstanceName() As String
        Get
            ' The name is cached only when it is non-empty. A computed empty name is recomputed on
            ' every read.
            If _serverInstanceName = String.Empty Then
                Dim strServerName As String = XMLSupport.ServerNameXML
                ' Takes everything after the first backslash. For "HOST\INST", IndexOf gives 4, so
                ' the start is 5 and the length is 9-5=4, giving "INST". With no backslash IndexOf
                ' returns -1, so the start is 0 and the whole name is returned.
                _serverInstanceName = strServerName.Substring(strServerName.IndexOf("\") + 1, Len(strServerName) - (strServerName.IndexOf("\") + 1))
            End If
            Return _serverInstanceName
        End Get
    End Property

    ''' <summary>
    ''' SQL Server names the Windows service of a named instance "MSSQL$" plus the instance name,
    ''' and that of the default instance "MSSQLSERVER".
    ''' </summary>
    Private ReadOnly Property ServerServiceName() As String
        Get
            ' The Contains check picks the branch rather than ServerInstanceName, because
            ' ServerInstanceName returns the full name when there is no backslash.
            Return If(XMLSupport.ServerNameXML.Contains("\"), "MSSQL$" & ServerInstanceName, "MSSQLSERVER")
        End Get
    End Property
#End Region

#Region "Functions"
    Private Sub InitializeUI()
        ' The service start has its own Try, so a failure is reported and the settings load below
        ' still runs.
        Try
            Me.uxServiceStartUB.Appearance.Image = My.Resources.play_off
            Me.uxServiceStopUB.Appearance.Image = My.Resources.svc_stop

            Dim pleaseWait As PleaseWaitUsingThread = New PleaseWaitUsingThread
            ' The wait dialog is shown before the possibly slow service start and closed in
            ' Finally, so it goes away even when ServiceStart throws.
            pleaseWait.ShowWaitDialogUsingThread("SQL엔진을 실행하고 있습니다. 잠시 기다려 주십시오.", 9, False, Integer.MaxValue)

            Try
                ServiceStart(ServerServiceName)
            Finally
                pleaseWait.TerminateUsingThread()
            End Try
        Catch ex As Exception
            OKChartCustomMsgBox.OKChartMsgBox(ex.Message.ToString, MsgBoxStyle.OkOnly, "InitializeUI 오류", OKChartCustomMsgBox.NoticeLevel.Assert)
        End Try


        Try
            uxSelectBackupScondFolderBut.Enabled = False
            uxBackupSecondFolderTB.ReadOnly = True


            uxServerNameTB.Text = XMLSupport.ServerNameXML
            uxDBFolderTB.Text = XMLSupport.DatabaseFolderNameXML
            uxBackupFolderTB.Text = XMLSupport.BackupFolderNameXML
            uxBackupSecondFolderTB.Text = XMLSupport.BackupSecondFolderNameXML
            uxUseBackupSecondFolderChkB.Checked = XMLSupport.UseBackupSecondFolderNameXML
            uxTurnOffComputerAfterBackupChkB.Checked = XMLSupport.TurnOffPCWhenBackupCompletedXML

            ' A stored structure-update server that matches the old host is rewritten to the new
            ' one through the XMLSupport setter.
            If XMLSupport.DatabaseStructureUpdateServerXML = "www.old-update.example" Then
                XMLSupport.DatabaseStructureUpdateServerXML = "update.new-server.example"
            End If

            uxScheduleBackupUGB.Enabled = False
            uxScheduleBackupTimeSecondDTP.Enabled = False
            ' The stored frequency text is Korean for daily, weekly and hourly. Any other value
            ' leaves every radio button as it was.
            Select Case XMLSupport.ScheduleBackupFrequencyXML
                Case "매일"
                    uxScheduleDailyRB.Checked = True
                Case "매주"
                    uxScheduleWeeklyRB.Checked = True
                Case "매시간"
                    uxScheduleHourlyRB.Checked = True
            End Select

            If XMLSupport.UseScheduleBackupXML = True Then
                uxUseScheduleBackupUltraCheckEditor.Checked = True
            Else
                uxUseScheduleBackupUltraCheckEditor.Checked = False
            End If

            ' 매주 요일선택 (월,화,수,목,금,토,일)
            ' 매주 시간설정 (06:00)

            uxScheduleBackupWeeklyTimeDTP.ShowUpDown = True
            uxScheduleBackupWeeklyTimeDTP.Format = DateTimePickerFormat.Custom
            uxScheduleBackupWeeklyTimeDTP.CustomFormat = "tt h:mm"

            Dim strDays As String = XMLSupport.ScheduleBackupDaysOfTheWeekXML
            Dim strTime As String = XMLSupport.ScheduleBackupWeeklyTimeXML

            ' A value without a leading "@" is one time for all days. It is expanded to one
            ' "@"-prefixed copy per schedule slot, so "06:00" becomes "@06:00" repeated seven
            ' times before SetScheduleBackupDaysOfTheWeekControls receives it.
            If Not strTime.StartsWith("@") Then
                Dim builder As StringBuilder = New StringBuilder
                For i As Integer = 0 To _scheduleBackupTimes.Count - 1
                    builder.Append("@").Append(strTime)
                Next
                strTime = builder.ToString()
            End If
            SetScheduleBackupDaysOfTheWeekControls(strDays, strTime)
            ' 매시간 시간선택 (03:05)

            uxScheduleBackupTimeDTP.ShowUpDown = True
            uxScheduleBackupTimeDTP.Format = DateTimePickerFormat.Custom
            uxScheduleBackupTimeDTP.CustomFormat = "tt h:mm"

            ' Today's short date is joined with the stored time, and the string is converted to a
            ' Date implicitly, so parsing follows the current culture's date and time formats.
            uxScheduleBackupTimeDTP.Value = FormatDateTime(Today, DateFormat.ShortDate) & " " & XMLSupport.ScheduleBackupTimeXML

            uxScheduleBackupTimeSecondDTP.ShowUpDown = True
            uxScheduleBackupTimeSecondDTP.Format = DateTimePickerFormat.Custom
            uxScheduleBackupTimeSecondDTP.CustomFormat = "tt h:mm"

            Dim strValue As String = XMLSupport.ScheduleBackupTimeSecondXML

            ' The stored value holds a five-character time followed by a flag. A "Y" or "N" at the
            ' end sets the second-time checkbox, and any other ending leaves it unchanged. A value
            ' shorter than five characters throws, and the outer Catch then skips all remaining
            ' setup.
            uxScheduleBackupTimeSecondDTP.Value = FormatDateTime(Today, DateFormat.ShortDate) & " " & strValue.Substring(0, 5)
            If strValue.EndsWith("N") Then
                uxUse2ndBackupTimeCB.Checked = False
            ElseIf strValue.EndsWith("Y") Then
                uxUse2ndBackupTimeCB.Checked = True
            End If


            ' 매시간 속성은 받아와야한다.  (2시간)

            uxHourlyNUD.Value = XMLSupport.ScheduleBackupHourlyFrequencyXML

            ' 백업 후 컴퓨터 종료 -> True/False
            uxTurnOffComputerAfterBackupChkB.Checked = XMLSupport.TurnOffPCWhenBackupCompletedXML

            ' 데이터베이스 list 가져오기
            uxDatabaseListBox.Items.Clear()
            ' The items are the enum's member names, so adding a member to OKChartDatabaseNames
            ' adds a list entry.
            For Each STRDB In [Enum].GetNames(GetType(OKChartDatabaseNames))
                uxDatabaseListBox.Items.Add(STRDB)
            Next
            '창설정
            uxServerNameTB.Text = XMLSupport.ServerNameXML
            ' 상태바 설정
            uxStatusBar.Panels.Clear()
            ' Panels are added with keys and later looked up by those keys, so renaming a key here
            ' breaks the lookups below.
            uxStatusBar.Panels.Add("Version", Infragistics.Win.UltraWinStatusBar.PanelStyle.Text)
            uxStatusBar.Panels.Add("space", Infragistics.Win.UltraWinStatusBar.PanelStyle.Text)
            uxStatusBar.Panels.Add("Info", Infragistics.Win.UltraWinStatusBar.PanelStyle.Text)
            uxStatusBar.Panels.Add("Progress", Infragistics.Win.UltraWinStatusBar.PanelStyle.Progress)
            uxStatusBar.Panels("Version").SizingMode = Infragistics.Win.UltraWinStatusBar.PanelSizingMode.Automatic
            uxStatusBar.Panels("space").SizingMode = Infragistics.Win.UltraWinStatusBar.PanelSizingMode.Adjustable

            uxStatusBar.Panels("Info").Text = String.Empty
            uxStatusBar.Panels("Info").SizingMode = Infragistics.Win.UltraWinStatusBar.PanelSizingMode.Automatic

            uxStatusBar.Panels("Progress").Width = 300
            uxStatusBar.Panels("Progress").SizingMode = Infragistics.Win.UltraWinStatusBar.PanelSizingMode.Fixed
            uxStatusBar.Panels("Progress").ProgressBarInfo.Style = Infragistics.Win.UltraWinProgressBar.ProgressBarStyle.Continuous
            uxStatusBar.Panels("Progress").ProgressBarInfo.SegmentWidth = 1
            ' With a range of 0 to 100, values written to this panel act as percentages.
            uxStatusBar.Panels("Progress").ProgressBarInfo.Maximum = 100
            uxStatusBar.Panels("Progress").ProgressBarInfo.Minimum = 0
            uxStatusBar.Panels("Progress").ProgressBarInfo.Value = 0

            ' 다운로드된 갱신 파일
            uxUpdateLB.HorizontalScrollbar = True
            uxUpdateLB.HorizontalExtent = 0

            Dim sqlServer As SQLServerSupport = New SQLServerSupport()
            Try
                ' Only three outcomes are handled. A result of -1 sets UseSaLoginXML to True with
                ' a failure message, 1 sets it to False with a success message, and any other
                ' result changes nothing and shows nothing.
                Dim result As Integer = sqlServer.ChangeSaToDusty(GetSQLServer)

                If result <> -1 Then
                    If result = 1 Then
                        XMLSupport.UseSaLoginXML = False
                        MessageBox.Show("OK차트계정을 성공적으로 추가했습니다.", "계정추가", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
                    End If
                Else
                    XMLSupport.UseSaLoginXML = True
                    MessageBox.Show("OK차트계정을 추가 할 수 없습니다.", "계정추가", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
                End If
            Catch ex As Exception
                ' Errors from the account step are caught here, so RefreshDatabaseListBox still
                ' runs.
                MessageBox.Show(ex.ToString())
            End Try
            Call RefreshDatabaseListBox()
        Catch ex As Exception
            ' Any exception before the account step lands here and skips the remaining setup,
            ' including the database list refresh.
            MessageBox.Show(ex.ToString())
        End Try

    End Sub
#End Region


End Class
