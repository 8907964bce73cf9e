' Backs up, restores and shrinks the SQL Server databases named by the OKChartDatabaseNames enum
' through SMO, and saves the backup options chosen on the form. A full backup runs in this order:
' GetAttachedOKDBNames decides whether to continue, a consistency check can abort, each database
' goes to its own .bak file in a dated working folder, IsThereMainDBBackupProblem checks the
' masterdb and mastadd files, then the folder is zipped into one archive and deleted. After that
' the success date is recorded, and the archive can be copied to a second folder. Backup and
' restore progress reach the "Info" and "Progress" status bar panels through the event handlers
' attached here, so those panels are reset once each run ends.
Imports System.IO
Imports MELNOLIA.FileCompression
Imports MELNOLIA.OKCHART.OKAdmin.Support
Imports MELNOLIA.OKCHART.OKAdmin.Utilities
Imports Infragistics.Win.Misc
Imports Infragistics.Win.UltraWinStatusBar
Imports OBROTRA.OKChart.Tool
Imports Microsoft.SqlServer.Management.Smo
Imports Microsoft.SqlServer.Management.Common

Partial Public Class MainForm
    Inherits Form

#Region "BackupDBRestoreDBPart"
    ''' <summary>
    ''' Runs the whole backup pipeline, and backupFileExtension becomes the extension of the final
    ''' archive. Any step can end the run early with a message. The outer Catch reports unexpected
    ''' exceptions, and the Finally always restores the cursor and clears both status bar panels, so
    ''' every early Return leaves the form in the same state.
    ''' </summary>
    Private Sub BackupDatabase(ByVal srv As Server, Optional ByVal backupFileExtension As String = "config")
        Try

            '데이터 베이스 검사 후 백업 ' 64비트 프로그램 실행시 데이터베이스 백업 후 Msbox 가 튀어나오던 현상..
            Dim OkDBs As Specialized.StringCollection = GetAttachedOKDBNames(srv)
            ' If no database is attached the backup stops. If any other count than 13 is attached,
            ' the user must confirm before a partial backup goes ahead.
            If OkDBs.Count = 0 Then
                MessageBox.Show("데이터베이스가 엔진에 등록되어 있지 않습니다. 데이터베이스를 등록하고 다시 시도하십시오.", "데이터베이스 백업", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, (MessageBoxOptions.DefaultDesktopOnly))
                Return
            ElseIf OkDBs.Count <> 13 Then
                If MessageBox.Show("모든 데이터베이스가 엔진에 등록되어 있지 않습니다. 그래도 백업하시겠습니까?", "데이터베이스 백업", MessageBoxButtons.YesNo, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, (MessageBoxOptions.DefaultDesktopOnly)) = DialogResult.No Then
                    Return
                End If
            End If


            ' Refresh repaints the status text before the blocking consistency check starts, or
            ' the user would never see it.
            uxStatusBar.Panels("Info").Text = "데이터베이스 검사중..."
            Me.Refresh()

            Dim U As New Utility
            Me.Cursor = Cursors.WaitCursor
            ' Every entry returned by the check counts as an error. The messages are joined one
            ' per line and the backup stops before any file is written.
            Dim checkDBResult As Specialized.StringCollection = U.DBCCCheckDBResult(srv, OkDBs)
            Me.Cursor = Cursors.Default

            If checkDBResult.Count > 0 Then
                Dim errMessage As String = String.Empty
                For Each errMsg As String In checkDBResult
                    errMessage += errMsg + ControlChars.CrLf
                Next

                MessageBox.Show("데이터베이스에 오류가 발생하여 백업을 중단합니다. (주)예제소프트로 연락주십시오." + ControlChars.CrLf + ControlChars.CrLf + errMessage, "백업오류", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, (MessageBoxOptions.DefaultDesktopOnly))
                uxStatusBar.Panels("Info").Text = ""
                Return
            End If

            '컴프레스를 사용하지 않을경우 Initialize = True일때 기존 백업파일을 덮어쓴다.
            Dim szDataFolder As String = String.Empty
            ' GetBackupFolderPath is joined to other text with no separator added, so it must end
            ' in a backslash. For a folder F and short date S, the working folder is F + S +
            ' "(관리툴)\" and the archive is F + S + "(관리툴).config". This gives one archive per day,
            ' and S follows the current culture's date format.
            Dim backupFolder As String = DBNameSupport.GetBackupFolderPath(Nothing)
            Dim backupDate As DateTime = DateTime.Now
            Dim backupSubFolderName As String = backupDate.ToShortDateString + "(관리툴)"
            Dim backupSubFolderFullPath As String = (backupFolder + backupSubFolderName + "\")
            Dim backupSingleFileFullPath As String = String.Empty
            Dim backupFileFullPath As String = backupFolder + backupSubFolderName + "." + backupFileExtension

            Dim result As DialogResult
            ' A second backup on the same day would reuse the same archive name, so the user must
            ' agree to overwrite it.
            If File.Exists(backupFileFullPath) Then
                result = MessageBox.Show("동일 날짜의 데이터베이스 백업파일이 이미 존재합니다. 기존 동일 날짜의 백업파일을 덮어쓰고 백업하시겠습니까?", "데이터베이스 백업", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, (MessageBoxOptions.DefaultDesktopOnly))
                If result = DialogResult.No Then
                    Return
                End If
            End If

            ' The working folder is always rebuilt empty. Old .bak files could otherwise end up in
            ' the archive or pass the masterdb/mastadd check.
            If Not Directory.Exists(backupSubFolderFullPath) Then
                Directory.CreateDirectory(backupSubFolderFullPath)
            Else
                Directory.Delete(backupSubFolderFullPath, True)
                Directory.CreateDirectory(backupSubFolderFullPath)
            End If

            ' One Backup object is reused for every database, so its progress handlers are
            ' attached once before the loop and removed once after it.
            Dim bkp As New Backup

            ' add event handler for progress reporting
            AddHandler bkp.PercentComplete, AddressOf OnBackupProgress
            AddHandler bkp.Complete, AddressOf OnBackupCompleted

            'DB명을 String으로 변환
            Dim dbMembers() As String = [Enum].GetNames(GetType(OKChartDatabaseNames))
            ' Every enum name is tried, not only the attached ones. A database that is missing or
            ' fails raises an error inside the inner Try, which is reported, and the loop moves on
            ' to the next name. DoEvents lets the status bar repaint between databases.
            For Each dbMember As String In dbMembers
                Application.DoEvents()

                uxStatusBar.Panels("Info").Text = String.Format("'{0}' 백업중...", dbMember)

                backupSingleFileFullPath = backupSubFolderFullPath + dbMember + ".bak"

                ' Initialize overwrites any backup sets already in the file, Checksum makes the
                ' server verify page checksums, and ContinueAfterError lets the backup go on past
                ' checksum errors instead of failing.
                bkp.Initialize = True
                bkp.Checksum = True
                bkp.ContinueAfterError = True
                bkp.Incremental = False

                bkp.LogTruncation = BackupTruncateLogType.Truncate
                ' specify Backup Action
                bkp.Action = BackupActionType.Database
                ' Specify Backup set description
                bkp.BackupSetDescription = String.Format("Fulll Backup Of {0}", dbMember)
                ' Specify Database Name To Back up
                bkp.Database = dbMember
                ' Specify Backup Progress Report notifications gap in percentage
                bkp.PercentCompleteNotification = 10
                ' 로그트런케이션 설정
                bkp.Incremental = False
                bkp.LogTruncation = BackupTruncateLogType.Truncate
                Dim dvcItem As New BackupDeviceItem(backupSingleFileFullPath, DeviceType.File)
                bkp.Devices.Add(dvcItem)
                Try
                    ' perform backup
                    bkp.SqlBackup(srv)
                Catch ex As Exception
                    MessageBox.Show("'" + dbMember + "' 데이터베이스 백업중 오류가 발생하였습니다." + ControlChars.CrLf + ControlChars.CrLf + "이유 : " + ex.ToString(), "데이터베이스 백업", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, (MessageBoxOptions.DefaultDesktopOnly))
                Finally
                    ' The device must be removed every time. If it stayed, the next database would
                    ' be split across both files instead of going only into its own .bak.
                    bkp.Devices.Remove(dvcItem)
                    dvcItem = Nothing
                End Try

            Next dbMember

            RemoveHandler bkp.PercentComplete, AddressOf OnBackupProgress
            RemoveHandler bkp.Complete, AddressOf OnBackupCompleted

            uxStatusBar.Panels("Progress").ProgressBarInfo.Value = 0

            ' A missing or zero-byte masterdb or mastadd file stops the run before zipping. The
            ' working folder is left on disk and no success date is recorded.
            If IsThereMainDBBackupProblem(backupSubFolderFullPath) = True Then
                MessageBox.Show("MasterDB 또는 MastAdd를 백업할 수 없습니다. " + ControlChars.CrLf + "데이터 확인 후 백업을 반드시 다시 시도 하십시오.", "데이터백업오류", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                Return
            End If

            '' Zip하기
            Dim z As New Zip
            ' Add Event handler for progress
            AddHandler z.OnZipProgress, AddressOf OnZipProgress
            AddHandler z.OnZipLabel, AddressOf OnZipLabelChanged
            ' finally zip the data
            If File.Exists(backupFileFullPath) Then
                File.Delete(backupFileFullPath)
            End If

            ' Packs everything in the working folder into the dated archive while the zip events
            ' update the status bar.
            z.AddFilesToZip(backupFileFullPath, backupSubFolderFullPath, "*.*", True, "")

            RemoveHandler z.OnZipProgress, AddressOf OnZipProgress
            RemoveHandler z.OnZipLabel, AddressOf OnZipLabelChanged

            ' The success date is recorded only after the archive has been built. If recording
            ' fails, the user is warned but the backup still carries on.
            If srv IsNot Nothing Then
                Try
                    DatabaseBackup.WriteSuccessfulBackupDate(srv)
                Catch ex As Exception
                    MessageBox.Show(String.Format("성공한 백업날짜를 기록할 수 없습니다. 이유: {0}", ex.Message), "성공날짜기록", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End Try
            Else
                MessageBox.Show("성공한 백업날짜를 기록할 수 없습니다. 데이터베이스 연결을 확인하십시오.", "성공날짜기록", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

            '백업후 사전백업 폴더 제거
            If z IsNot Nothing Then
                z = Nothing
            End If


            ' Only the archive is kept; the per-database .bak files are removed along with the
            ' working folder.
            If Directory.Exists(backupSubFolderFullPath) = True Then
                Directory.Delete(backupSubFolderFullPath, True)
            End If

            ' The second folder comes from the saved setting, and a trailing backslash is added if
            ' needed so the archive name can be joined to it. The archive keeps the same file name
            ' there.
            If uxUseBackupSecondFolderChkB.Checked Then

                Dim secondBackupFolder As String = XMLSupport.BackupSecondFolderNameXML
                If Not secondBackupFolder.EndsWith("\") Then
                    secondBackupFolder = secondBackupFolder + "\"
                End If

                Dim secondBackupFileFullPath As String = secondBackupFolder + backupSubFolderName + "." + backupFileExtension

                ' 파일이 존제하지 않으면 백업 폴더를 만들어 준다.
                If Not Directory.Exists(secondBackupFolder) Then
                    Directory.CreateDirectory(secondBackupFolder)
                End If

                ' File.Copy blocks the UI thread, so a System.Timers timer raises Elapsed every 10
                ' ms on a pool thread to update the copying label meanwhile. The Finally stops and
                ' disposes the timer even if the copy throws.
                Dim fileCopyingLabelTimer As New System.Timers.Timer
                AddHandler fileCopyingLabelTimer.Elapsed, AddressOf OnSecondBackupFileCopyingLabelEvent
                fileCopyingLabelTimer.Interval = 10
                fileCopyingLabelTimer.Enabled = True
                fileCopyingLabelTimer.Start()

                Try
                    ' 경로 같지 않을 경우에 동일 파일명의 경우 파일을 보내준다...
                    If File.Exists(backupFileFullPath) AndAlso Not String.Equals(backupFileFullPath, secondBackupFileFullPath, StringComparison.OrdinalIgnoreCase) Then
                        If File.Exists(backupFileFullPath) Then
                            File.Delete(secondBackupFileFullPath)
                        End If
                        File.Copy(backupFileFullPath, secondBackupFileFullPath, True)
                    End If
                Finally
                    fileCopyingLabelTimer.Stop()
                    RemoveHandler fileCopyingLabelTimer.Elapsed, AddressOf OnSecondBackupFileCopyingLabelEvent
                    fileCopyingLabelTimer.Dispose()
                End Try
            End If


            ' When shutdown is chosen, "-s -t 00" powers the computer off at once, so no
            ' completion message is shown.
            If uxTurnOffComputerAfterBackupChkB.Checked Then
                Process.Start("shutdown", "-s -t 00")
            Else
                MessageBox.Show("데이터베이스 백업이 완료되었습니다.", "데이터베이스 백업", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, (MessageBoxOptions.DefaultDesktopOnly))
            End If
        Catch ex As Exception

            MessageBox.Show("백업중 오류가 발생했스니다. 이유: " & ex.Message, "백업오류", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, (MessageBoxOptions.DefaultDesktopOnly))
        Finally
            Me.Cursor = Cursors.Default
            uxStatusBar.Panels("Info").Text = ""
            uxStatusBar.Panels("Progress").ProgressBarInfo.Value = 0
        End Try

    End Sub

    ''' <summary>
    ''' Backs up only BasicPx and BundlePx, to BasicPx.bak and BundlePx.bak in backupFolder, which
    ''' must end in a separator. Both databases must be attached, or nothing is written and an error
    ''' notice is shown. Each database gets its own Backup object, with handlers removed in its
    ''' Finally and progress reported at every 1 percent. A failure on BasicPx is reported on its
    ''' own, and BundlePx is still attempted.
    ''' </summary>
    Private Sub BackupBasicPxBundlePx(ByVal srv As Server, ByVal backupFolder As String)
        Dim OkDBs As Specialized.StringCollection = GetAttachedOKDBNames(srv)
        If OkDBs.Contains("BasicPx") AndAlso OkDBs.Contains("BundlePx") Then
            'DB명을 String으로 변환
            Dim backupFileFullPath_BasicPx As String = backupFolder + "BasicPx" + ".bak"
            Dim backupFileFullPath_BundlePx As String = backupFolder + "BundlePx" + ".bak"

            Dim bkp As New Backup
            Dim dvcItem As New BackupDeviceItem

            ' add event handler for progress reporting
            AddHandler bkp.PercentComplete, AddressOf OnBackupProgress
            AddHandler bkp.Complete, AddressOf OnBackupCompleted

            uxStatusBar.Panels("Info").Text = String.Format("'{0}' 백업중...", "BasicPx")

            bkp.Initialize = True
            bkp.Checksum = True
            bkp.ContinueAfterError = True
            bkp.Incremental = False
            bkp.LogTruncation = BackupTruncateLogType.Truncate
            bkp.Action = BackupActionType.Database
            bkp.BackupSetDescription = String.Format("Fulll Backup Of {0}", "BasicPx")
            bkp.Database = "BasicPx"
            bkp.PercentCompleteNotification = 1
            dvcItem = New BackupDeviceItem(backupFileFullPath_BasicPx, DeviceType.File)
            bkp.Devices.Add(dvcItem)
            Try
                ' perform backup
                bkp.SqlBackup(srv)
            Catch ex As Exception
                MessageBox.Show("'" + "BasicPx" + "' 데이터베이스 백업중 오류가 발생하였습니다." + ControlChars.CrLf + ControlChars.CrLf + "이유 : " + ex.ToString(), "데이터베이스 백업", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, (MessageBoxOptions.DefaultDesktopOnly))
            Finally
                bkp.Devices.Remove(dvcItem)
                dvcItem = Nothing
                RemoveHandler bkp.PercentComplete, AddressOf OnBackupProgress
                RemoveHandler bkp.Complete, AddressOf OnBackupCompleted
                bkp = Nothing
            End Try
            ' The progress bar is reset between the two databases so the BundlePx progress starts
            ' from zero.
            uxStatusBar.Panels("Progress").ProgressBarInfo.Value = 0

            ' do the BundlePx
            Dim bkp_BundlePx As New Backup
            Dim dvcItem_BundlePx As New BackupDeviceItem

            ' add event handler for progress reporting
            AddHandler bkp_BundlePx.PercentComplete, AddressOf OnBackupProgress
            AddHandler bkp_BundlePx.Complete, AddressOf OnBackupCompleted

            uxStatusBar.Panels("Info").Text = String.Format("'{0}' 백업중...", "BundlePx")

            bkp_BundlePx.Initialize = True
            bkp_BundlePx.Checksum = True
            bkp_BundlePx.ContinueAfterError = True
            bkp_BundlePx.Incremental = False
            bkp_BundlePx.LogTruncation = BackupTruncateLogType.Truncate
            bkp_BundlePx.Action = BackupActionType.Database
            bkp_BundlePx.BackupSetDescription = String.Format("Fulll Backup Of {0}", "BundlePx")
            bkp_BundlePx.Database = "BundlePx"
            bkp_BundlePx.PercentCompleteNotification = 1
            dvcItem_BundlePx = New BackupDeviceItem(backupFileFullPath_BundlePx, DeviceType.File)
            bkp_BundlePx.Devices.Add(dvcItem_BundlePx)
            Try
                ' perform backup
                bkp_BundlePx.SqlBackup(srv)
            Catch ex As Exception
                MessageBox.Show("'" + "BundlePx" + "' 데이터베이스 백업중 오류가 발생하였습니다." + ControlChars.CrLf + ControlChars.CrLf + "이유 : " + ex.ToString(), "데이터베이스 백업", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, (MessageBoxOptions.DefaultDesktopOnly))
            Finally
                bkp_BundlePx.Devices.Remove(dvcItem_BundlePx)
                dvcItem_BundlePx = Nothing
                RemoveHandler bkp_BundlePx.PercentComplete, AddressOf OnBackupProgress
                RemoveHandler bkp_BundlePx.Complete, AddressOf OnBackupCompleted
                bkp_BundlePx = Nothing
            End Try

            uxStatusBar.Panels("Progress").ProgressBarInfo.Value = 0

            OKChartCustomMsgBox.OKChartMsgBox($"'{backupFolder}' 폴더로 일반, 묶음 DB백업이 완료 됐습니다.", MsgBoxStyle.OkOnly, "백업완료", OKChartCustomMsgBox.NoticeLevel.Information)
        Else
            OKChartCustomMsgBox.OKChartMsgBox("백업 할 BasicPx 또는 BundlePx 데이터가 없어 백업을 할 수 없습니다." + vbCrLf + "데이터베이스 등록 후 다시 시도 하십시오.", MsgBoxStyle.OkOnly, "BasicPx, BundlePx 백업", OKChartCustomMsgBox.NoticeLevel.Servere)
        End If

    End Sub

    ''' <summary>
    ''' Restores BasicPx first, then BundlePx. RestoreADatabase throws on failure, so if BasicPx
    ''' fails, BundlePx is not attempted.
    ''' </summary>
    Private Sub RestoreBasicPxBundlePx(ByVal srv As Server, ByVal restoreFolder As String)
        RestoreADatabase(srv, restoreFolder, "BasicPx")
        RestoreADatabase(srv, restoreFolder, "BundlePx")
    End Sub

    ''' <summary>
    ''' Restores dbName from srcFolder\dbName.bak, and a missing file is skipped without any
    ''' message. ReplaceDatabase overwrites an existing database of that name. NoRecovery = False
    ''' brings it online after the restore, and progress is reported at every 5 percent.
    ''' </summary>
    Private Sub RestoreADatabase(ByVal srv As Server, ByVal srcFolder As String, ByVal dbName As String)
        Dim rst As New Restore

        Try
            Dim backupFileFullPath As String = srcFolder + "\" + dbName + ".bak"
            If File.Exists(backupFileFullPath) Then
                AddHandler rst.PercentComplete, AddressOf OnRestoreProgress   ' add event handler for progress reporting

                rst.NoRecovery = False
                rst.Action = RestoreActionType.Database
                rst.ReplaceDatabase = True
                rst.PercentCompleteNotification = 5
                Dim dvcItem As New BackupDeviceItem(backupFileFullPath, DeviceType.File)
                rst.Devices.Add(dvcItem)
                rst.Database = dbName
                rst.SqlRestore(srv)
            End If
        Catch ex As Exception
            ' Callers receive only the inner exception's message text, or the exception's own when there is none.
            Throw New Exception(If(ex.InnerException IsNot Nothing, ex.InnerException.Message, ex.Message))
        Finally
            ' The Finally runs even when the file was missing and no handler was attached. In that
            ' case RemoveHandler simply does nothing.
            RemoveHandler rst.PercentComplete, AddressOf OnRestoreProgress
            rst = Nothing
        End Try
    End Sub


#End Region

    ''' <summary>
    ''' Returns True unless both masterdb.bak and mastadd.bak, matched without regard to case, exist
    ''' in the folder and are not empty. For example, if only masterdb.bak exists the match count is
    ''' 1, so the result is True. If both exist but mastadd.bak has 0 bytes, the result is also
    ''' True. File names in one folder are unique, so the count can be at most 2.
    ''' </summary>
    Private Function IsThereMainDBBackupProblem(trgBackupFolderPath As String) As Boolean
        Dim allBakFiles As String() = Directory.GetFiles(trgBackupFolderPath, "*.bak")

        Dim result As Boolean = False

        Dim fileNameCount As Integer = allBakFiles.Where(Function(x) (Path.GetFileName(x).ToLower() = "masterdb.bak") Or (Path.GetFileName(x).ToLower() = "mastadd.bak")).Select(Function(x) x).Count()

        If (fileNameCount = 0) Or (fileNameCount = 1) Then
            Return True
        End If


        ' Once both files are known to exist, a zero-byte file is the only condition left that
        ' marks the backup as failed.
        For Each eachFile In allBakFiles
            Dim fileName As String = Path.GetFileName(eachFile).ToLower()

            If fileName = "masterdb.bak" OrElse
                fileName = "mastadd.bak" Then
                Dim byteSize As Long = My.Computer.FileSystem.GetFileInfo(eachFile).Length

                ' Byte 사이즈가 0일 경우 백업이 안돈 것으로 간주한다.
                If byteSize = 0 Then
                    Return True
                End If
            End If
        Next

        Return result
    End Function

    ''' <summary>
    ''' Keeps the enum names that srv reports as existing databases, in the enum's order. The result
    ''' is empty when none are attached. Both backup methods and ShrinkOKDatabase use it as their
    ''' gate.
    ''' </summary>
    Private Function GetAttachedOKDBNames(ByVal srv As Server) As Specialized.StringCollection
        Dim result As New Specialized.StringCollection

        Dim dbMembers() As String = [Enum].GetNames(GetType(OKChartDatabaseNames))
        For Each dbMember As String In dbMembers
            If srv.Databases().Contains(dbMember) Then
                result.Add(dbMember)
            End If
        Next

        Return result
    End Function

#Region "백업복원"

    ''' <summary>
    ''' The second-folder controls can only be edited while the option is on, and each change is
    ''' saved straight to the XML settings.
    ''' </summary>
    Private Sub uxUseBackupSecondFolderChkB_CheckedChanged(sender As Object, e As EventArgs) Handles uxUseBackupSecondFolderChkB.CheckedChanged
        If uxUseBackupSecondFolderChkB.Checked Then
            uxBackupSecondFolderTB.ReadOnly = False
            uxSelectBackupScondFolderBut.Enabled = True
            uxUse2ndBackupAsFileCopyChkB.Enabled = True
        Else
            uxBackupSecondFolderTB.ReadOnly = True
            uxSelectBackupScondFolderBut.Enabled = False
            uxUse2ndBackupAsFileCopyChkB.Enabled = False
        End If

        XMLSupport.UseBackupSecondFolderNameXML = uxUseBackupSecondFolderChkB.Checked
    End Sub

    ''' <summary>
    ''' The path is saved as typed when the text box passes validation. It is not checked to be a
    ''' valid folder until a backup uses it.
    ''' </summary>
    Private Sub uxBackupSecondFolderTB_Validated(sender As Object, e As EventArgs) Handles uxBackupSecondFolderTB.Validated
        XMLSupport.BackupSecondFolderNameXML = uxBackupSecondFolderTB.Text
    End Sub

    Private Sub uxUse2ndBackupAsFileCopyChkB_CheckedChanged(sender As Object, e As EventArgs) Handles uxUse2ndBackupAsFileCopyChkB.CheckedChanged
        XMLSupport.UseBackupSecondFolderAsCopyXML = uxUse2ndBackupAsFileCopyChkB.Checked
    End Sub

    ''' <summary>
    ''' Wait cursor is always turned off in Finally. Any shrink failure is shown with its message
    ''' rather than thrown further.
    ''' </summary>
    Private Sub uxCompressDataBaseButt_Click(sender As Object, e As EventArgs) Handles uxCompressDataBaseButt.Click
        Try
            Me.UseWaitCursor = True
            Dim tmpSRVName As Server = GetSQLServer
            ShrinkOKDatabaseTSQL(tmpSRVName)
            MessageBox.Show("데이터베이스 압축이 완료되었습니다.", "데이터베이스 압축", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, (MessageBoxOptions.DefaultDesktopOnly))

        Catch ex As Exception
            MessageBox.Show("데이터베이스를 압축 할 수 없습니다." + ControlChars.CrLf + ControlChars.CrLf + "이유 : " + ex.Message, "데이터베이스 압축", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, (MessageBoxOptions.DefaultDesktopOnly))
        Finally
            Me.UseWaitCursor = False
        End Try
    End Sub

    Private Sub uxShrinkLogFileSizeUB_Click(sender As Object, e As EventArgs) Handles uxShrinkLogFileSizeUB.Click
        Try
            Me.UseWaitCursor = True

            Dim tmpSRVName As Server = GetSQLServer

            ShrinkLogFileSizeTSQL(tmpSRVName)

            MessageBox.Show("Log 파일 사이즈 압축이 완료되었습니다.", "데이터베이스 압축", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, (MessageBoxOptions.DefaultDesktopOnly))

        Catch ex As Exception
            MessageBox.Show("Log 파일 사이즈를 압축 할 수 없습니다." + ControlChars.CrLf + ControlChars.CrLf + "이유 : " + ex.Message, "데이터베이스 압축", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, (MessageBoxOptions.DefaultDesktopOnly))
        Finally
            Me.UseWaitCursor = False
        End Try
    End Sub


    ''' <summary>
    ''' Shrinks each attached database so that 10 percent free space is left. The first failure is
    ''' thrown again as InvalidSmoOperationException carrying only the original message, so the
    ''' remaining databases are not shrunk. If nothing is attached, a notice is shown instead.
    ''' </summary>
    Private Sub ShrinkOKDatabase(ByVal srv As Server)
        If GetAttachedOKDBNames(srv).Count = 0 Then
            MessageBox.Show("압축할 데이터베이스가 등록되어 있지 않습니다.", "데이터베이스 압축", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, (MessageBoxOptions.DefaultDesktopOnly))
            Return
        End If

        'DB명을 String으로 변환
        Dim dbMembers() As String = [Enum].GetNames(GetType(OKChartDatabaseNames))
        For Each dbMember As String In dbMembers
            Application.DoEvents()
            If srv.Databases.Contains(dbMember) Then
                Try
                    srv.Databases(dbMember).Shrink(10, ShrinkMethod.Default)
                Catch ex As Exception
                    Throw New InvalidSmoOperationException(ex.Message)
                End Try
            End If
        Next dbMember
    End Sub

#End Region

End Class
