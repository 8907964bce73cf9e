' Tests a SQL Server connection, dispatches the main toolbar's commands, and attaches or detaches
' the program's databases through SMO. The connection test opens a ServerConnection with
' integrated security or one of two login pairs, picked by XMLSupport flags. On success it saves
' the server name and calls RefreshDatabaseListBox, which ticks each OKChartDatabaseNames entry
' found on the server. Most toolbar actions get their Server from GetSQLServer. Backup, restore,
' zip and download callbacks write into the status bar's "Progress" and "Info" panels, and attach
' and detach walk the same enum names and keep the database check list box in step.
Imports System.Collections.Specialized
Imports MELNOLIA.OKCHART.OKAdmin.Support
Imports MELNOLIA.OKCHART.OKAdmin.Utilities
Imports System.ServiceProcess
Imports MELNOLIA.OKCHART.OKAdmin.OKSecure
Imports System.Data.SqlClient
Imports System.IO
Imports Infragistics.Win.UltraWinToolbars
Imports OBROTRA.OKChart.Tool
Imports Microsoft.SqlServer.Management.Common
Imports Microsoft.SqlServer.Management.Smo

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Tries to connect to the typed server name. Only when the server answers is the name saved,
    ''' the cached instance name cleared, and the database list and version panel refreshed, so
    ''' those steps never run against an unreachable server.
    ''' </summary>
    Private Sub uxServerConnectTestButt_Click(ByVal sender As System.Object, _
                                            ByVal e As System.EventArgs) Handles uxServerConnectTestButt.Click
        ' The wait cursor covers the possibly slow Connect and is cleared on every branch before a
        ' message box appears.
        Me.UseWaitCursor = True

        Dim servername As String = uxServerNameTB.Text.Trim()
        ' With integrated security no login or password is assigned; otherwise isSaLogin chooses
        ' which of the two credential pairs from OKSecure is set.
        Dim islogin As Boolean = XMLSupport.UseLoginSecureXML
        Dim isSaLogin As Boolean = XMLSupport.UseSaLoginXML

        Dim svrconn As ServerConnection = Nothing

        Try
            svrconn = New ServerConnection(servername)

            svrconn.LoginSecure = islogin

            If Not islogin Then
                If isSaLogin Then
                    svrconn.Login = OKSecure.L2
                    svrconn.Password = OKSecure.L2_
                Else
                    svrconn.Login = OKSecure.L3
                    svrconn.Password = OKSecure.L3_
                End If
            End If

            ' An unreachable server makes Connect throw ConnectionFailureException, which jumps to
            ' the catch below; the IsOpen test covers a connect that returns without opening.
            svrconn.Connect()

            If svrconn.IsOpen Then
                Dim svr As Microsoft.SqlServer.Management.Smo.Server
                svr = New Microsoft.SqlServer.Management.Smo.Server(svrconn)

                ' DisconnectIfPooled has SMO release the connection after use when it is pooled.
                svr.ConnectionContext.AutoDisconnectMode = AutoDisconnectMode.DisconnectIfPooled

                Me.UseWaitCursor = False
                Dim msgResult As System.Windows.Forms.DialogResult = _
       MessageBox.Show("서버연결 테스트에 성공했습니다.", _
                       "서버연결테스트", _
                       MessageBoxButtons.OK, _
                       MessageBoxIcon.Information, _
                       MessageBoxDefaultButton.Button1, _
                       MessageBoxOptions.DefaultDesktopOnly)

                ' The test connection is closed before the refresh calls below, which obtain their
                ' own Server through GetSQLServer.
                svrconn.Disconnect()
                svrconn = Nothing


                ' Saving the name only after a successful connect means a mistyped server never
                ' overwrites the stored setting.
                XMLSupport.ServerNameXML = uxServerNameTB.Text.Trim()
                ' Cleared so a value belonging to the previously saved server is not kept
                ' alongside the new name.
                _serverInstanceName = String.Empty

                RefreshDatabaseListBox()

                ShowVersionInfoToStatusBarVersionPanel()

            Else
                Me.UseWaitCursor = False
                MessageBox.Show("서버연결 테스트에 실패했습니다. 서버이름을 확인하십시오.", _
                                        "서버연결테스트", _
                                       MessageBoxButtons.OK, _
                                       MessageBoxIcon.Information, _
                                       MessageBoxDefaultButton.Button1, _
                                       MessageBoxOptions.DefaultDesktopOnly)
                svrconn = Nothing
            End If


        Catch ex As ConnectionFailureException
            Me.UseWaitCursor = False
            ' The reason line shows the inner exception's message rather than the SMO wrapper's
            ' text.
            MessageBox.Show("서버연결 테스트에 실패했습니다. 서버이름을 확인하십시오." & Chr(13) & _
                                       "이유: " & ex.InnerException.Message, _
                                       "서버연결테스트", _
                                       MessageBoxButtons.OK, _
                                       MessageBoxIcon.Information, _
                                       MessageBoxDefaultButton.Button1, _
                                       MessageBoxOptions.DefaultDesktopOnly)
            svrconn = Nothing
        End Try

    End Sub

#Region "백업, 복구 이벤트처리부분"

#Region "백업하기"
    ''' <summary>
    ''' Percent-complete handler for a backup; e.Percent is written straight into the bar, so the
    ''' bar works on a percent scale, and Refresh repaints the status bar while the backup is still
    ''' running.
    ''' </summary>
    Public Sub OnBackupProgress(ByVal sender As Object, _
                                ByVal e As PercentCompleteEventArgs)
        uxStatusBar.Panels("Progress").ProgressBarInfo.Value = e.Percent
        uxStatusBar.Refresh()
    End Sub

    Public Sub OnBackupCompleted(ByVal sender As Object, _
                                 ByVal e As ServerMessageEventArgs)
        ' Jumping to the maximum and straight back to 0 shows a full bar at most for an instant
        ' and leaves it empty for the next operation.
        uxStatusBar.Panels("Progress").ProgressBarInfo.Value = uxStatusBar.Panels("Progress").ProgressBarInfo.Maximum()
        uxStatusBar.Panels("Progress").ProgressBarInfo.Value = 0
        uxStatusBar.Refresh()
    End Sub
#End Region

#Region "백업 파일 복원하기"
    Public Sub OnRestoreProgress(ByVal sender As Object, _
                                ByVal e As PercentCompleteEventArgs)
        uxStatusBar.Panels("Progress").ProgressBarInfo.Value = e.Percent
        uxStatusBar.Refresh()
    End Sub

    ''' <summary>
    ''' Same reset as the backup completion handler, but without an explicit status bar refresh.
    ''' </summary>
    Public Sub OnRestoreCompleted(ByVal sender As Object, _
                                 ByVal e As ServerMessageEventArgs)
        uxStatusBar.Panels("Progress").ProgressBarInfo.Value = uxStatusBar.Panels("Progress").ProgressBarInfo.Maximum()
        uxStatusBar.Panels("Progress").ProgressBarInfo.Value = 0
    End Sub
#End Region

#Region "DB파일 압축 및 해제"
    ''' <summary>
    ''' Zip progress callback; besides the status bar, the whole form is repainted so the UI keeps
    ''' updating during compression.
    ''' </summary>
    Private Sub OnZipProgress(ByVal sender As Object, _
                              ByVal percent As Integer)

        uxStatusBar.Panels("Progress").ProgressBarInfo.Value = percent
        uxStatusBar.Refresh()

        Me.Refresh()
    End Sub


    Private Sub OnZipLabelChanged(ByVal sender As Object, _
                                  ByVal name As String)
        ' For a name such as "MasterDB.mdf" the Info panel reads "'MasterDB.mdf' 압축중...".
        Dim infoValue As String = "'" & name & "' 압축중..."
        uxStatusBar.Panels("Info").Text = infoValue
        uxStatusBar.Refresh()
    End Sub
#End Region

    ''' <summary>
    ''' Timer Elapsed handler that builds a message ending in a growing run of dots.
    ''' </summary>
    Private Sub OnSecondBackupFileCopyingLabelEvent(ByVal sender As Object, _
                                      ByVal e As System.Timers.ElapsedEventArgs)
        ' Static keeps i between calls. Resetting it once it passes 4 keeps it in 0..4, the
        ' indexes of the five-entry chars array: the fifth call uses ".....", and the sixth wraps
        ' back to ".    ".
        Static i As Integer
        If i > 4 Then i = 0

        Dim msg As String = "2nd 백업폴더로 복사중"
        Dim chars() = New String() {".    ", "..   ", "...  ", ".... ", "....."}

        Dim temp As String = msg + chars(i).ToString()

        i += 1

    End Sub

    Private Sub OnDownloadFileProgress(ByVal sender As Object, _
                           ByVal progressPercent As Integer)
        uxStatusBar.Panels("Progress").ProgressBarInfo.Value = progressPercent
        uxStatusBar.Refresh()
    End Sub

    ''' <summary>
    ''' Only a true completion sets the bar to 100 and the Info text; a false value leaves both
    ''' panels as they were.
    ''' </summary>
    Private Sub OnDownloadFileComplete(ByVal sender As Object,
                                       ByVal completed As Boolean)
        If completed Then
            uxStatusBar.Panels("Progress").ProgressBarInfo.Value = 100
            uxStatusBar.Panels("Info").Text = "파일다운로드완료"
            uxStatusBar.Refresh()
        End If
    End Sub

#End Region

    ''' <summary>
    ''' One handler serves every toolbar tool. Each If tests e.Tool.Key separately, and since the
    ''' keys are distinct strings, one click runs at most one block.
    ''' </summary>
    Private Sub uxUltraToolbarsManager_ToolClick(
        ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) _
        Handles uxUltraToolbarsManager.ToolClick
        ' The form closes only when the user answers Yes.
        If e.Tool.Key = "종료" Then
            Dim msgResult As System.Windows.Forms.DialogResult = _
          MessageBox.Show("종료하시겠습니까?", _
                          "프로그램종료", _
                          MessageBoxButtons.YesNo, _
                          MessageBoxIcon.Information, _
                          MessageBoxDefaultButton.Button1, _
                          MessageBoxOptions.DefaultDesktopOnly)
            If msgResult = System.Windows.Forms.DialogResult.Yes Then
                Me.Close()
            End If
        End If

        If e.Tool.Key = "uxUpdateCheckStateButtonTool" Then
            ' The cast assumes the tool with this key is a StateButtonTool; its Checked state is
            ' written straight into the auto-update setting.
            XMLSupport.UseAutoUpdateCheckXML = CType(e.Tool, Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked
        End If

        ' The restore program's path is OKAdminFullFilePath joined directly to the exe name, so
        ' that folder path must already end with a separator.
        If e.Tool.Key = "OKRestoreToolKey" Then
            Dim okRestortePath As String
            Dim okRestorteNET As String = "MELNOLIA.OKCHART.OKDBRestore.exe"
            Dim okadminPathSupp As FilePathSupportBase = New FilePathSupportBase
            Dim okadminPath As String = okadminPathSupp.OKAdminFullFilePath
            okRestortePath = okadminPath + okRestorteNET
            ' When the exe is missing the click does nothing. Otherwise WaitForExit blocks this
            ' form's UI thread until the restore program closes.
            If File.Exists(okRestortePath) = True Then
                Dim pr As Process
                pr = Process.Start(okRestortePath)
                pr.WaitForExit()
                pr.Dispose()
            End If
        End If

        If e.Tool.Key = "uxPropertySettingBT" Then
            Try
                ' The settings form is handed this form's _xmlSupport instance, so its edits go to
                ' the same settings object. Any exception while building or showing it gives one
                ' generic message.
                Dim propForm As PropertySettingForm = New PropertySettingForm
                propForm.XMLSupport = _xmlSupport
                propForm.StartPosition = FormStartPosition.CenterParent
                propForm.ShowDialog()
            Catch ex As Exception
                MessageBox.Show("환경설정을 실행 할 수 없습니다.")
            End Try

        End If

        If e.Tool.Key = "uxConnectedComputerListButton" Then

            Dim connectedCompList As SvrConnectedComputerListsForm = New SvrConnectedComputerListsForm
            ' The modal dialog gets the server from GetSQLServer and is disposed explicitly,
            ' because a form shown with ShowDialog is not disposed when it closes.
            connectedCompList.SQLServer = Me.GetSQLServer
            connectedCompList.ShowDialog()
            connectedCompList.Dispose()


        End If

        If e.Tool.Key = "uxFileStreamTableRepairButtonTool" Then
            Try
                Me.UseWaitCursor = True

                Dim svr As Microsoft.SqlServer.Management.Smo.Server = Me.GetSQLServer()
                Me.Refresh()
                Dim utility As Utility = New Utility
                Me.Refresh()
                ' Checks table tbImage in MastAdd. An empty result string means no problems were
                ' found; any other text leads to the repair offer.
                Dim result As String = utility.DbccCheckTable(svr, "MastAdd", "tbImage")
                Me.UseWaitCursor = False

                If result = String.Empty Then
                    OKChartCustomMsgBox.OKChartMsgBox("파일스트림 테이블 체크시 문제점을 발견하지 못했습니다.", _
                                            MsgBoxStyle.OkOnly, _
                                            "파일스트림", _
                                            OKChartCustomMsgBox.NoticeLevel.Information)
                Else
                    Dim decision As MsgBoxResult = _
                                OKChartCustomMsgBox.OKChartMsgBox(OKMsg파일스트림파일수리const, _
                                                                 MsgBoxStyle.YesNo, _
                                                                 "파일스트림 DB수리", _
                                                                 OKChartCustomMsgBox.NoticeLevel.Warning)
                    ' Repair of MastAdd runs only after an explicit Yes, with the wait cursor
                    ' shown around it.
                    If decision = MsgBoxResult.Yes Then
                        Me.UseWaitCursor = True
                        utility.DbccCheckTableRepair(svr, "MastAdd")
                        Me.UseWaitCursor = False
                        OKChartCustomMsgBox.OKChartMsgBox("파일스트림 데이터베이스 수리가 완료됐습니다.", _
                                            MsgBoxStyle.OkOnly, _
                                            "", _
                                            OKChartCustomMsgBox.NoticeLevel.Information)
                    End If
                End If
            Catch ex As Exception
                MessageBox.Show("데이터베이스 검사를 할 수 없습니다." & _
                                vbCrLf & vbCrLf & _
                                "이유 : " & ex.Message, _
                                "데이터베이스 검사", _
                                MessageBoxButtons.OK, _
                                MessageBoxIcon.Information, _
                                MessageBoxDefaultButton.Button1, _
                                MessageBoxOptions.DefaultDesktopOnly)
            Finally
                ' Clears the wait cursor even when the check or the repair throws.
                Me.UseWaitCursor = False
            End Try

        End If

        If e.Tool.Key = "uxBackupBasicPxBundlePxButtonTool" Then
            Dim msgResult = OKChartCustomMsgBox.OKChartMsgBox("일반, 묶음 DB백업(BasicPx, BundlePx)을 진행 하시겠습니까? ", _
                                                     MsgBoxStyle.YesNo, _
                                                     "일반, 묶음 DB백업", _
                                                     OKChartCustomMsgBox.NoticeLevel.Information)
            If msgResult = MsgBoxResult.Yes Then
                ' The backup folder is created when absent. When it exists and either .bak file is
                ' already there, the user may delete both first (No is the default button).
                ' Declining still goes on to the backup.
                Dim basicPxBundlePxFolder As String = New FilePathSupportBase().RootedPath(":\OKChartNet\일반 및 묶음 DB백업\")
                If Directory.Exists(basicPxBundlePxFolder) = False Then
                    Directory.CreateDirectory(basicPxBundlePxFolder)
                Else
                    If File.Exists(basicPxBundlePxFolder + "BasicPx.bak") OrElse File.Exists(basicPxBundlePxFolder + "BundlePx.bak") Then
                        Dim msgDelet As MsgBoxResult = OKChartCustomMsgBox.OKChartMsgBox("일반, 묶음 백업 파일이 이미 있습니다. 삭제 후 백업 하시겠습니까?", _
                                                                                MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2, _
                                                                                "일반, 묶음 DB백업", _
                                                                                OKChartCustomMsgBox.NoticeLevel.Warning)
                        If msgDelet = MsgBoxResult.Yes Then
                            File.Delete(basicPxBundlePxFolder + "BasicPx.bak")
                            File.Delete(basicPxBundlePxFolder + "BundlePx.bak")
                        End If
                    End If
                End If
                Try
                    Dim SQLServer As Server = Me.GetSQLServer
                    ' Errors from GetSQLServer or from the backup itself are reported with their
                    ' message and not rethrown.
                    BackupBasicPxBundlePx(SQLServer, basicPxBundlePxFolder)
                Catch ex As Exception
                    MessageBox.Show("일반, 묶음 DB백업시 오류가 발생했습니다. 이유: " & ex.Message)

                End Try
            End If
        End If

        If e.Tool.Key = "uxRestoreBasicPxBundlePxButtonTool" Then
            Dim msgResult = OKChartCustomMsgBox.OKChartMsgBox("일반, 묶음 DB를 Restore 하시겠습니까? " & Chr(13) & Chr(10) & _
                                           "기존 자료는 새로운 자료로 덥어 씌어집니다.", _
                                           MsgBoxStyle.YesNo, _
                                           "", _
                                           OKChartCustomMsgBox.NoticeLevel.Warning)
            If msgResult = MsgBoxResult.Yes Then
                ' The folder dialog starts at the default backup folder. Cancelling keeps that
                ' default; a chosen path gets a trailing backslash so file names append correctly,
                ' e.g. "D:\Backup" becomes "D:\Backup\" and then "D:\Backup\BasicPx.bak".
                Dim basicPxBundlePxFolder As String = New FilePathSupportBase().RootedPath(":\OKChartNet\일반 및 묶음 DB백업\")
                Dim FBD As FolderBrowserDialog = New FolderBrowserDialog
                FBD.SelectedPath = basicPxBundlePxFolder
                If FBD.ShowDialog = DialogResult.OK Then
                    basicPxBundlePxFolder = FBD.SelectedPath
                    If Not basicPxBundlePxFolder.EndsWith("\") Then basicPxBundlePxFolder &= "\"
                End If
                ' Both backup files must be present; if either is missing nothing is restored and
                ' a notice is shown.
                If File.Exists(basicPxBundlePxFolder + "BasicPx.bak") AndAlso _
                    File.Exists(basicPxBundlePxFolder + "BundlePx.bak") Then
                    Try
                        Dim newMainForm As MELNOLIA.OKCHART.OKDBRestore.MainForm = New MELNOLIA.OKCHART.OKDBRestore.MainForm
                        Dim SQLSvr As Microsoft.SqlServer.Management.Smo.Server = Me.GetSQLServer

                        ' Each database's sessions are ended just before it is restored so the
                        ' restore can take it over. BasicPx goes first; if it throws, BundlePx is
                        ' not attempted.
                        SQLSvr.KillAllProcesses("BasicPx")
                        newMainForm.RestoreADatabase(SQLSvr, basicPxBundlePxFolder, "BasicPx")

                        SQLSvr.KillAllProcesses("BundlePx")
                        newMainForm.RestoreADatabase(SQLSvr, basicPxBundlePxFolder, "BundlePx")

                        OKChartCustomMsgBox.OKChartMsgBox("일반, 묶음 DB Restore가 완료 됐습니다.", _
                                                MsgBoxStyle.OkOnly, _
                                                "일반, 묶음 DB Restore", _
                                                OKChartCustomMsgBox.NoticeLevel.Warning)
                    Catch ex As Exception
                        MessageBox.Show("일반, 묶음 DB Resotre시 오류가 발생했습니다. 이유: " & ex.Message)
                    End Try
                Else
                    OKChartCustomMsgBox.OKChartMsgBox("일반, 묶음 백업 DB가 지정한 폴더에 없어 Restore 할 수 없습니다.",
                                                    MsgBoxStyle.OkOnly,
                                                    "일반, 묶음 DB Resotre",
                                                    OKChartCustomMsgBox.NoticeLevel.Warning)
                End If

            End If
        End If
    End Sub

#Region "DB등록 및 해제"

    ''' <summary>
    ''' Attaches every OKChartDatabaseNames entry the server does not already have, using its mdf
    ''' and ldf paths from DBNameSupport. After each attach it ticks the list item and turns auto
    ''' close and auto shrink off. A failure on one database is shown and the loop moves on to the
    ''' next.
    ''' </summary>
    Private Sub AttachAllDatabases(ByVal srv As Server)
        Dim okFilePathCls As FilePathSupportBase = New FilePathSupportBase
        Dim filecoll As StringCollection
        filecoll = New StringCollection

        For Each en As String In [Enum].GetNames(GetType(OKChartDatabaseNames))
            ' DoEvents lets the form repaint and handle input between databases during this long
            ' loop.
            Application.DoEvents()
            ' The collection is reused, so it is cleared each pass to keep index 0 as the mdf path
            ' and index 1 as the ldf path, the order AttachDatabase receives them in.
            filecoll.Clear()

            filecoll.Add(DBNameSupport.GetDBFilePathNameForMDF(en, Nothing))
            filecoll.Add(DBNameSupport.GetDBFilePathNameForLDF(en, Nothing))

            If Not srv.Databases.Contains(en) Then

                Try
                    ' Both files must exist; otherwise the user is told the database's file is not
                    ' in the default folder and no attach is tried.
                    If File.Exists(filecoll(0)) And System.IO.File.Exists(filecoll(1)) Then
                        srv.AttachDatabase(en, filecoll)

                        Dim idx As Integer = uxDatabaseListBox.Items.IndexOf(en)
                        uxDatabaseListBox.SetItemChecked(idx, True)

                        SetAutoClose(srv, en, False)
                    Else
                        MessageBox.Show(String.Format("등록할 '{0}'데이터베이스 파일이 기본 폴더에 없습니다.", en), _
                                    "데이터베이스 등록", _
                                    MessageBoxButtons.OK, _
                                    MessageBoxIcon.Information, _
                                    MessageBoxDefaultButton.Button1, _
                                    MessageBoxOptions.DefaultDesktopOnly)
                    End If
                Catch ex As Exception
                    ' When a second-level inner exception exists, its message (usually the
                    ' server's own error) is shown; otherwise the top exception's message is used.
                    MessageBox.Show("'" & _
                                    en & _
                                    "' 등록중 오류가 발생하였습니다. " & Chr(13) & Chr(13) & _
                                    "이유 : " & If(ex.InnerException IsNot Nothing AndAlso ex.InnerException.InnerException IsNot Nothing, ex.InnerException.InnerException.Message, ex.Message), _
                                    "데이터베이스 등록", _
                                    MessageBoxButtons.OK, _
                                    MessageBoxIcon.Information, _
                                    MessageBoxDefaultButton.Button1, _
                                    MessageBoxOptions.DefaultDesktopOnly)
                End Try

            End If
        Next

        filecoll = Nothing
        ' The wait cursor is cleared once all databases have been tried.
        Me.UseWaitCursor = False
    End Sub

    ''' <summary>
    ''' For the five names listed, runs "alter database &lt;name&gt; set auto_close off" and then
    ''' "... set auto_shrink off" against that database; for example "MastAdd" gives "alter database
    ''' MastAdd set auto_close off". Any other name does nothing. Exceptions propagate, which in
    ''' AttachAllDatabases lands in its per-database catch.
    ''' </summary>
    Private Sub SetAutoClose(ByVal srv As Server, ByVal dbName As String, ByVal autoClose As Boolean)

        Dim dbNames As String() = New String() {"MasterDB", _
                                                "MastAdd", _
                                                "TreatCurrent", _
                                                "RecData", _
                                                "UserInfo"}
        Try
            If dbNames.Contains(dbName) Then
                Dim strCmdTxt = "alter database {0} set auto_close off"
                strCmdTxt = String.Format(strCmdTxt, dbName)

                Dim strShinkTxt = "alter database {0} set auto_shrink off"
                strShinkTxt = String.Format(strShinkTxt, dbName)

                srv.Databases(dbName).ExecuteWithResults(strCmdTxt)
                srv.Databases(dbName).ExecuteWithResults(strShinkTxt)
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Detaches every OKChartDatabaseNames entry currently on the server. A database with active
    ''' connections is detached only if the user answers Yes, after its sessions are killed; No
    ''' skips just that database. Unused databases are detached without asking.
    ''' </summary>
    Private Sub DetachAllDatabases(ByVal srv As Server)
        For Each en As String In [Enum].GetNames(GetType(OKChartDatabaseNames))

            Application.DoEvents()

            If srv.Databases.Contains(en) Then


                If srv.GetActiveDBConnectionCount(en) > 0 Then
                    If MessageBox.Show("'" & en & "'는 사용중입니다. 계속 진행하시겠습니까?", _
                                                                "데이터베이스 해제", _
                                                                MessageBoxButtons.YesNo, _
                                                                MessageBoxIcon.Question, _
                                                                MessageBoxDefaultButton.Button1, _
                                                                MessageBoxOptions.DefaultDesktopOnly) = _
                                                        System.Windows.Forms.DialogResult.Yes Then
                        srv.KillAllProcesses(en)
                        Try
                            ' The two True arguments are SMO's update-statistics and
                            ' remove-full-text-index-file flags.
                            srv.DetachDatabase(en, True, True)
                            ' The list item is unticked only after the detach succeeds, so a
                            ' failed detach leaves it ticked.
                            uxDatabaseListBox.SetItemChecked(uxDatabaseListBox.Items.IndexOf(en), False)
                        Catch ex As Exception
                            MessageBox.Show("'" & _
                                            en & _
                                            "' 분리중 오류가 발생하였습니다." & vbCrLf & vbCrLf & _
                                            "이유: " & ex.Message, _
                                            "데이터베이스 해제", _
                                           MessageBoxButtons.OK, _
                                           MessageBoxIcon.Information, _
                                           MessageBoxDefaultButton.Button1, _
                                           MessageBoxOptions.DefaultDesktopOnly)
                        End Try

                    End If
                Else
                    Try
                        srv.DetachDatabase(en, True, True)
                        uxDatabaseListBox.SetItemChecked(uxDatabaseListBox.Items.IndexOf(en), False)
                    Catch ex As Exception
                        MessageBox.Show("'" & _
                                        en & _
                                        "'분리중 오류가 발생하였습니다." & vbCrLf & vbCrLf & _
                                        "이유: " & ex.Message, _
                                        "데이터베이스 해제", _
                                       MessageBoxButtons.OK, _
                                       MessageBoxIcon.Information, _
                                       MessageBoxDefaultButton.Button1, _
                                       MessageBoxOptions.DefaultDesktopOnly)
                    End Try
                End If

            End If
        Next


    End Sub

#End Region

#Region "DB리스트 및 주요경로 업데이트"

    ''' <summary>
    ''' Brings the check list box in line with the server: each enum name that exists and is not a
    ''' system object is ticked, every other one is unticked. When MasterDB is ticked, its primary
    ''' file folder is shown in the path text box. With no server it returns without changing
    ''' anything.
    ''' </summary>
    Private Sub RefreshDatabaseListBox()
        Try
            Dim SQLServer As Server = GetSQLServer()
            If SQLServer Is Nothing Then Exit Sub

            Dim masterDB As Boolean = False

            For Each en As String In [Enum].GetNames(GetType(OKChartDatabaseNames))
                Application.DoEvents()

                Dim idx As Integer = uxDatabaseListBox.Items.IndexOf(en)

                ' The IsSystemObject test stops a system database with a matching name from
                ' counting as one of the program's databases.
                If SQLServer.Databases.Contains(en) AndAlso Not SQLServer.Databases(en).IsSystemObject Then
                    uxDatabaseListBox.SetItemChecked(idx, True)

                    If en = "MasterDB" Then
                        masterDB = True
                    End If

                Else
                    uxDatabaseListBox.SetItemChecked(idx, False)

                End If

            Next

            If masterDB = True Then
                Dim masterDBs = SQLServer.Databases("MasterDB")

                uxPrimaryFilePathDBFolderTB.Text = masterDBs.PrimaryFilePath.ToString
            End If


        Catch ex As Exception
            MessageBox.Show("데이터베이스 목록을 구성할 수 없습니다." & vbCrLf & vbCrLf & _
                                       "이유 : " & ex.Message, _
                                       "데이터베이스 목록구성", _
                                      MessageBoxButtons.OK, _
                                      MessageBoxIcon.Information, _
                                      MessageBoxDefaultButton.Button1, _
                                      MessageBoxOptions.DefaultDesktopOnly)
        End Try
    End Sub

    ''' <summary>
    ''' MasterDB Path를 반환합니다.
    ''' </summary>
    Private Function getMasterDBPrimaryPath() As String
        ' Uses the same MasterDB test as RefreshDatabaseListBox without touching the list box. It
        ' returns an empty string when there is no server, when MasterDB is absent or a system
        ' object, or on any exception, so a caller cannot tell these cases apart.
        Try
            Dim SQLServer As Server = GetSQLServer()
            If SQLServer Is Nothing Then Return String.Empty

            Dim masterDB As Boolean = False

            For Each en As String In [Enum].GetNames(GetType(OKChartDatabaseNames))
                Application.DoEvents()

                If en = "MasterDB" AndAlso _
                    SQLServer.Databases.Contains(en) AndAlso _
                   Not SQLServer.Databases(en).IsSystemObject Then
                    masterDB = True
                End If
            Next

            If masterDB = True Then
                Return SQLServer.Databases("MasterDB").PrimaryFilePath.ToString
            Else
                Return String.Empty
            End If
        Catch ex As Exception
            Return String.Empty
        End Try
    End Function

#End Region

End Class
