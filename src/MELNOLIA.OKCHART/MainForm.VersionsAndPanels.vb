' Runs the main administration window: it opens SQL Server connections, reads version data from
' the local databases and the update server, and keeps backup, folder and database-panel settings
' in step with XMLSupport. Most handlers get a fresh Server from GetSQLServer, use it, and leave
' any cleanup to themselves, so each call opens a new connection. GetSQLServer is the gate for
' everything else: on a connection failure it loops through the server settings dialog until a
' connection opens or the user cancels, which ends the process. Settings are written to XMLSupport
' as soon as a control changes or validates, so there is no separate save step.
Imports System.Data.SqlClient
Imports Microsoft.SqlServer.Management.Smo
Imports Microsoft.SqlServer.Management.Common
Imports System.IO
Imports MELNOLIA.OKCHART.OKAdmin.Utilities
Imports Infragistics.Win
Imports Infragistics.Win.Misc
Imports MELNOLIA.FileCompression
Imports Microsoft.SqlServer.Management.Smo.RegisteredServers
Imports Microsoft.SqlServer.Management.Smo.Agent
Imports Microsoft.SqlServer.Management.Sdk.Sfc
Imports OBROTRA.Tool
Imports MELNOLIA.OKCHART.OKAdmin.Support
Imports Microsoft.SqlServer.Management.Smo.Internal
Imports Microsoft.Win32
Imports System.ServiceProcess
Imports MELNOLIA.OKCHART.SQLServerLists
Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills the status bar with the tool, structure and price versions, then disconnects the
    ''' connection it opened. If no server can be reached the form closes, but the primary path box
    ''' is still filled in after the If block.
    ''' </summary>
    Private Sub ShowVersionInfoToStatusBarVersionPanel()
        Dim adminVer As String = Application.ProductVersion
        Dim v As New Version(adminVer)
        Dim verText As String = v.Major.ToString + "." + v.Minor.ToString("00") + "." + v.Build.ToString("00")


        Dim srv As Server = GetSQLServer

        ' GetSQLServer returns Nothing when Connect raised something other than a connection
        ' failure or the connection did not open.
        If (srv Is Nothing) Then
            Me.Close()
        Else
            uxStatusBar.Panels.Item("Version").Text = String.Format("관리툴({0})/구조({1})/수가({2})", verText, LocalDBStructureVersion(srv), LocalSugaVersion(srv)) '버전정보를 표시
            uxServerVersionUL.Text = String.Format("서버버전({0})", GetSQLVersion(srv))

            ' The connection was opened with AutoDisconnectMode off, so it stays open until it is
            ' closed here.
            If (srv.ConnectionContext.InUse = True) Then
                srv.ConnectionContext.Disconnect()
            End If

        End If
        Me.uxPrimaryFilePathDBFolderTB.Text = Me.getMasterDBPrimaryPath
    End Sub

    ''' <summary>
    ''' Returns the SMO server version text, or an empty string when there is no server.
    ''' </summary>
    Private ReadOnly Property GetSQLVersion(ByVal srv As Server) As String
        Get
            If srv Is Nothing Then Return String.Empty

            Return srv.Version.ToString

        End Get

    End Property

    Private ReadOnly Property GetApplicationVersion As String
        Get
            Dim v As New Version(Application.ProductVersion)
            Return v.Major.ToString + "." + v.Minor.ToString("00") + "." + v.Build.ToString("00")


        End Get
    End Property


    ''' <summary>
    ''' 로컬수가DB의 수가버전.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private ReadOnly Property LocalSugaVersion(ByVal srv As Server) As String
        Get
            ' The code treats Nothing here as "the price database is not attached" and reports the
            ' zero version instead of querying.
            Dim sugaDB As Database = srv.Databases.Item(OKChartDatabaseNames.InsuPx.ToString)
            If (sugaDB Is Nothing) Then Return "0000.00.00"
            Try

                ' Expects exactly one row in VERSION; zero or several rows fall through to the
                ' zero version below.
                Dim ds As DataSet = sugaDB.ExecuteWithResults("SELECT VERSION FROM VERSION")

                If ds.Tables(0).Rows.Count = 1 Then
                    Dim sugafilename As String = ds.Tables(0).Rows(0).Item("VERSION").ToString.Trim

                    ' Only values that contain "배포" are parsed; the date is the text between the
                    ' first "(" and the first "배".
                    If sugafilename.Contains("배포") Then
                        Dim startIdx As Integer = sugafilename.IndexOf("배")
                        Dim endIdx As Integer = sugafilename.IndexOf("(")

                        ' For a value such as "ABC(090513배포)", endIdx is 3 and startIdx is 10, so
                        ' Substring(4, 6) gives "090513".
                        sugafilename = sugafilename.Substring(endIdx + 1, startIdx - (endIdx + 1))
                        ' The six digits are read as yyMMdd and the century "20" is prefixed, so
                        ' "090513" becomes "2009.05.13".
                        sugafilename = "20" & sugafilename.Substring(0, 2) & "." & sugafilename.Substring(2, 2) & "." & sugafilename.Substring(4, 2)

                        Return sugafilename

                    Else
                        Return "0000.00.00"
                    End If

                Else
                    Return "0000.00.00"
                End If


            Catch ex As Exception
                ' Callers get Nothing on a query or parse error, which differs from the
                ' "0000.00.00" returned when there is no data.
                Return Nothing
            Finally

                sugaDB = Nothing

            End Try

        End Get
    End Property

    ''' <summary>
    ''' 로컬DB의 DB구조버전.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Property LocalDBStructureVersion(ByVal srv As Server) As String
        Get

            ' Reads the structure version row from t_HospSetup in MasterDB; the setter below
            ' updates the same key.
            Dim dbname As String = "MasterDB"
            Dim localDB As Database = srv.Databases.Item(dbname)
            If localDB Is Nothing Then Return "0000.00.00"
            Try

                ' The key and value are fixed in the SQL text, so only the first matching row is
                ' used when there are several.
                Dim ds As DataSet = localDB.ExecuteWithResults("SELECT HS_Value FROM t_HospSetup WHERE HS_Key = '데이터베이스구조버전'")
                ' When the key row is missing it is created with the zero version, so that a later
                ' call to the setter has a row for its UPDATE to change.
                If ds.Tables(0).Rows.Count < 1 Then
                    '데이터베이스구조버전의 키가 없으면, insert문을 실행한다.
                    localDB.ExecuteWithResults("INSERT INTO MasterDB.dbo.t_HospSetup (HS_Key, HS_Value) VALUES ('데이터베이스구조버전','0000.00.00')")
                    Return "0000.00.00"
                Else
                    Return ds.Tables(0).Rows(0).Item("HS_Value").ToString.Trim
                End If


            Catch ex As Exception
                ' A failure is shown on the default desktop and Nothing is returned, so the status
                ' bar text shows an empty structure version.
                MessageBox.Show("로컬 데이터베이스의 구조버전을 가져오기지 못하였습니다. 이유 : " & ex.InnerException.Message, "로컬 구조버전", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
                Return Nothing
            Finally

                localDB = Nothing

            End Try

        End Get

        Set(ByVal value As String)

            ' The setter only updates an existing row; it relies on the getter having inserted the
            ' key first.
            Dim dbname As String = "MasterDB"
            Dim localDB As Database = srv.Databases.Item(dbname)
            If localDB Is Nothing Then Return
            Try

                ' A Nothing value becomes an empty string and single quotes are doubled, so the
                ' value stays inside the SQL string literal.
                localDB.ExecuteWithResults(String.Format("USE MasterDB UPDATE t_HospSetup SET HS_Value = '{0}' WHERE HS_Key = '데이터베이스구조버전'", If(value, String.Empty).Replace("'", "''")))

            Catch ex As Exception
                MessageBox.Show("로컬 데이터베이스의 구조버전을 업데이트하지 못하였습니다. 이유 : " & ex.InnerException.Message, "로컬 구조버전", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
                ' Unlike the getter, the setter rethrows as FailedOperationException, so the
                ' caller can stop an upgrade when the new version was not recorded.
                Throw New FailedOperationException(ex.InnerException.Message)
            End Try

        End Set

    End Property

    ''' <summary>
    ''' 전송받은 업데이트 서버의 DB 구조버전과 스크립트 시퀀스를 반환한다. 전송받지 않았다면, Nothing을 리턴한다.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private ReadOnly Property GetUpSrvDBStructureVer(ByVal srv As Server) As OKAdmin.Support.UpdateServerDBStructureVersion

        Get

            ' Reads the newest row of VersionTB on the update server: its version text and the
            ' first and last script keys that belong to it.
            Dim dbName As String = "UpgradeScriptDB"


            ' If the update server could not be reached (srv is Nothing) or UpgradeScriptDB does
            ' not exist, a call below throws. The Catch turns that into Nothing, the same as "not received".
            Try
                Dim updateDB As Database = srv.Databases.Item(dbName)

                ' TOP 1 with ORDER BY versionPK DESC picks the row with the highest key, which the
                ' code takes as the latest version.
                Dim ds As DataSet = updateDB.ExecuteWithResults("SELECT TOP 1 versionPK, version, StartScriptPK, EndScriptPK FROM VersionTB ORDER BY versionPK DESC")

                If ds.Tables.Count < 1 Then
                    Return Nothing
                Else
                    If (ds.Tables(0).Rows.Count = 1) Then
                        ' StartPK and EndPK are assigned from the raw column values, so the
                        ' conversion to the property types happens at this assignment.
                        Return New MELNOLIA.OKCHART.OKAdmin.Support.UpdateServerDBStructureVersion() With {.Version = ds.Tables(0).Rows(0).Item("version").ToString.Trim,
                                                                                                     .StartPK = ds.Tables(0).Rows(0).Item("StartScriptPK"),
                                                                                                     .EndPK = ds.Tables(0).Rows(0).Item("EndScriptPK")}
                    Else
                        Return Nothing
                    End If

                End If

            Catch ex As Exception
                Return Nothing
            Finally

            End Try


        End Get

    End Property

    ''' <summary>
    ''' Update 서버에 저장된 다운로드 파일의 버전을 반환함. (예로 : "0009.05.13")
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private ReadOnly Property GetUploadedFileVersion(ByVal versionFileName As String) As String
        Get

            ' Delegates to HtmlUpdate, which reads the version for the given file name from the
            ' update server.
            Return Me.HtmlUpdate.GetVersion(versionFileName)

        End Get
    End Property

#Region "SQL Server Instance"

    ''' <summary>
    ''' SQL Server Instance를 리턴
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private ReadOnly Property GetSQLServer() As Server
        Get
            ' Reads the server name and the two login flags once; the settings dialog may change
            ' them before the next pass of the loop.
            Dim connStr As String = String.Empty

            Dim serverName As String = Me.XMLSupport.ServerNameXML
            Dim loginSecure As Boolean = Me.XMLSupport.UseLoginSecureXML
            Dim useSaLogin As Boolean = Me.XMLSupport.UseSaLoginXML


            ' Each pass builds a new connection from the current settings. The loop ends with a
            ' returned server, with Nothing, or with the process ending when the dialog is
            ' cancelled.
            Do
                Dim srv As Server = Nothing

                Dim sconn As ServerConnection = Nothing

                Try


                    sconn = New ServerConnection(serverName)
                    ' With Windows authentication no login is set; otherwise useSaLogin picks one
                    ' of two login and password pairs.
                    sconn.LoginSecure = loginSecure
                    If loginSecure = False Then
                        If useSaLogin = True Then
                            sconn.Login = OKSecure.L2
                            sconn.Password = OKSecure.L2_
                        Else
                            sconn.Login = OKSecure.L3
                            sconn.Password = OKSecure.L3_
                        End If
                    End If

                    ' Auto-disconnect is off, so callers must disconnect, as
                    ' ShowVersionInfoToStatusBarVersionPanel and uxFindSQLServer_Click do.
                    sconn.AutoDisconnectMode = False
                    ' Connect errors other than connection failures are shown here and not
                    ' rethrown. The code then falls through to the IsOpen check, and Nothing is
                    ' returned when the connection did not open. Connection failures go on to the
                    ' server settings dialog below.
                    Try

                        sconn.Connect()

                    Catch ex As Exception When Not TypeOf ex Is ConnectionFailureException
                        MessageBox.Show(ex.ToString)
                    End Try

                    ' A Server is only wrapped around an open connection, so callers can test for
                    ' Nothing instead of testing the connection state.
                    If (sconn.IsOpen) Then
                        srv = New Server(sconn)
                    End If

                    Return srv

                Catch ex As ConnectionFailureException


                    ' The dialog shows the reason for the failure and the current settings;
                    ' accepted values are saved to XML and the loop tries again with them.
                    Dim f As New ServerSettingForm

                    If (f.ShowServerSetting("서버에 연결할 수 없습니다. 서버 이름 또는 옵션을 다시 설정하십시오." & vbCr & "이유: " & ex.Message, serverName, loginSecure, useSaLogin)) Then
                        Me.XMLSupport.ServerNameXML = serverName
                        Me.XMLSupport.UseLoginSecureXML = loginSecure
                        Me.XMLSupport.UseSaLoginXML = useSaLogin

                        f.Close() : f = Nothing
                        Continue Do
                    Else
                        '서버설정창을 취소하면. 프로그램을 실행하지않고 종료한다.
                        f.Close() : f = Nothing
                        ' End stops the whole process at once, so a getter that is called from any
                        ' handler can terminate the application.
                        Me.Close()
                        End
                    End If

                End Try
            Loop

        End Get
    End Property

    ''' <summary>
    ''' 최신버전을 보관중인 서버의 SQL 인스턴스를 리턴함. (UpgradeScriptDB를 가진 서버)
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private ReadOnly Property GetStructUpdateServer() As Server
        Get
            ' Reads the update server address from XML; it connects with SQL authentication
            ' straight into UpgradeScriptDB.
            Dim serverName As String = Me.XMLSupport.DatabaseStructureUpdateServerXML

            ' Only a comma is checked, so "srv" becomes "srv,51800", while "srv,1433" is left
            ' unchanged.
            If serverName.LastIndexOf(",") = -1 Then
                'Port 번호가 없으면, 기본 포트번호인 51800번을 추가한다. 51800번은 업데이트서버 전용 포트 넘버이다.
                serverName += ",51800"
            End If

            ' Both Try blocks turn every failure into Nothing, which GetUpSrvDBStructureVer also
            ' treats as "not received".
            Try

                Dim sconn As New ServerConnection(serverName)
                sconn.DatabaseName = "UpgradeScriptDB" ' 업데이트 DB에 로그인한다.
                sconn.LoginSecure = False
                sconn.Login = OKSecure.L1
                sconn.Password = OKSecure.L1_
                Dim srv As Server


                Try
                    sconn.AutoDisconnectMode = False
                    ' A non-pooled connection is not shared with other pooled connections to the
                    ' same address.
                    sconn.NonPooledConnection = True
                    sconn.Connect()

                    If (sconn.IsOpen) Then
                        srv = New Server(sconn)
                    Else
                        srv = Nothing
                    End If

                    Return srv

                Catch ex As Exception

                    Return Nothing

                End Try

            Catch ex As Exception
                Return Nothing
            End Try

        End Get
    End Property

#End Region ' SQL Server Instance

    ''' <summary>
    ''' Runs the start-up order: the splash screen is shown during UI set-up, the automatic upgrade
    ''' runs next, and the version panel is filled only after it, so it shows the versions after the
    ''' upgrade.
    ''' </summary>
    Private Sub MainForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim f As New SplashScreen
        f.Show()

        InitializeUI() '초기화 함수

        InitializeToolTipeInfo() '툴팁셋팅 
        f.Close()

        DoAllCheckAndUpgrade() '자동업그레이드

        ShowVersionInfoToStatusBarVersionPanel() '버전정보

        ' Opens a separate connection through GetSQLServer for the database log entries.
        AddDBLogs(GetSQLServer)
    End Sub

    ''' <summary>
    ''' Disposes the download helper and detaches its progress and completion handlers, then drops
    ''' the helper objects kept by the form.
    ''' </summary>
    Private Sub MainForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        If Not _htmlUpdate Is Nothing Then
            Me._htmlUpdate.Dispose()
            RemoveHandler Me._htmlUpdate.OnCustomDownloadFileProgressChanged, AddressOf OnDownloadFileProgress
            RemoveHandler Me._htmlUpdate.OnCustomDownloadFileCompleted, AddressOf OnDownloadFileComplete
        End If

        If Not _utilitySupport Is Nothing Then
            _utilitySupport = Nothing
        End If
        If Not _dbNameSupport Is Nothing Then
            _dbNameSupport = Nothing
        End If
        If Not _xmlSupport Is Nothing Then
            _xmlSupport = Nothing
        End If


    End Sub

    Private Sub MainForm_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed

        ' Closing the main form ends the whole application, including any other open forms.
        Application.Exit()

    End Sub

#Region "[Panel]백업설정"
    ''' <summary>
    ''' Turning scheduled backup on enables its group and saves the frequency that matches the
    ''' checked radio button; turning it off only disables the group. The on/off flag is saved in
    ''' both cases.
    ''' </summary>
    Private Sub uxUseScheduleBackupUltraCheckEditor_CheckedChanged(sender As Object, e As EventArgs) Handles uxUseScheduleBackupUltraCheckEditor.CheckedChanged
        If Me.uxUseScheduleBackupUltraCheckEditor.Checked = True Then
            Me.uxScheduleBackupUGB.Enabled = True

            ' If none of the three radio buttons is checked, the saved frequency is left as it
            ' was.
            If Me.uxScheduleDailyRB.Checked = True Then
                Me.XMLSupport.ScheduleBackupFrequencyXML = "매일"
            ElseIf Me.uxScheduleWeeklyRB.Checked = True Then
                Me.XMLSupport.ScheduleBackupFrequencyXML = "매주"
            ElseIf Me.uxScheduleHourlyRB.Checked = True Then
                Me.XMLSupport.ScheduleBackupFrequencyXML = "매시간"
            End If

        Else
            Me.uxScheduleBackupUGB.Enabled = False
        End If

        Me.XMLSupport.UseScheduleBackupXML = Me.uxUseScheduleBackupUltraCheckEditor.Checked
    End Sub

    Private Sub uxUseScheduleBackupUltraCheckEditor_CheckedValueChanged(sender As Object, e As EventArgs) Handles uxUseScheduleBackupUltraCheckEditor.CheckedValueChanged

    End Sub

    ''' <summary>
    ''' Saves the shut-down-after-backup choice as soon as the box changes.
    ''' </summary>
    Private Sub uxTurnOffComputerAfterBackupChkB_CheckedChanged(sender As Object, e As EventArgs) Handles uxTurnOffComputerAfterBackupChkB.CheckedChanged
        Me.XMLSupport.TurnOffPCWhenBackupCompletedXML = Me.uxTurnOffComputerAfterBackupChkB.Checked

    End Sub

    Private Sub uxScheduleBackupDaysNameOfTheWeekSelecttionCLB_SelectedIndexChanged(sender As Object, e As EventArgs) Handles uxScheduleBackupDaysNameOfTheWeekSelectionCLB.SelectedIndexChanged
        ' SelectedIndex is -1 when nothing is selected; the guard keeps the time array from being
        ' indexed with it.
        Dim idx As Integer = Me.uxScheduleBackupDaysNameOfTheWeekSelectionCLB.SelectedIndex

        If idx > -1 Then
            ' Builds a date string from today's short date and the stored time for that weekday
            ' and assigns it to the picker, so only the time part matters.
            Me.uxScheduleBackupWeeklyTimeDTP.Value = FormatDateTime(Today(), DateFormat.ShortDate) & " " & Me._scheduleBackupTimes(idx).ToString
            Me.uxSelectedDayUltraLabel.Text = Me.uxScheduleBackupDaysNameOfTheWeekSelectionCLB.Items(idx).ToString
        End If

    End Sub

    ''' <summary>
    ''' Saves all weekday times when the list loses focus; the checkbox decides whether the picker's
    ''' time is applied to every selected day.
    ''' </summary>
    Private Sub uxScheduleBackupDaysNameOfTheWeekSelectionCLB_Validated(sender As Object, e As EventArgs) Handles uxScheduleBackupDaysNameOfTheWeekSelectionCLB.Validated
        SaveScheduleBackupDaysOfTheWeekControls(Me.uxApplyTimeToSelectedDaysCB.Checked, Me._scheduleBackupTimes)
    End Sub

    Private Sub uxScheduleBackupTimeDTP_Validated(sender As Object, e As EventArgs) Handles uxScheduleBackupTimeDTP.Validated
        ' Saves the first daily time in short time format, with no suffix.
        Me.XMLSupport.ScheduleBackupTimeXML = FormatDateTime(Me.uxScheduleBackupTimeDTP.Value, DateFormat.ShortTime)
    End Sub

    Private Sub uxScheduleBackupTimeSecondDTP_Validated(sender As Object, e As EventArgs) Handles uxScheduleBackupTimeSecondDTP.Validated
        ' The second time carries a "#Y" or "#N" suffix that records whether it is in use; this
        ' handler always writes "#Y".
        Me.XMLSupport.ScheduleBackupTimeSecondXML = FormatDateTime(Me.uxScheduleBackupTimeSecondDTP.Value, DateFormat.ShortTime) & "#Y"
    End Sub
    ''' <summary>
    ''' Saves the second time with the flag that matches the checkbox, and enables the picker only
    ''' when the checkbox is checked.
    ''' </summary>
    Private Sub uxUse2ndBackupTimeCB_CheckedChanged(sender As Object, e As EventArgs) Handles uxUse2ndBackupTimeCB.CheckedChanged
        If Me.uxUse2ndBackupTimeCB.Checked = True Then
            Me.XMLSupport.ScheduleBackupTimeSecondXML = FormatDateTime(Me.uxScheduleBackupTimeSecondDTP.Value, DateFormat.ShortTime) & "#Y"

        Else
            Me.XMLSupport.ScheduleBackupTimeSecondXML = FormatDateTime(Me.uxScheduleBackupTimeSecondDTP.Value, DateFormat.ShortTime) & "#N"

        End If

        Me.uxScheduleBackupTimeSecondDTP.Enabled = Me.uxUse2ndBackupTimeCB.Checked


    End Sub

    Private Sub uxScheduleBackupWeeklyTimeDTP_Validated(sender As Object, e As EventArgs) Handles uxScheduleBackupWeeklyTimeDTP.Validated
        SaveScheduleBackupDaysOfTheWeekControls(Me.uxApplyTimeToSelectedDaysCB.Checked, Me._scheduleBackupTimes)
    End Sub

    ''' <summary>
    ''' Saves only the settings of the checked frequency: daily writes both times, weekly saves the
    ''' weekday times, and hourly saves the interval. Each branch exits so that only one mode is
    ''' written.
    ''' </summary>
    Private Sub uxApplyScheduleBackupNowUB_Click(sender As Object, e As EventArgs) Handles uxApplyScheduleBackupNowUB.Click

        If Me.uxScheduleDailyRB.Checked = True Then '매일
            Me.XMLSupport.ScheduleBackupTimeXML = FormatDateTime(Me.uxScheduleBackupTimeDTP.Value, DateFormat.ShortTime)

            If Me.uxUse2ndBackupTimeCB.Checked = True Then
                Me.XMLSupport.ScheduleBackupTimeSecondXML = FormatDateTime(Me.uxScheduleBackupTimeSecondDTP.Value, DateFormat.ShortTime) & "#Y"
            Else
                Me.XMLSupport.ScheduleBackupTimeSecondXML = FormatDateTime(Me.uxScheduleBackupTimeSecondDTP.Value, DateFormat.ShortTime) & "#N"
            End If


            Exit Sub
        End If

        If Me.uxScheduleWeeklyRB.Checked = True Then
            SaveScheduleBackupDaysOfTheWeekControls(Me.uxApplyTimeToSelectedDaysCB.Checked, Me._scheduleBackupTimes)
            Exit Sub
        End If

        If Me.uxScheduleHourlyRB.Checked = True Then

            ' A disabled interval box means the hourly value is not being edited, so nothing is
            ' saved.
            If Me.uxHourlyNUD.Enabled = False Then
                Exit Sub
            End If

            ' Keeps the interval between 1 and 24 hours, so 30 is saved as "24" and 0 as "1".
            If Me.uxHourlyNUD.Value > 24 Then
                Me.uxHourlyNUD.Value = 24
            ElseIf Me.uxHourlyNUD.Value < 1 Then
                Me.uxHourlyNUD.Value = 1
            End If

            Me.XMLSupport.ScheduleBackupHourlyFrequencyXML = Me.uxHourlyNUD.Value.ToString

            Exit Sub
        End If

    End Sub

#End Region ' [Panel]백업설정

#Region "[Panel]경로설정"

    ''' <summary>
    ''' DB폴더 선택 
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub uxSelectDBFolderButt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxSelectDBFolderButt.Click
        ' The data folder dialog cannot create folders; it opens at the current folder if that
        ' folder exists, otherwise at My Computer.
        uxFolderBrowserDialog.ShowNewFolderButton = False
        uxFolderBrowserDialog.Description = "데이터폴더 선택"

        If IO.Directory.Exists(Me.uxDBFolderTB.Text.Trim.ToString) Then
            uxFolderBrowserDialog.SelectedPath = Me.uxDBFolderTB.Text.Trim.ToString
        Else
            uxFolderBrowserDialog.RootFolder = System.Environment.SpecialFolder.MyComputer
        End If

        If uxFolderBrowserDialog.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            Me.uxDBFolderTB.Text = uxFolderBrowserDialog.SelectedPath.ToString
            Me.XMLSupport.DatabaseFolderNameXML = Me.uxDBFolderTB.Text
        End If
    End Sub

    ''' <summary>
    ''' 백업폴더 경로 선택
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub uxSelectBackupFolderBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxSelectBackupFolderBut.Click
        ' The backup dialog can create folders; it roots at the Desktop and then preselects the
        ' current folder if it exists.
        uxFolderBrowserDialog.ShowNewFolderButton = True
        uxFolderBrowserDialog.Description = "백업폴더 선택"
        uxFolderBrowserDialog.RootFolder = System.Environment.SpecialFolder.Desktop

        If IO.Directory.Exists(Me.uxBackupFolderTB.Text.Trim.ToString) Then
            uxFolderBrowserDialog.SelectedPath = Me.uxBackupFolderTB.Text.Trim.ToString
        End If

        If uxFolderBrowserDialog.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            Me.uxBackupFolderTB.Text = uxFolderBrowserDialog.SelectedPath.ToString
            Me.XMLSupport.BackupFolderNameXML = Me.uxBackupFolderTB.Text
        End If
    End Sub

    ''' <summary>
    ''' 백업 2번째 폴더경로설정 
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub uxSelectBackupScondFolderBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxSelectBackupScondFolderBut.Click
        ' Works like the first backup folder picker but saves to the second backup folder setting.
        uxFolderBrowserDialog.ShowNewFolderButton = True
        uxFolderBrowserDialog.Description = "2nd백업폴더 선택"
        uxFolderBrowserDialog.RootFolder = System.Environment.SpecialFolder.Desktop

        If IO.Directory.Exists(Me.uxBackupSecondFolderTB.Text.Trim.ToString) Then
            uxFolderBrowserDialog.SelectedPath = Me.uxBackupSecondFolderTB.Text.Trim.ToString
        End If

        If uxFolderBrowserDialog.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            Me.uxBackupSecondFolderTB.Text = uxFolderBrowserDialog.SelectedPath.ToString
            Me.XMLSupport.BackupSecondFolderNameXML = Me.uxBackupSecondFolderTB.Text
        End If
    End Sub

    ''' <summary>
    ''' Returns the folder the user picked, or an empty string when the dialog is cancelled.
    ''' </summary>
    Private Function GetNetworkFolders(ByVal folderBrowserDlg As FolderBrowserDialog) As String
        ' Return only the My Network Places folder in the dialog.
        Dim folderBrowserDlgType As Type = folderBrowserDlg.GetType

        ' Sets the dialog's private root folder field through reflection instead of the RootFolder
        ' property; this depends on the field being named "rootFolder" in the framework's
        ' FolderBrowserDialog.
        Dim field As System.Reflection.FieldInfo = folderBrowserDlgType.GetField("rootFolder", System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.NonPublic)
        field.SetValue(folderBrowserDlg, CType(18, Environment.SpecialFolder))

        If folderBrowserDlg.ShowDialog = DialogResult.OK Then
            Return folderBrowserDlg.SelectedPath
        End If

        Return ""

    End Function


#End Region ' [Panel]경로설정






#Region "[Panel]데이터베이스관리"

    ''' <summary>
    ''' Runs a backup with the file extension from XML; any exception is shown as a message, and the
    ''' wait cursor is always reset in Finally.
    ''' </summary>
    Private Sub uxBackupBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxBackupBut.Click
        Try
            Me.UseWaitCursor = True

            ' A new connection is taken for each click.
            Dim srv As Server = Me.GetSQLServer '공용변수를 지우고, 다시 프로퍼티로 변경

            '백업실행
            BackupDatabase(srv, Me.XMLSupport.BackupFileExtensionXML)

        Catch ex As Exception
            MessageBox.Show("데이터베이스 백업을 할 수 없습니다." & vbNewLine & vbNewLine & "이유 : " & ex.Message, "데이터베이스백업", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
        Finally
            Me.UseWaitCursor = False
        End Try
    End Sub

    ''' <summary>
    ''' Attaches all databases and then refreshes the status bar, because the version values come
    ''' from the attached databases.
    ''' </summary>
    Private Sub uxAttachDBBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxAttachDBBut.Click
        Try
            Me.UseWaitCursor = True
            Dim srv As Server = GetSQLServer

            If srv Is Nothing Then
                MessageBox.Show("서버에 연결할 수 없습니다.", "관리툴", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
            Else
                AttachAllDatabases(srv)

                ShowVersionInfoToStatusBarVersionPanel()

            End If

        Catch ex As Exception
            MessageBox.Show("서버에 연결할 수 없습니다. 이유: " & ex.Message, "관리툴", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
        Finally
            Me.UseWaitCursor = False
        End Try
    End Sub

    ''' <summary>
    ''' Detaches all databases and then refreshes the version panel; after a detach the version
    ''' values fall back to the zero version or Nothing.
    ''' </summary>
    Private Sub uxDetachDBBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxDetachDBBut.Click
        Try
            Me.UseWaitCursor = True

            Dim srv As Server = GetSQLServer

            If srv Is Nothing Then
                MessageBox.Show("서버에 연결할 수 없습니다.", "관리툴", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
            Else
                DetachAllDatabases(srv)

                ShowVersionInfoToStatusBarVersionPanel()

            End If

        Catch ex As Exception
            MessageBox.Show("서버에 연결할 수 없습니다. 이유: " & ex.Message, "관리툴", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
        Finally
            Me.UseWaitCursor = False
        End Try
    End Sub

    ''' <summary>
    ''' Reloads the database list box with the wait cursor shown while it runs.
    ''' </summary>
    Private Sub uxRefreshButt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxRefreshButt.Click
        Me.UseWaitCursor = True
        RefreshDatabaseListBox()
        Me.UseWaitCursor = False
    End Sub

    Private Sub uxFindSQLServer_Click(sender As Object, e As EventArgs) Handles uxFindSQLServer.Click
        ' Closes the current connection before the user picks another server.
        Dim srv As Server = GetSQLServer
        If srv IsNot Nothing AndAlso srv.ConnectionContext.IsOpen Then srv.ConnectionContext.Disconnect()

        Dim sql As New SQLServerLists.SQLServerLists
        Dim serverName As String = String.Empty
        Dim instanceName As String = String.Empty
        Dim loginID As String = String.Empty
        Dim loginPwd As String = String.Empty
        Dim useIntegratedSecurity As Boolean = False

        ' The result is saved as "server\instance"; the returned login values are not stored here,
        ' so the list refresh uses the logon settings already in XML.
        If sql.GetServerInfo(serverName, instanceName, loginID, loginPwd, useIntegratedSecurity) Then
            'SQL 서버콤보박스를 설정한다.
            Me.uxServerNameTB.Text = serverName & "\" & instanceName
            'XML을 갱신하고,
            Me.XMLSupport.ServerNameXML = Me.uxServerNameTB.Text.Trim

            'DB를 갱신한다. <--- XML에 등록된 로그온정보를 사용하기때문에, 자동으로 로그온 창을 띄우는 것은 금지한다!!!!
            Me.RefreshDatabaseListBox()
        Else
            ' Cancelling the server search leaves the current server setting unchanged.
            Exit Sub
        End If

    End Sub

#End Region ' [Panel]데이터베이스관리

End Class
