Imports Microsoft.Win32
Imports System.ServiceProcess
Imports Microsoft.SqlServer.Management.Smo
Imports Microsoft.SqlServer.Management.Smo.Wmi
Imports System.Data.SqlClient
Imports Microsoft.SqlServer.Management.Common
Imports MELNOLIA.OKCHART.OKAdmin.Support
Imports System.Collections.ObjectModel
Imports System.Collections.Specialized
Imports System.IO
Imports MELNOLIA.FileCompression
Imports MELNOLIA.OKCHART.OKAdmin.OKSecure.REGSecure
Imports MELNOLIA.OKCHART.OKAdmin.OKSecure
Imports System.Windows.Forms
Imports MELNOLIA.OKCHART.OKAdmin.Utilities
Imports VB = Microsoft.VisualBasic
Imports MELNOLIA.OKCHART.OKAdmin.OKSecure.OKSecureSupport
Imports MELNOLIA.OKCHART.HtmlUpdate
Imports System.IO.File
Imports System.IO.Directory
Imports Infragistics.Win.UltraWinStatusBar
Imports Infragistics.Win.UltraWinExplorerBar
Imports Infragistics.Win
Imports OBROTRA.OKChart.Tool
Imports System.Security.AccessControl
Imports MELNOLIA.OKCHART.OKDBRestore
Imports MELNOLIA.OKCHART.OKAdmin.Support.OKChartDatabaseNames

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form


#Region "자동 업그레이드 및 패지 다운로드"

    ''' <summary>
    ''' Startup update of the fee-schedule (suga) databases InsuPx and Holiday. It returns 1 only
    ''' after a downloaded set has been attached. It returns 0 when nothing was needed or the user
    ''' declined, and -1 on any failure. The replacement drops both databases, copies the new
    ''' mdf/ldf files into the database folder and attaches them again.
    ''' </summary>
    Private Function UpgradeSugaAtStartUp() As Integer
        'mainServer에서 Server인스턴스 명으로 sqlserver 연결을 한다
        Dim CurSugaString As String = Nothing
        Dim UpdateSugaString As String = Nothing
        ' The connection is checked before the Try block, so the Finally block below can always
        ' use mainServer without a Nothing test.
        Dim mainServer As Server = GetSQLServer
        If mainServer Is Nothing Then
            System.Windows.Forms.MessageBox.Show("메인서버에 연결할 수 없습니다.", _
                                                       "수가버전 체크", _
                                                       MessageBoxButtons.OK, MessageBoxIcon.Information, _
                                                       MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
            Return -1
        End If
        Try
            'SQLServer가 연결되었으므로 첨부된 데이터베이스가 이상없이 붙어있는지 확인한다. Main OKAdmin, 만약 없으면 탈출
            Dim mainOKDBList As StringCollection = GetAttachedOKDBNames(mainServer)
            ' The update is skipped with 0 unless at least as many OK databases are attached as
            ' OKChartDatabaseNames has members. For example, with five enum members and four
            ' attached databases, the method returns 0 without ever checking versions.
            Dim enums As Array = System.Enum.GetValues(GetType(OKChartDatabaseNames))
            If mainOKDBList.Count < enums.Length Then
                Return 0
            End If

            ' The version check fills both strings by reference. On -1 they tell which side
            ' failed: both still Nothing is reported as the local InsuPx version being unreadable,
            ' and anything else as the server version being unreadable.
            Dim upgradeResult = CheckSugaVersionForUpgrade(mainServer, CurSugaString, UpdateSugaString)
            Select Case upgradeResult
                Case -1
                    If CurSugaString = Nothing And UpdateSugaString = Nothing Then
                        OKChartCustomMsgBox.OKChartMsgBox("'InsuPx'에서 수가버전을 가져올 수 없습니다.<br/><br/>다시 시도하고 오류가 지속되면 개발사로 문의하십시오.", MsgBoxStyle.Information, "수가버전 체크", OKChartCustomMsgBox.NoticeLevel.Normal)
                    Else
                        OKChartCustomMsgBox.OKChartMsgBox("서버에서 수가버전을 가져올 수 없습니다.<br/><br/>다시 시도하고 오류가 지속되면 개발사로 문의하십시오.", MsgBoxStyle.Information, "수가버전 체크", OKChartCustomMsgBox.NoticeLevel.Normal)
                    End If
                    Return -1
                Case 0
                    Return 0
                Case 1
                    ' The user is asked only when a newer version was found. Answering No skips
                    ' the download and returns 0, the same result as "already current".
                    Dim upResult = OKChartCustomMsgBox.OKChartMsgBox(String.Format(OKMsg수가업Const, UpdateSugaString), MsgBoxStyle.Critical + MsgBoxStyle.YesNo + MsgBoxStyle.Question, "데이터베이스 수가업데이트", OKChartCustomMsgBox.NoticeLevel.Normal)

                    If upResult = MsgBoxResult.Yes Then
                        ' Example: update version "3.1.5" gives "315_SugaFiles.zip" inside
                        ' OKChartUpdateFullFolder, because the dots are stripped before the name
                        ' is formatted.
                        Dim FPBase As FilePathSupportBase = New FilePathSupportBase
                        ''수가업 시작
                        Dim downLoadSugaZipName As String = (FPBase.OKChartUpdateFullFolder + String.Format("{0}_SugaFiles.zip", UpdateSugaString.Replace(".", "")))
                        uxUpdateSugaLB.Items.Add("수가파일 다운로드")
                        'Directory 체크및 생성
                        If Not System.IO.Directory.Exists(FPBase.OKChartUpdateFullFolder) Then
                            System.IO.Directory.CreateDirectory(FPBase.OKChartUpdateFullFolder)
                        End If

                        'File 체크및 존재하면 삭제
                        If System.IO.File.Exists(downLoadSugaZipName) Then
                            ' Any old zip of the same name is deleted first, so the existence
                            ' check after the download succeeds only for a file this download
                            ' wrote.
                            System.IO.File.Delete(downLoadSugaZipName)
                        End If

                        'File Download
                        HtmlUpdate.DownloadFile("sugaFiles.zip", downLoadSugaZipName)
                        If System.IO.File.Exists(downLoadSugaZipName) Then
                            Dim zip As New Zip
                            ' Removing the last four characters strips ".zip", so
                            ' "...\315_SugaFiles.zip" is extracted into the folder
                            ' "...\315_SugaFiles".
                            Dim unzipTempFolder As String = downLoadSugaZipName.Remove(downLoadSugaZipName.Length - 4).ToString.Trim

                            'File Unzip 폴더 체크및 존재하면 삭제
                            If System.IO.Directory.Exists(unzipTempFolder) Then
                                ' The extraction folder is emptied first, so the four-file check
                                ' below sees only files from this archive.
                                System.IO.Directory.Delete(unzipTempFolder, True)
                            End If

                            zip.ExtractZip(downLoadSugaZipName, unzipTempFolder, "*.*", "")

                            ' All four files must be present. A partial archive returns -1 before
                            ' either database is touched.
                            If System.IO.File.Exists(String.Format("{0}\InsuPx.mdf", unzipTempFolder)) AndAlso _
                                System.IO.File.Exists(String.Format("{0}\InsuPx.ldf", unzipTempFolder)) AndAlso _
                                System.IO.File.Exists(String.Format("{0}\Holiday.mdf", unzipTempFolder)) AndAlso _
                                System.IO.File.Exists(String.Format("{0}\Holiday.ldf", unzipTempFolder)) Then
                                'File Detach and Copy Logic Code Here
                                Try
                                    Dim mainOKInsuPx As String = "InsuPx"
                                    Dim mainOKHoliday As String = "Holiday"
                                    'Detach DB and Create DB Save to Hard
                                    If mainServer.Databases.Contains(mainOKInsuPx) Then
                                        ' KillDatabase drops the database after closing its open
                                        ' connections, which releases its files so the copies
                                        ' below can overwrite them.
                                        mainServer.KillDatabase(mainOKInsuPx)
                                    End If
                                    If mainServer.Databases.Contains(mainOKHoliday) Then
                                        mainServer.KillDatabase(mainOKHoliday)
                                    End If

                                    ' Files are copied only when both databases are confirmed
                                    ' absent. If either is still listed, the method returns -1 and
                                    ' no files are copied.
                                    If mainServer.Databases.Contains(mainOKInsuPx) = False And _
                                        mainServer.Databases.Contains(mainOKHoliday) = False Then
                                        'File Copy from unzipTempFolder to DBFullFilePathName
                                        System.IO.File.Copy(String.Format("{0}\InsuPx.mdf", unzipTempFolder), String.Format("{0}InsuPx.mdf", FPBase.DBFullFilePath), True)
                                        System.IO.File.Copy(String.Format("{0}\InsuPx.ldf", unzipTempFolder), String.Format("{0}InsuPx.ldf", FPBase.DBFullFilePath), True)
                                        System.IO.File.Copy(String.Format("{0}\Holiday.mdf", unzipTempFolder), String.Format("{0}Holiday.mdf", FPBase.DBFullFilePath), True)
                                        System.IO.File.Copy(String.Format("{0}\Holiday.ldf", unzipTempFolder), String.Format("{0}Holiday.ldf", FPBase.DBFullFilePath), True)

                                        ' One collection serves both attaches. It holds the InsuPx
                                        ' mdf then ldf paths, and is cleared before the Holiday
                                        ' paths are added so the InsuPx entries do not carry over.
                                        Dim stringColletions As StringCollection = New StringCollection
                                        If mainServer.Databases.Contains(mainOKInsuPx) = False Then

                                            ' The attach succeeds only if the paths DBNameSupport
                                            ' returns for the name point at the files just copied
                                            ' into DBFullFilePath.
                                            stringColletions.Add(DBNameSupport.GetDBFilePathNameForMDF(mainOKInsuPx, Nothing))
                                            stringColletions.Add(DBNameSupport.GetDBFilePathNameForLDF(mainOKInsuPx, Nothing))
                                            mainServer.AttachDatabase(mainOKInsuPx, stringColletions)
                                        End If
                                        If mainServer.Databases.Contains(mainOKHoliday) = False Then
                                            stringColletions.Clear()
                                            stringColletions.Add(DBNameSupport.GetDBFilePathNameForMDF(mainOKHoliday, Nothing))
                                            stringColletions.Add(DBNameSupport.GetDBFilePathNameForLDF(mainOKHoliday, Nothing))
                                            mainServer.AttachDatabase(mainOKHoliday, stringColletions)
                                        End If
                                        '폴더 삭제
                                        System.IO.Directory.Delete(unzipTempFolder, True)
                                        ' The extraction folder is removed only on this success
                                        ' path; the downloaded zip stays in the update folder.
                                        Return 1
                                    Else
                                        Return -1
                                    End If
                                Catch ex As Exception
                                    ' Errors from dropping, copying or attaching are shown with
                                    ' their message, and the method returns -1.
                                    MessageBox.Show("데이터베이스 수가파일 교체가 실패하였습니다. 이유: " + ex.Message, _
                                           "데이터베이스 수가업데이트", _
                                           MessageBoxButtons.OK, MessageBoxIcon.Information, _
                                           MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
                                    Return -1
                                End Try
                            Else
                                Return -1
                            End If
                        Else
                            Return -1
                        End If
                    Else
                        Return 0
                    End If
            End Select
        Catch ex As Exception
            ' Any other exception, including one from the download or the extraction, maps to -1
            ' with no message.
            Return -1
        Finally
            ' This runs on every exit from the Try block, including the 0 and 1 returns, and
            ' closes the SMO connection if it is still open.
            If mainServer.ConnectionContext.InUse Then
                mainServer.ConnectionContext.Disconnect()
            End If
            mainServer = Nothing
        End Try
    End Function
    ''' <summary>
    ''' Manual fee update button. It delegates to UpgradeSugaDB, which reports failures by throwing,
    ''' so any failure surfaces here as a message box.
    ''' </summary>
    Private Sub uxDatabaseSugaUpgrade_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxDatabaseSugaUpgrade.Click
        Dim mainServer As Server = GetSQLServer
        Try

            Me.UseWaitCursor = True
            Me.uxStatusBar.Panels("Info").Text = "수가업데이트"
            Me.uxStatusBar.Panels("Progress").ProgressBarInfo.Value = 0
            ' Exit Sub still runs the Finally block, so the cursor, the status bar and the
            ' database list are reset on this path too.
            If mainServer Is Nothing Then
                OKChartCustomMsgBox.OKChartMsgBox("메인서버에 연결할 수 없습니다.<br/>데이터베이스 엔진이 바르게 실행되고 있는지 확인하십시오.", MsgBoxStyle.Information, "수가업데이트", OKChartCustomMsgBox.NoticeLevel.Normal)
                Exit Sub
            End If

            ' The completion message appears only for 0, the success code of UpgradeSugaDB. A
            ' result of 1 means the user declined to reinstall the same version, and nothing is
            ' shown.
            If Me.UpgradeSugaDB(mainServer) = 0 Then
                OKChartCustomMsgBox.OKChartMsgBox(OKMsg수가업완료Const, MsgBoxStyle.Information, "수가업데이트", OKChartCustomMsgBox.NoticeLevel.Normal)
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, _
                       "데이터베이스 수가업데이트", _
                       MessageBoxButtons.OK, MessageBoxIcon.Information, _
                       MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
        Finally
            ' The IsNot Nothing test is needed here because mainServer is Nothing when the
            ' connection failed and the Sub exited early.
            If mainServer IsNot Nothing AndAlso mainServer.ConnectionContext.InUse Then
                mainServer.ConnectionContext.Disconnect()
            End If
            mainServer = Nothing
            Me.UseWaitCursor = False
            Me.uxStatusBar.Panels("Info").Text = "수가업데이트"
            Me.uxStatusBar.Panels("Progress").ProgressBarInfo.Value = 0

            'DatabaseFolderChanged
            RefreshDatabaseListBox()

            ' The version panel is updated after the database list, whatever the outcome of the
            ' update attempt.
            ShowVersionInfoToStatusBarVersionPanel()

        End Try
    End Sub

    ''' <summary>
    ''' Performs the same replacement steps as UpgradeSugaAtStartUp, but with a different contract.
    ''' It returns 0 after a successful replacement and 1 when the versions match and the user
    ''' declines to reinstall. Every failure is thrown as an exception, and progress lines are
    ''' written to uxUpdateSugaLB.
    ''' </summary>
    Private Function UpgradeSugaDB(ByVal srv As Server) As Integer
        ' The progress list is cleared so it shows only the steps of this run.
        Me.uxUpdateSugaLB.Items.Clear()
        Dim CurSugaString As String = Nothing
        Dim UpdateSugaString As String = Nothing
        Try
            'mainserver 수가버전체크 리턴이 1이면 수가업해야된다. 0이면 같은버전이다.
            Select Case CheckSugaVersionForUpgrade(srv, CurSugaString, UpdateSugaString)
                ' The cases are told apart exactly as at startup: both strings Nothing means the
                ' local InsuPx version could not be read, and otherwise the server version could
                ' not be read.
                Case -1
                    If CurSugaString = Nothing And UpdateSugaString = Nothing Then
                        Me.uxUpdateSugaLB.Items.Add("메인컴퓨터의 수가버전을 확인할 수 없습니다.")
                        Throw New FailedOperationException("'InsuPx'에서 수가버전을 확일할 수 없습니다." + vbCr + vbCr + "다시 시도하고 오류가 지속되면 개발사로 문의하십시오.")
                    Else
                        Me.uxUpdateSugaLB.Items.Add("최신수가 버전을 가져올 수 없습니다.")
                        Throw New FailedOperationException("'서버에서 수가 버전을 가져올 수 없습니다." + vbCr + vbCr + "다시 시도하고 오류가 지속되면 개발사로 문의하십시오.")
                    End If
                Case 0
                    ' For an equal version, the user is offered a reinstall, with the No button as
                    ' the default (DefaultButton2).
                    Dim uoMessage As Integer = OKChartCustomMsgBox.OKChartMsgBox(String.Format(OKMsg수가업같은버전있을때const, CurSugaString), MsgBoxStyle.Critical + MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2, "수가업데이트", OKChartCustomMsgBox.NoticeLevel.Normal)
                    If uoMessage = MsgBoxResult.Yes Then
                        ' Yes jumps to the upgrade label, so the download and replacement steps of
                        ' Case 1 run with the same UpdateSugaString.
                        GoTo upgrade
                    Else
                        Return 1
                    End If

                Case 1
upgrade:
                    Dim FPBase As FilePathSupportBase = New FilePathSupportBase

                    'New Version Sugafiles Download
                    Dim downLoadSugaZipName As String = (FPBase.OKChartUpdateFullFolder + String.Format("{0}_SugaFiles.zip", UpdateSugaString.Replace(".", "")))

                    Me.uxUpdateSugaLB.Items.Add("수가파일 다운로드")
                    'Directory 체크및 생성
                    If Not System.IO.Directory.Exists(FPBase.OKChartUpdateFullFolder) Then
                        System.IO.Directory.CreateDirectory(FPBase.OKChartUpdateFullFolder)
                    End If

                    'File 체크및 존재하면 삭제
                    If System.IO.File.Exists(downLoadSugaZipName) Then
                        System.IO.File.Delete(downLoadSugaZipName)
                    End If

                    'File Download
                    HtmlUpdate.DownloadFile("sugaFiles.zip", downLoadSugaZipName)

                    If System.IO.File.Exists(downLoadSugaZipName) Then
                        Me.uxUpdateSugaLB.Items.Add(String.Format("수가파일 압축해제", UpdateSugaString))
                        Dim zip As New Zip
                        ' Dropping the four-character ".zip" suffix gives the extraction folder,
                        ' which is deleted first so only this archive's files are checked.
                        Dim unzipTempFolder As String = downLoadSugaZipName.Remove(downLoadSugaZipName.Length - 4).ToString.Trim

                        'File Unzip 폴더 체크및 존재하면 삭제
                        If System.IO.Directory.Exists(unzipTempFolder) Then
                            System.IO.Directory.Delete(unzipTempFolder, True)
                        End If

                        zip.ExtractZip(downLoadSugaZipName, unzipTempFolder, "*.*", "")

                        If System.IO.File.Exists(String.Format("{0}\InsuPx.mdf", unzipTempFolder)) AndAlso _
                            System.IO.File.Exists(String.Format("{0}\InsuPx.ldf", unzipTempFolder)) AndAlso _
                            System.IO.File.Exists(String.Format("{0}\Holiday.mdf", unzipTempFolder)) AndAlso _
                            System.IO.File.Exists(String.Format("{0}\Holiday.ldf", unzipTempFolder)) Then
                            'File Detach and Copy Logic Code Here
                            Try
                                Dim mainOKInsuPx As String = "InsuPx"
                                Dim mainOKHoliday As String = "Holiday"

                                Me.uxUpdateSugaLB.Items.Add("메인컴 수가파일 정리")
                                'Detach DB and Create DB Save to Hard
                                If srv.Databases.Contains(mainOKInsuPx) Then
                                    ' KillDatabase drops each database after closing its
                                    ' connections, so the copies below can overwrite its files.
                                    srv.KillDatabase(mainOKInsuPx)
                                End If
                                If srv.Databases.Contains(mainOKHoliday) Then
                                    srv.KillDatabase(mainOKHoliday)
                                End If

                                If srv.Databases.Contains(mainOKInsuPx) = False And _
                                    srv.Databases.Contains(mainOKHoliday) = False Then

                                    Me.uxUpdateSugaLB.Items.Add("수가파일 복사")
                                    ' DoEvents and Refresh let the list box repaint before the
                                    ' long file copies, because all of this work runs on the UI
                                    ' thread.
                                    Application.DoEvents()
                                    Me.Refresh()
                                    'File Copy from unzipTempFolder to DBFullFilePathName
                                    System.IO.File.Copy(String.Format("{0}\InsuPx.mdf", unzipTempFolder), String.Format("{0}InsuPx.mdf", FPBase.DBFullFilePath), True)
                                    System.IO.File.Copy(String.Format("{0}\InsuPx.ldf", unzipTempFolder), String.Format("{0}InsuPx.ldf", FPBase.DBFullFilePath), True)
                                    System.IO.File.Copy(String.Format("{0}\Holiday.mdf", unzipTempFolder), String.Format("{0}Holiday.mdf", FPBase.DBFullFilePath), True)
                                    System.IO.File.Copy(String.Format("{0}\Holiday.ldf", unzipTempFolder), String.Format("{0}Holiday.ldf", FPBase.DBFullFilePath), True)

                                    Me.uxUpdateSugaLB.Items.Add("수가파일 등록")
                                    ' One collection is reused for both attaches. It is cleared
                                    ' before the Holiday paths are added so the InsuPx entries do
                                    ' not carry over.
                                    Dim stringColletions As New StringCollection
                                    If srv.Databases.Contains(mainOKInsuPx) = False Then
                                        Application.DoEvents()
                                        stringColletions.Add(DBNameSupport.GetDBFilePathNameForMDF(mainOKInsuPx, Nothing))
                                        stringColletions.Add(DBNameSupport.GetDBFilePathNameForLDF(mainOKInsuPx, Nothing))
                                        srv.AttachDatabase(mainOKInsuPx, stringColletions)
                                    End If
                                    If srv.Databases.Contains(mainOKHoliday) = False Then
                                        Application.DoEvents()
                                        stringColletions.Clear()
                                        stringColletions.Add(DBNameSupport.GetDBFilePathNameForMDF(mainOKHoliday, Nothing))
                                        stringColletions.Add(DBNameSupport.GetDBFilePathNameForLDF(mainOKHoliday, Nothing))
                                        srv.AttachDatabase(mainOKHoliday, stringColletions)
                                    End If

                                    '폴더 삭제
                                    System.IO.Directory.Delete(unzipTempFolder, True)
                                    Return 0
                                Else
                                    Throw New FailedOperationException("데이터베이스 수가파일 교체가 실패하였습니다.")
                                End If
                            Catch ex As Exception
                                ' The exception two levels down is reported when both
                                ' InnerException levels exist, and the caught exception otherwise.
                                ' For example, a wrapper around a wrapper around a SqlException
                                ' shows the SqlException's message.
                                Dim reason As Exception = ex
                                If ex.InnerException IsNot Nothing AndAlso ex.InnerException.InnerException IsNot Nothing Then
                                    reason = ex.InnerException.InnerException
                                End If
                                Throw New FailedOperationException("데이터베이스 수가파일 교체가 실패하였습니다. 이유: " + reason.Message)
                            End Try
                        Else
                            Throw New FailedOperationException("데이터베이스 수가파일 압축 해제가 실패하였습니다.")
                        End If
                    Else
                        Throw New FailedOperationException("데이터베이스 수가파일을 다운로드하지 못하였습니다.")
                    End If
            End Select
        Catch ex As Exception
            ' Rewrapping keeps only the message text. Callers receive a plain Exception rather
            ' than a FailedOperationException, and the original inner exceptions are not attached.
            Throw New Exception(ex.Message)
        End Try
    End Function

#Region "OK관리자"
    ''' <summary>
    ''' OK관리자 업그레이드 체크후 최신버전이면 0 ,아니면 1 ,체크실패하면 -1 리턴
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function CheckOKAdminApplicationVersionForUpgrade(ByRef curVersionString As String, ByRef updateVersionString As String) As Integer
        '현재관리자버전 가져오기
        curVersionString = GetApplicationVersion
        ' Compares the locally installed admin tool version with the version text published as
        ' OKNetAdminVersion.txt. Missing text on either side returns -1.
        Dim comApplicationVersion As System.Version
        If curVersionString Is Nothing OrElse curVersionString = String.Empty Then
            curVersionString = Nothing
            updateVersionString = Nothing
            Return -1
        Else
            ' New System.Version throws for text that is not in dotted numeric form. That
            ' exception propagates to the caller, where UpgradeOKAdminApplicationAtStartUp turns
            ' it into -1.
            comApplicationVersion = New System.Version(curVersionString)
        End If

        '서버관리자버전 가져오기
        updateVersionString = HtmlUpdate.GetVersion("OKNetAdminVersion.txt")
        Dim webComVersion As System.Version

        ' When only the server version is missing, curVersionString keeps its value. The caller
        ' therefore shows no message for this case and just returns -1.
        If updateVersionString Is Nothing OrElse updateVersionString = String.Empty Then
            updateVersionString = Nothing
            Return -1
        Else
            webComVersion = New System.Version(updateVersionString)
        End If

        '버전 비교
        If comApplicationVersion.CompareTo(webComVersion) < 0 Then
            ' Components are compared as numbers, not as text. For example, local 1.2.9 against
            ' server 1.2.10 gives CompareTo < 0, so the result is 1; an equal or newer local
            ' version gives 0.
            Return 1
        Else
            Return 0
        End If
    End Function

    ''' <summary>
    ''' Startup update of the admin tool itself. It returns -1 on failure and 0 when the tool is
    ''' current or the user declines. On a successful launch of the installer it never returns,
    ''' because the application ends.
    ''' </summary>
    Private Function UpgradeOKAdminApplicationAtStartUp() As Integer
        Dim curVersionString As String = Nothing
        Dim updateVersionString As String = Nothing

        Try
            Dim upgradeResult As Integer = CheckOKAdminApplicationVersionForUpgrade(curVersionString, updateVersionString)
            Select Case upgradeResult
                Case -1
                    ' A message is shown only when the local version could not be read. A missing
                    ' server version returns -1 silently.
                    If curVersionString = Nothing And updateVersionString = Nothing Then
                        OKChartCustomMsgBox.OKChartMsgBox(OKMsg관리툴버전체크실패Const, MsgBoxStyle.Critical, "OK관리툴 업그레이드", OKChartCustomMsgBox.NoticeLevel.Normal)
                    End If
                    Return -1
                Case 0
                    Return 0
                Case 1
                    Dim upResult As Integer = OKChartCustomMsgBox.OKChartMsgBox(String.Format(OKMsg관리툴업Const, updateVersionString), MsgBoxStyle.Critical + MsgBoxStyle.YesNo + MsgBoxStyle.Question, "OK관리툴 업데이트", OKChartCustomMsgBox.NoticeLevel.Normal)

                    ' On No, execution leaves the Select block with no Return, so the function
                    ' yields Integer's default of 0.
                    If upResult = MsgBoxResult.Yes Then
                        ' Example: update version "3.1.5" is saved as "315_OKAdminSetup.exe" in
                        ' the update folder. Any old copy is deleted first, so the existence check
                        ' after the download reflects this download only.
                        Dim FPBase As New FilePathSupportBase
                        '관리툴 업데이트 시작
                        Dim downLoadOKAdminSetupFile As String = String.Format("{0}{1}_OKAdminSetup.exe", FPBase.OKChartUpdateFullFolder, updateVersionString.Replace(".", ""))
                        'Directory 체크및 생성
                        If Not System.IO.Directory.Exists(FPBase.OKChartUpdateFullFolder) Then
                            System.IO.Directory.CreateDirectory(FPBase.OKChartUpdateFullFolder)
                        End If

                        'File 체크및 존재하면 삭제
                        If System.IO.File.Exists(downLoadOKAdminSetupFile) Then
                            System.IO.File.Delete(downLoadOKAdminSetupFile)
                        End If

                        'File Download
                        HtmlUpdate.DownloadFile("OKNetAdminSetup.exe", downLoadOKAdminSetupFile)

                        If System.IO.File.Exists(downLoadOKAdminSetupFile) Then
                            Try
                                ' The installer is started with fixed arguments. The form is then
                                ' disposed and End stops the application immediately, so nothing
                                ' after this runs on success.
                                System.Diagnostics.Process.Start(downLoadOKAdminSetupFile, "/w /v /qb")
                                Me.Dispose()
                                End
                            Catch ex As Exception
                                MessageBox.Show("OK관리툴 설치프로그램을 실행 할 수 없습니다.", _
                                       "OK관리툴 업데이트", _
                                       MessageBoxButtons.OK, MessageBoxIcon.Information, _
                                       MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
                                Return -1
                            End Try
                        Else
                            MessageBox.Show("OK관리툴 설치프로그램을 가져오지 못했습니다.", _
                                           "OK관리툴 업데이트", _
                                           MessageBoxButtons.OK, MessageBoxIcon.Information, _
                                           MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
                            Return -1
                        End If
                    End If
            End Select
        Catch ex As Exception
            ' This also catches exceptions from the version check, such as version text that
            ' System.Version cannot parse.
            MessageBox.Show(OKMsg관리툴버전체크실패1Const + ex.Message, _
                       "OK관리툴", _
                       MessageBoxButtons.OK, MessageBoxIcon.Information, _
                       MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
            Return -1

        End Try
    End Function
#End Region

    ''' <summary>
    ''' Runs the three startup updates in a fixed order: admin tool, fee databases, then database
    ''' structure. Each -1 result calls Activate to bring the form forward again. A final summary
    ''' message is chosen from whether the fee and the structure updates reported 1.
    ''' </summary>
    Private Sub DoAllCheckAndUpgrade()
        '프로그램 업데이트 체크
        Dim resOKAdminUpgrade As Integer = UpgradeOKAdminApplicationAtStartUp()
        ' UpgradeOKAdminApplicationAtStartUp returns only -1 or 0, because its success path ends
        ' the process, so only -1 needs handling here.
        Select Case resOKAdminUpgrade
            Case -1
                MyBase.Activate()
            Case 0
            Case 1
        End Select

        'DB구조 업데이트및 수가업데이트
        Dim resUpdateSuga As Boolean = False
        Dim resDBStructureUpdate As Boolean = False
        'DB수가 업데이트
        Select Case Me.UpgradeSugaAtStartUp()
            Case -1
                MyBase.Activate()
            Case 1
                resUpdateSuga = True
            Case 0
        End Select

        'DB구조 업데이트
        Select Case UpdateDBStructureAtStartUp()
            Case -1
                MyBase.Activate()
                MessageBox.Show(String.Format("DB구조 업데이트중 오류가 발생하였습니다."), _
                  "데이터베이스구조 업데이트", _
                  MessageBoxButtons.OK, MessageBoxIcon.Information, _
                  MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
            Case 1
                resDBStructureUpdate = True
            Case -3

            Case -2

        End Select

        ' For example, fee 1 and structure 1 show the combined message, while neither reporting 1
        ' shows no summary.
        If resUpdateSuga = True And resDBStructureUpdate = False Then
            MyBase.Activate()
            OKChartCustomMsgBox.OKChartMsgBox(OKMsg수가업완료Const, MsgBoxStyle.Information, "수가 업데이트", OKChartCustomMsgBox.NoticeLevel.Normal)
        ElseIf resUpdateSuga = False And resDBStructureUpdate = True Then
            MyBase.Activate()
            OKChartCustomMsgBox.OKChartMsgBox(OKMsg구조업완료Const, MsgBoxStyle.Information, "DB구조 업데이트", OKChartCustomMsgBox.NoticeLevel.Normal)
        ElseIf resUpdateSuga = True And resDBStructureUpdate = True Then
            MyBase.Activate()
            OKChartCustomMsgBox.OKChartMsgBox(OKMsg수가및구조업완료Const, MsgBoxStyle.Information, "DB구조 및 수가 업데이트", OKChartCustomMsgBox.NoticeLevel.Normal)
        End If
    End Sub
#End Region

#Region "데이터베이스 폴더열기및 수동백업주기및 선택"

    Private Sub uxOpenFolderButt_Click(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles uxOpenFolderButt.Click

        ' Opens Explorer on whatever path the text box currently holds.
        System.Diagnostics.Process.Start("explorer.exe", uxDBFolderTB.Text)
    End Sub

    ''' <summary>
    ''' The hourly interval is clamped to 1..24 before it is saved as text. For example, 30 is saved
    ''' as "24" and 0 as "1". Nothing is saved while the control is disabled, that is, while hourly
    ''' mode is not selected.
    ''' </summary>
    Private Sub uxHourlyNUD_Validated(sender As Object, e As EventArgs) Handles uxHourlyNUD.Validated
        If uxHourlyNUD.Enabled = False Then
            Exit Sub
        End If
        If uxHourlyNUD.Value > 24 Then
            uxHourlyNUD.Value = 24
        ElseIf uxHourlyNUD.Value < 1 Then
            uxHourlyNUD.Value = 1
        End If
        XMLSupport.ScheduleBackupHourlyFrequencyXML = uxHourlyNUD.Value.ToString
    End Sub

    Private Sub uxScheduleDailyRB_CheckedChanged(sender As Object, e As EventArgs) Handles uxScheduleDailyRB.CheckedChanged
        ' While the form is hidden, changes of the radio button alter neither the controls nor the
        ' stored backup frequency.
        If Me.Visible = False Then
            Exit Sub
        End If
        ' CheckedChanged fires for unchecking too, so only the newly selected button's handler
        ' applies its settings. Daily mode enables the single time picker and the second-time
        ' checkbox, and leaves uxScheduleBackupTimeSecondDTP as it was.
        If uxScheduleDailyRB.Checked Then
            uxScheduleBackupTimeDTP.Enabled = True
            uxScheduleBackupDaysNameOfTheWeekSelectionCLB.Enabled = False
            uxScheduleBackupWeeklyTimeDTP.Enabled = False
            uxApplyTimeToSelectedDaysCB.Enabled = False
            uxHourlyNUD.Enabled = False
            uxUse2ndBackupTimeCB.Enabled = True
            XMLSupport.ScheduleBackupFrequencyXML = "매일"
        End If
    End Sub

    Private Sub uxScheduleWeeklyRB_CheckedChanged(sender As Object, e As EventArgs) Handles uxScheduleWeeklyRB.CheckedChanged
        If Me.Visible = False Then
            Exit Sub
        End If
        ' Weekly mode enables the day list, the weekly time picker and the apply-to-days checkbox.
        ' It disables the second-time controls, unlike daily mode.
        If uxScheduleWeeklyRB.Checked Then
            uxScheduleBackupTimeDTP.Enabled = False
            uxScheduleBackupDaysNameOfTheWeekSelectionCLB.Enabled = True
            uxScheduleBackupWeeklyTimeDTP.Enabled = True
            uxApplyTimeToSelectedDaysCB.Enabled = True
            uxHourlyNUD.Enabled = False
            uxUse2ndBackupTimeCB.Enabled = False
            uxScheduleBackupTimeSecondDTP.Enabled = False
            XMLSupport.ScheduleBackupFrequencyXML = "매주"
        End If
    End Sub

    Private Sub uxScheduleHourlyRB_CheckedChanged(sender As Object, e As EventArgs) Handles uxScheduleHourlyRB.CheckedChanged
        If Me.Visible = False Then
            Exit Sub
        End If
        ' Hourly mode enables only the interval box. Its Validated handler saves edits only while
        ' it is enabled, so enabling it here lets later edits be stored.
        If uxScheduleHourlyRB.Checked Then
            uxScheduleBackupTimeDTP.Enabled = False
            uxScheduleBackupDaysNameOfTheWeekSelectionCLB.Enabled = False
            uxScheduleBackupWeeklyTimeDTP.Enabled = False
            uxApplyTimeToSelectedDaysCB.Enabled = False
            uxHourlyNUD.Enabled = True
            uxUse2ndBackupTimeCB.Enabled = False
            uxScheduleBackupTimeSecondDTP.Enabled = False
            XMLSupport.ScheduleBackupFrequencyXML = "매시간"
        End If
    End Sub

    Private Sub uxOpenPrimaryFilePathFolderButt_Click(sender As Object, e As EventArgs) Handles uxOpenPrimaryFilePathFolderButt.Click
        ' Opens Explorer on the primary data file folder shown in the text box.
        System.Diagnostics.Process.Start("explorer.exe", uxPrimaryFilePathDBFolderTB.Text)
    End Sub

#End Region

    ''' <summary>
    ''' Starts the named SQL Server service through WMI when it is stopped, and sets the Start and
    ''' Stop buttons to match the resulting state.
    ''' </summary>
    Private Sub StartSQLEngineService(ByVal serviceName As String)
        Try
            Dim SrvMcmp As New ManagedComputer
            Dim srv As Service = SrvMcmp.Services(serviceName)
            If srv.ServiceState = ServiceState.Stopped Then
                Dim sw As New Stopwatch
                Me.Cursor = Cursors.WaitCursor
                srv.Start()
                sw.Reset()
                sw.Start()
                ' The state is polled by comparing its name text to "Running", with a Refresh on
                ' each pass. This busy loop runs on the UI thread for up to 60 seconds.
                While String.Format("{0}", srv.ServiceState) <> "Running"

                    ' After 60 seconds the state is refreshed once more, so the button update
                    ' below sees the latest value.
                    If sw.Elapsed > System.TimeSpan.FromSeconds(60) Then
                        srv.Refresh()
                        Exit While
                    End If
                    srv.Refresh()
                End While

                Me.Cursor = System.Windows.Forms.Cursors.Default
                ' Running disables Start, with the play_off image, and enables Stop. Any other
                ' state after the wait does the reverse.
                If srv.ServiceState = ServiceState.Running Then
                    'Set StartButtonImage RunningImage
                    uxServiceStartUB.Appearance.Image = My.Resources.play_off
                    uxServiceStartUB.Enabled = False
                    uxServiceStopUB.Enabled = True
                Else
                    'Set StartButtonImage StoppedImage
                    uxServiceStartUB.Appearance.Image = My.Resources.play_on
                    uxServiceStartUB.Enabled = True
                    uxServiceStopUB.Enabled = False
                End If

            Else
                ' For a service that was not stopped, only the Running state updates the buttons;
                ' other states leave them unchanged.
                If srv.ServiceState = ServiceState.Running Then
                    'Set StartButtonImage RunningImage
                    uxServiceStartUB.Appearance.Image = My.Resources.play_off
                    uxServiceStartUB.Enabled = False
                    uxServiceStopUB.Enabled = True
                End If
            End If
        Catch ex As Exception
            ' On any exception the cursor is restored and the full exception text is shown.
            Me.Cursor = System.Windows.Forms.Cursors.Default
            MessageBox.Show("StartSQLEngineService Failed : " + ex.ToString, "StartSQLEngineService", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the current state of the named service from WMI.
    ''' </summary>
    Private Function GetSQLEngineServiceState(ByVal serviceName As String) As ServiceState
        Try
            Dim SrvMcmp As New ManagedComputer
            If SrvMcmp.Services.Contains(serviceName) Then
                Return SrvMcmp.Services(serviceName).ServiceState
            Else
                ' Returning Nothing from a function of enum type yields the enum's zero value. A
                ' missing service, a failed query, and whichever state has value zero therefore
                ' all give the same result.
                Return Nothing
            End If
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

End Class
