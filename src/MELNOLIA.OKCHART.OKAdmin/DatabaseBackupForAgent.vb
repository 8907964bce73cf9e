' Runs a scheduled full backup of every database named in OKChartDatabaseNames on the SQL Server
' given in the XML settings, and shows a taskbar popup on request. RunBackup and
' RunBackupWithoutDBCCCheckDB follow one path: GetSQLServer connects, GetAttachedOKDBNames
' confirms every database is attached, each database is written to a .bak file in a temporary
' folder, IsThereMainDBBackupProblem checks the masterdb and mastadd files, the folder is zipped,
' the success date is recorded, the temporary folder is removed and the archive is optionally
' copied to a second folder. The first method runs a DBCC check before backing up. The second
' instead skips the run when IsSameBackupExistWithinRange finds a recent tagged archive. The
' settings, name and credential helpers are created lazily and reused for the life of one
' instance.
Imports MELNOLIA.OKCHART.OKAdmin.Utilities
Imports MELNOLIA.OKCHART.OKAdmin.Support
Imports Microsoft.SqlServer.Management.Smo
Imports System.IO
Imports System.Collections.Specialized
Imports MELNOLIA.OKCHART.OKAdmin.OKSecure
Imports MELNOLIA.FileCompression

Public Class DatabaseBackupForAgent

#Region "Fields"

    ''' <summary>
    ''' Created on the first call to displayNotifierPopup and reused after that, so later popups
    ''' keep the same window and skin.
    ''' </summary>
    Private WithEvents _ocsNotifier As ScheduleBackupTaskBarNotifier

    ''' <summary>
    ''' The three helper fields stay Nothing until their properties below first create them.
    ''' </summary>
    Private _xmlSupport As XMLSupportBase = Nothing
    Private _dbNameSupport As DBNameSupportBase = Nothing
    Private _okSecure As OKSecureBase = Nothing

    ''' <summary>
    ''' Must match setBackupNotifier's parameters exactly in type and order, because Invoke passes
    ''' the argument array positionally through this delegate.
    ''' </summary>
    Private Delegate Sub _ocsNotifierCallBack(ByVal normalTitleColor As Color, ByVal hoverTitleColor As Color, ByVal normalContentColor As Color, _
            ByVal hoverContentColor As Color, ByVal closeButtClickEnabled As Boolean, ByVal titleClickEnabled As Boolean, ByVal textClickEnabled As Boolean, _
            ByVal drawTextFocustRect As Boolean, ByVal keepVisibleMouseOver As Boolean, ByVal reShowOnMouseOver As Boolean, ByVal textBoxTitle As String, ByVal contents As String, _
            ByVal nTimeToShow As Integer, ByVal nTimeToStay As Integer, ByVal nTimeToHide As Integer)
#End Region

#Region "Default Constructor"

    Public Sub New()
    End Sub

#End Region

#Region "Properties"
    Private ReadOnly Property XMLSupport() As XMLSupportBase
        Get
            If _xmlSupport Is Nothing Then
                _xmlSupport = New XMLSupportBase
            End If
            Return _xmlSupport
        End Get
    End Property

    Private ReadOnly Property DBNameSupport() As DBNameSupportBase
        Get
            If _dbNameSupport Is Nothing Then
                _dbNameSupport = New DBNameSupportBase
            End If
            Return _dbNameSupport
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

    ''' <summary>
    ''' Builds a Server from the configured name alone, with none of the login settings used by
    ''' GetSQLServer. Any construction error gives Nothing.
    ''' </summary>
    <Obsolete("Use GetSQLServer (this is better way when connection fails)")> _
    Private ReadOnly Property GetSQLServerUsingServerMethod() As Microsoft.SqlServer.Management.Smo.Server
        Get
            Dim Result As Microsoft.SqlServer.Management.Smo.Server
            Dim strServerName As String = Me.XMLSupport.ServerNameXML
            Try
                Result = New Microsoft.SqlServer.Management.Smo.Server(strServerName)
            Catch ex As Exception
                Result = Nothing
            End Try
            Return Result
        End Get
    End Property

    ''' <summary>
    ''' Opens a ServerConnection as a test, wraps it in an SMO Server, then disconnects again. SMO
    ''' reconnects when the Server is next used, and DisconnectIfPooled lets it close that
    ''' connection afterwards. Only ConnectionFailureException yields Nothing; any other error
    ''' reaches the caller.
    ''' </summary>
    Private ReadOnly Property GetSQLServer() As Microsoft.SqlServer.Management.Smo.Server
        Get
            Dim strServerName As String = Me.XMLSupport.ServerNameXML
            Dim bolLoginSecure As Boolean = Me.XMLSupport.UseLoginSecureXML
            Dim bolUseSaLogin As Boolean = Me.XMLSupport.UseSaLoginXML

            Dim Result As Microsoft.SqlServer.Management.Smo.Server = Nothing
            Dim srvrConnection As Microsoft.SqlServer.Management.Common.ServerConnection = Nothing
            Dim sqlServer As Microsoft.SqlServer.Management.Smo.Server

            Try
                srvrConnection = New Microsoft.SqlServer.Management.Common.ServerConnection(strServerName)
                srvrConnection.LoginSecure = bolLoginSecure
                ' With Windows authentication off, the login pair comes from OKSecure: L2/L2_ when
                ' UseSaLoginXML is set, otherwise L3/L3_.
                If Not srvrConnection.LoginSecure Then
                    If bolUseSaLogin Then
                        srvrConnection.Login = Me.OKSecure.L2
                        srvrConnection.Password = Me.OKSecure.L2_
                    Else
                        srvrConnection.Login = Me.OKSecure.L3
                        srvrConnection.Password = Me.OKSecure.L3_
                    End If
                End If
                srvrConnection.Connect()
                ' If Connect returns without an open connection, Result stays Nothing and the
                ' callers exit quietly.
                If srvrConnection.IsOpen = True Then
                    sqlServer = New Microsoft.SqlServer.Management.Smo.Server(srvrConnection)
                    sqlServer.ConnectionContext.AutoDisconnectMode = Microsoft.SqlServer.Management.Common.AutoDisconnectMode.DisconnectIfPooled
                    srvrConnection.Disconnect()
                    Result = sqlServer
                End If
            Catch ex As Microsoft.SqlServer.Management.Common.ConnectionFailureException
                Result = Nothing
            End Try
            Return Result
        End Get
    End Property
#End Region

#Region "메소드"
    ''' <summary>
    ''' Returns the OKChartDatabaseNames enum names that exist on the server, in enum order. A
    ''' database missing from the server is simply left out, so the callers compare the count
    ''' against the enum size.
    ''' </summary>
    Private Function GetAttachedOKDBNames(ByVal srv As Microsoft.SqlServer.Management.Smo.Server) As StringCollection
        Dim Result As New StringCollection
        Dim names() As String = System.Enum.GetNames(GetType(OKChartDatabaseNames))
        For Each dbn As String In names
            If srv.Databases.Contains(dbn) Then
                Result.Add(dbn)
            End If
        Next
        Return Result
    End Function

    ''' <summary>
    ''' The full scheduled backup with an integrity check first. Every failure inside, including
    ''' DBCC errors and per-database backup errors, is wrapped once more by the outer Catch. Callers
    ''' therefore get a single Exception whose message nests the inner reason.
    ''' </summary>
    Public Sub RunBackup(Optional ByVal hourly As Boolean = False)
        Try
            Dim strBackupFileExt As String = Me.XMLSupport.BackupFileExtensionXML.ToString
            Dim db As Microsoft.SqlServer.Management.Smo.Server = Me.GetSQLServer
            ' No connection means the method returns without an error or a log entry.
            If db Is Nothing Then
                Exit Sub
            End If

            Dim dbInstalledAttachedNames As StringCollection = Me.GetAttachedOKDBNames(db)
            ' If even one expected database is not attached, nothing is backed up and no error is
            ' raised.
            If dbInstalledAttachedNames.Count < [Enum].GetValues(GetType(OKChartDatabaseNames)).Length Then
                Exit Sub
            End If

            'checkdb 
            Dim dbCCErrr As StringCollection = New Utility().DBCCCheckDBResult(db, dbInstalledAttachedNames)
            ' Joins each DBCC error line with a newline and aborts before any file is touched, so
            ' a damaged database never produces an archive.
            If dbCCErrr.Count > 0 Then
                Dim errString As String = String.Empty
                Dim erD As StringEnumerator = dbCCErrr.GetEnumerator
                While erD.MoveNext
                    Dim temp As String = erD.Current
                    errString &= temp & vbNewLine
                End While
                Throw New Exception("데이터베이스에 오류가 발생하여 백업을 중단합니다. (주)가나소프트로 연락주십시오." & vbNewLine & vbNewLine & errString)
            End If


            Dim destfile As String = String.Empty

            'backup할 경로 만들기
            Dim backupPath As String = Me.DBNameSupport.GetBackupFolderPath(Nothing)
            Dim backupFullPath As String = ""
            Dim backupFileName As String = DateTime.Now.ToShortDateString() & "(예약백업)"
            ' Appends the short time with colons and spaces removed. For example "14:05" becomes
            ' "1405", and under a culture showing "2:05 PM" it becomes "205PM". Two runs in the
            ' same minute therefore share one name.
            backupFileName &= (FormatDateTime(CDate(Now.ToShortTimeString), DateFormat.ShortTime).Replace(":", "")).Replace(" ", "")
            ' Temporary folder for the raw .bak files, named like the archive. It is deleted after
            ' zipping.
            backupFullPath = backupPath & backupFileName & "\"
            Dim backupfile As String = String.Empty

            Dim compressedFilePath As String = backupPath & backupFileName & "." & strBackupFileExt
            If IO.File.Exists(compressedFilePath) Then IO.File.Delete(compressedFilePath)
            If Not IO.Directory.Exists(backupFullPath) Then
                IO.Directory.CreateDirectory(backupFullPath)
            Else
                ' A folder left over from a run in the same minute is emptied by deleting and
                ' recreating it. Otherwise stale .bak files would be zipped again and counted by
                ' IsThereMainDBBackupProblem.
                Directory.Delete(backupFullPath, True)
                IO.Directory.CreateDirectory(backupFullPath)
            End If

            ' One Backup object is reused for every database. Only its Database and device list
            ' change per iteration.
            Dim bk As New Backup
            ' Lets the window process pending messages between the long SMO backup calls, so the
            ' UI does not freeze.
            Application.DoEvents()
            For Each str As String In [Enum].GetNames(GetType(OKChartDatabaseNames))
                Application.DoEvents()
                backupfile = backupFullPath & str & ".bak"
                With bk
                    .Action = BackupActionType.Database
                    .BackupSetDescription = String.Format("Fulll Backup Of {0}", str)
                    .Database = str
                    .PercentCompleteNotification = 10
                    .Incremental = False
                    .LogTruncation = BackupTruncateLogType.TruncateOnly
                    Dim dbackupdev As BackupDeviceItem = New BackupDeviceItem(backupfile, DeviceType.File)
                    .Devices.Add(dbackupdev)
                    Try
                        .SqlBackup(db)
                    Catch ex1 As Exception
                        Throw New Exception("'" & str & "' 백업중 오류가 발생했습니다. 이유: " & ex1.Message.ToString())
                    Finally
                        ' Removing the device in Finally keeps exactly one file in Devices.
                        ' Without it, the next database would also be written to the previous
                        ' database's .bak file.
                        .Devices.Remove(dbackupdev)
                        dbackupdev = Nothing
                    End Try

                End With
            Next str

            '마스터db 백업문제 확인
            If Me.IsThereMainDBBackupProblem(backupFullPath) Then
                ' Raised before zipping, so no archive is produced and no success date is recorded
                ' when either main file is absent or empty.
                Throw New Exception("MasterDB 또는 MastAdd 를 백업할 수 없습니다. " & vbNewLine & _
                                    "데이터 확인 후 백업을 반드시 다시 시도 하십시오.")
            End If
            
            'zip compression
            Dim zipObj As New Zip
            If IO.File.Exists(compressedFilePath) Then IO.File.Delete(compressedFilePath)
            zipObj.AddFilesToZip(compressedFilePath, backupFullPath, "*.*", True, "")
            If Not db Is Nothing Then
                Try
                    ' The success date is written only after the archive exists. A failure here is
                    ' rethrown with its message alone.
                    Utilities.DatabaseBackup.WriteSuccessfulBackupDate(db)
                Catch ex As Exception
                    Throw New Exception(ex.Message)
                End Try
            Else
                Throw New Exception("성공한 백업날짜를 기록할 수 없습니다. 데이터베이스 연결을 확인하십시오.")
            End If


            If Not zipObj Is Nothing Then zipObj = Nothing


            '백업임시폴더 삭제
            If IO.Directory.Exists(backupFullPath) Then IO.Directory.Delete(backupFullPath, True)

            '***두번째백업
            If Me.XMLSupport.UseBackupSecondFolderNameXML Then
                'backupFolderOptionXML 양식 검사는 optionsForm에서 이미했다.
                Dim folderName As String = Me.XMLSupport.BackupSecondFolderNameXML
                ' Adds the trailing separator so the file name can be appended directly. A setting
                ' ending in "Copies" becomes "Copies\".
                If Not folderName.EndsWith("\") Then folderName &= "\"
                Dim anotherDestFile As String = folderName & backupFileName & "." & strBackupFileExt
                If Not IO.Directory.Exists(folderName) Then IO.Directory.CreateDirectory(folderName)
                ' Copying is skipped when the second path equals the first. Otherwise the delete
                ' on the next line would remove the only archive before it could be copied.
                ' The two paths are compared ignoring letter case, as Windows does.
                If IO.File.Exists(compressedFilePath) AndAlso _
                    Not String.Equals(compressedFilePath, anotherDestFile, StringComparison.OrdinalIgnoreCase) Then
                    If IO.File.Exists(anotherDestFile) Then IO.File.Delete(anotherDestFile)
                    IO.File.Copy(compressedFilePath, anotherDestFile, True)
                End If
                '***두번째백업
            End If

        Catch ex As Exception
            ' The message prefix says the scheduled backup failed, and the inner reason follows on
            ' the next line.
            Throw New Exception("예약백업중 오류가 발생했습니다. " & vbNewLine & "이유 : " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Same steps as RunBackup without the DBCC check. Before any folder or file is created, it
    ''' returns quietly if a tagged archive was accessed within a minute of now, which keeps a
    ''' second trigger in the same minute from repeating the work.
    ''' </summary>
    Public Sub RunBackupWithoutDBCCCheckDB(Optional ByVal hourly As Boolean = False)
        Try
            Dim strBackupFileExt As String = Me.XMLSupport.BackupFileExtensionXML.ToString
            Dim db As Microsoft.SqlServer.Management.Smo.Server = Me.GetSQLServer
            If db Is Nothing Then
                Exit Sub
            End If

            Dim dbInstalledAttachedNames As StringCollection = Me.GetAttachedOKDBNames(db)
            If dbInstalledAttachedNames.Count < [Enum].GetValues(GetType(OKChartDatabaseNames)).Length Then
                Exit Sub
            End If

            Dim destfile As String = String.Empty

            'backup할 경로 만들기
            Dim backupPath As String = Me.DBNameSupport.GetBackupFolderPath(Nothing)

            '같은 백업파일이 있는지 확인.
            If Me.IsSameBackupExistWithinRange(backupPath, CStr(DateTime.Now()), "(예약백업)") Then
                ' Now is passed as a string in the current culture and parsed back by CDate, which
                ' drops the fractional seconds before the comparison.
                Exit Sub
            End If
            Dim backupFullPath As String = ""
            Dim backupFileName As String = DateTime.Now.ToShortDateString() & "(예약백업)"
            backupFileName &= (FormatDateTime(CDate(Now.ToShortTimeString), DateFormat.ShortTime).Replace(":", "")).Replace(" ", "")
            backupFullPath = backupPath & backupFileName & "\"
            Dim backupfile As String = String.Empty

            Dim compressedFilePath As String = backupPath & backupFileName & "." & strBackupFileExt
            If IO.File.Exists(compressedFilePath) Then IO.File.Delete(compressedFilePath)
            If Not IO.Directory.Exists(backupFullPath) Then
                IO.Directory.CreateDirectory(backupFullPath)
            Else
                Directory.Delete(backupFullPath, True)
                IO.Directory.CreateDirectory(backupFullPath)
            End If

            Dim bk As New Backup
            Application.DoEvents()
            For Each str As String In [Enum].GetNames(GetType(OKChartDatabaseNames))
                Application.DoEvents()
                backupfile = backupFullPath & str & ".bak"
                With bk
                    .Action = BackupActionType.Database
                    .BackupSetDescription = String.Format("Fulll Backup Of {0}", str)
                    .Database = str
                    .PercentCompleteNotification = 10
                    .Incremental = False
                    .LogTruncation = BackupTruncateLogType.TruncateOnly
                    Dim dbackupdev As BackupDeviceItem = New BackupDeviceItem(backupfile, DeviceType.File)
                    .Devices.Add(dbackupdev)
                    Try
                        .SqlBackup(db)
                    Catch ex1 As Exception
                        Throw New Exception("'" & str & "' 백업중 오류가 발생했습니다. 이유: " & ex1.Message.ToString())
                    Finally
                        .Devices.Remove(dbackupdev)
                        dbackupdev = Nothing
                    End Try

                End With
            Next str

            '마스터db 백업문제 확인
            If Me.IsThereMainDBBackupProblem(backupFullPath) Then
                Throw New Exception("MasterDB 또는 MastAdd 를 백업할 수 없습니다. " & vbNewLine & _
                                    "데이터 확인 후 백업을 반드시 다시 시도 하십시오.")
            End If

            'zip compression
            Dim zipObj As New Zip
            If IO.File.Exists(compressedFilePath) Then IO.File.Delete(compressedFilePath)
            zipObj.AddFilesToZip(compressedFilePath, backupFullPath, "*.*", True, "")
            If Not db Is Nothing Then
                Try
                    Utilities.DatabaseBackup.WriteSuccessfulBackupDate(db)
                Catch ex As Exception
                    Throw New Exception(ex.Message)
                End Try
            Else
                Throw New Exception("성공한 백업날짜를 기록할 수 없습니다. 데이터베이스 연결을 확인하십시오.")
            End If


            If Not zipObj Is Nothing Then zipObj = Nothing


            '백업임시폴더 삭제
            If IO.Directory.Exists(backupFullPath) Then IO.Directory.Delete(backupFullPath, True)

            '***두번째백업
            If Me.XMLSupport.UseBackupSecondFolderNameXML Then
                'backupFolderOptionXML 양식 검사는 optionsForm에서 이미했다.
                Dim folderName As String = Me.XMLSupport.BackupSecondFolderNameXML
                If Not folderName.EndsWith("\") Then folderName &= "\"
                Dim anotherDestFile As String = folderName & backupFileName & "." & strBackupFileExt
                If Not IO.Directory.Exists(folderName) Then IO.Directory.CreateDirectory(folderName)
                If IO.File.Exists(compressedFilePath) AndAlso _
                    Not String.Equals(compressedFilePath, anotherDestFile, StringComparison.OrdinalIgnoreCase) Then
                    If IO.File.Exists(anotherDestFile) Then IO.File.Delete(anotherDestFile)
                    IO.File.Copy(compressedFilePath, anotherDestFile, True)
                End If
                '***두번째백업
            End If

        Catch ex As Exception
            Throw New Exception("예약백업중 오류가 발생했습니다. " & vbNewLine & "이유 : " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Scans only the top level of backupPath for names containing the tag after the first
    ''' character. It returns True as soon as one file's LastAccessTime lies within one minute
    ''' either side of backupDateTime. For example, a run at 14:05:30 and a file accessed at
    ''' 14:04:50 give 14:03:50 ≤ 14:05:30 ≤ 14:05:50, so the result is True.
    ''' </summary>
    Private Function IsSameBackupExistWithinRange(ByVal backupPath As String, ByVal backupDateTime As String, Optional ByVal backup구분문자열 As String = "(예약백업)") As Boolean
        Try
            Dim filntMatchExists As Boolean = False
            Dim fiRangeMatch As Boolean = True
            Dim di As New System.IO.DirectoryInfo(backupPath)
            For Each fi As System.IO.FileInfo In di.GetFiles
                '폴더패스내에서 지정된 문자열을 포함하는 파일을 찾는다.
                If fi.Name.IndexOf(backup구분문자열) > 0 Then
                    '백업시간 1분 전후.
                    If fi.LastAccessTime.AddMinutes(-1) <= CDate(backupDateTime) Then
                        If CDate(backupDateTime) <= fi.LastAccessTime.AddMinutes(1) Then
                            '같은 zip파일이 존재하고 해당파일의 마지막 접근날짜범위에 백업시간이 속해있으면 백업을 종료한다.
                            Return True
                        End If
                    End If
                    fiRangeMatch = True
                    filntMatchExists = True
                End If
            Next
            '같은 이름의 zip파일이 존재하지 않음.
            If Not filntMatchExists Then Return False
            '같은 이름의 zip파일이 존재 But 날짜 범위가 안맞음.
            If filntMatchExists AndAlso fiRangeMatch Then Return False
            Return True
        Catch ex As Exception
            ' Any error, such as a missing folder or an unparsable date string, gives False, so
            ' the caller goes on with the backup.
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Returns True when masterdb.bak or mastadd.bak is missing from the folder, or when either of
    ''' them is zero bytes. Names are compared in lower case, so "MasterDB.bak" also matches.
    ''' </summary>
    Private Function IsThereMainDBBackupProblem(ByVal trgBackupFolderPath As String) As Boolean
        Dim bakfiles() As String = System.IO.Directory.GetFiles(trgBackupFolderPath, "*.bak")
        Dim masterMastaddFileCount As Integer = (From d In bakfiles Where (System.IO.Path.GetFileName(d).ToLower = "masterdb.bak") Or (System.IO.Path.GetFileName(d).ToLower = "mastadd.bak") Select d).Count
        Dim masterMastaddHasProblem As Boolean = False
        ' A count of 0 or 1 means at least one of the two files was not written. With only
        ' masterdb.bak present, the count is 1 and the result is True.
        If masterMastaddFileCount = 0 Or masterMastaddFileCount = 1 Then
            '마스터스테드 파일이 존재하지 않는것.
            Return True
        End If
        ' Reached only when both files exist. Their sizes are checked here.
        For Each s As String In bakfiles
            Dim bakFileName As String = System.IO.Path.GetFileName(s).ToLower
            If bakFileName = "masterdb.bak" OrElse bakFileName = "mastadd.bak" Then
                If My.Computer.FileSystem.GetFileInfo(s).Length = 0 Then
                    '마스터스테드 파일크기 =0
                    Return True
                End If
            End If
        Next
        Return masterMastaddHasProblem
    End Function
#End Region


    ''' <summary>
    ''' Creates the notifier on first use, loads its skin and close-button bitmaps from resources
    ''' embedded alongside this type, uses magenta (255,0,255) as the transparent color, and shows
    ''' the message. Errors appear in a message box and are not thrown to the caller.
    ''' </summary>
    Public Sub displayNotifierPopup(ByVal name As String, ByVal titleMsg As String)
        Try
            If _ocsNotifier Is Nothing Then
                _ocsNotifier = New ScheduleBackupTaskBarNotifier
            End If
            _ocsNotifier.SetBackgroundBitmap(New Bitmap(Me.GetType, "SampleSkin.bmp"), Color.FromArgb(255, 0, 255))
            _ocsNotifier.SetCloseBitmap(New Bitmap(Me.GetType, "close.bmp"), Color.FromArgb(255, 0, 255), New Point(280, 57))
            ' Title and text areas are placed in pixels relative to the skin bitmap, so a
            ' different skin would need new rectangles.
            _ocsNotifier.TitleRectangle = New Rectangle(150, 57, 125, 28)
            _ocsNotifier.TextRectangle = New Rectangle(75, 92, 215, 55)
            ' Shows name as the popup body and titleMsg as its title, with timings 10, 1000 and 10
            ' passed through to the notifier unchanged.
            setBackupNotifier(Color.Black, Color.Black, Color.Yellow, Color.White, True, True, True, True, True, True, titleMsg, name, 10, 1000, 10)

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Applies colors and click behavior to the notifier and shows it, always on the notifier's own
    ''' UI thread.
    ''' </summary>
    Private Sub setBackupNotifier(ByVal normalTitleColor As Color, ByVal hoverTitleColor As Color, ByVal normalContentColor As Color, _
            ByVal hoverContentColor As Color, ByVal closeButtClickEnabled As Boolean, ByVal titleClickEnabled As Boolean, ByVal textClickEnabled As Boolean, _
            ByVal drawTextFocustRect As Boolean, ByVal keepVisibleMouseOver As Boolean, ByVal reShowOnMouseOver As Boolean, ByVal textBoxTitle As String, ByVal contents As String, _
            ByVal nTimeToShow As Integer, ByVal nTimeToStay As Integer, ByVal nTimeToHide As Integer)
        ' When called from another thread, the call is marshalled through the delegate. The
        ' re-entered call then finds InvokeRequired False and takes the Else branch.
        If Me._ocsNotifier.InvokeRequired Then
            Dim d As New _ocsNotifierCallBack(AddressOf setBackupNotifier)
            Me._ocsNotifier.Invoke(d, New Object() {normalTitleColor, hoverTitleColor, normalContentColor, _
                                     hoverContentColor, closeButtClickEnabled, titleClickEnabled, textClickEnabled, _
                                     drawTextFocustRect, keepVisibleMouseOver, reShowOnMouseOver, textBoxTitle, contents, _
                                     nTimeToShow, nTimeToStay, nTimeToHide})
        Else
            With Me._ocsNotifier
                .NormalTitleColor = normalTitleColor
                .HoverTitleColor = hoverTitleColor
                .NormalContentColor = normalContentColor
                .HoverContentColor = hoverContentColor
                .CloseButtonClickEnabled = closeButtClickEnabled
                .TitleClickEnabled = titleClickEnabled
                .TextClickEnabled = textClickEnabled
                .DrawTextFocusRect = drawTextFocustRect
                .KeepVisibleOnMouseOver = keepVisibleMouseOver
                .ReShowOnMouseOver = reShowOnMouseOver
            End With

            Me._ocsNotifier.Show(textBoxTitle, contents, Integer.Parse(CStr(nTimeToShow)), Integer.Parse(CStr(nTimeToStay)), Integer.Parse(CStr(nTimeToHide)))
        End If
    End Sub

End Class
