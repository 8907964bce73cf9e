' A Windows Forms tool that lists backups in a chosen folder and restores a fixed set of SQL
' Server databases from the selected entry. Entries are either compressed backup files, which are
' first extracted into a RestoreTmp subfolder, or plain folders used as they are. In both cases
' RestoreAllDatabase walks every name in OKChartDatabaseNames and restores each from a matching
' .bak file through SMO. Settings such as folder, file extension, server name and login mode come
' from a lazily created XMLSupportBase. Progress from both extraction and restore is shown through
' the same progress bar and label.
Imports System.IO

Imports Microsoft.SqlServer.Management.Common
Imports Microsoft.SqlServer.Management.Smo

Imports MELNOLIA.OKCHART.OKAdmin.Support
Imports MELNOLIA.OKCHART.OKAdmin.OKSecure
Imports MELNOLIA.FileCompression
Imports Infragistics.Win.UltraWinProgressBar


Public Class MainForm

	Private _xmlSupport As XMLSupportBase = Nothing
	''' <summary>
	''' Read once in InitializeUI; it filters the listing and also decides whether a selected file
	''' is extracted before restoring.
	''' </summary>
	Private _backupFileExtension As String = String.Empty
	Private _oKSecure As OKSecureBase = Nothing

	''' <summary>
	''' Sets up the two-column list and hides progress controls until a restore starts; it runs from
	''' the constructor, so the extension is ready before FormMain_Load lists files.
	''' </summary>
	Private Sub InitializeUI()
		Me.uxBackupFileLV.View = System.Windows.Forms.View.Details
		Me.uxBackupFileLV.CheckBoxes = False
		Me.uxBackupFileLV.GridLines = True
		Me.uxBackupFileLV.FullRowSelect = True
		Me.uxBackupFileLV.MultiSelect = False
		Me.uxBackupFileLV.HideSelection = False
		Me.uxBackupFileLV.HeaderStyle = ColumnHeaderStyle.Nonclickable

		Me.uxBackupFileLV.Columns.Add("이름", 290, HorizontalAlignment.Left)
		Me.uxBackupFileLV.Columns.Add("종류", 50, HorizontalAlignment.Left)

		Me.uxProgressBar.Visible = False
		Me.uxProgressLabel.Visible = False

		_backupFileExtension = Me.XMLSupport.BackupFileExtensionXML.ToString()

	End Sub

	''' <summary>
	''' Created on first access and then reused, so every settings read in the form goes through one
	''' instance.
	''' </summary>
	Private ReadOnly Property XMLSupport() As XMLSupportBase
		Get
			If _xmlSupport Is Nothing Then
				_xmlSupport = New XMLSupportBase()
			End If
			Return _xmlSupport
		End Get
	End Property

	Private ReadOnly Property OKSecure() As OKSecureBase
		Get
			If _oKSecure Is Nothing Then
				_oKSecure = New OKSecureBase()
			End If

			Return _oKSecure
		End Get
	End Property

	''' <summary>
	''' Closing this form ends the whole application, not just the window.
	''' </summary>
	Private Sub FormMain_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		Application.Exit()
	End Sub

	Public Sub New()
		' 이 호출은 디자이너에 필요합니다.
		InitializeComponent()

		' InitializeComponent() 호출 뒤에 초기화 코드를 추가하십시오.
		InitializeUI()
	End Sub


	Private Sub FormMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
		Me.uxBackupFolderTB.Text = Me.XMLSupport.BackupFolderNameXML()
		ShowBackupFileLists()
	End Sub

	Private Sub uxChooseBackupFolderButt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxChooseBackupFolderButt.Click
		Me.uxFolderBrowserDialog.ShowNewFolderButton = False
		Me.uxFolderBrowserDialog.Description = "OK관리툴 백업폴더 선택"
		If Directory.Exists(Me.uxBackupFolderTB.Text.Trim().ToString()) = True Then
			Me.uxFolderBrowserDialog.SelectedPath = Me.uxBackupFolderTB.Text.Trim().ToString()
		Else
			Me.uxFolderBrowserDialog.RootFolder = System.Environment.SpecialFolder.MyComputer
		End If

		If Me.uxFolderBrowserDialog.ShowDialog() = DialogResult.OK Then
			Me.uxBackupFolderTB.Text = Me.uxFolderBrowserDialog.SelectedPath.ToString()
			ShowBackupFileLists()
		End If
	End Sub

	''' <summary>
	''' Rebuilds the list from the folder in the text box, offering to create the folder when it is
	''' missing; declining leaves the list empty.
	''' </summary>
	Private Sub ShowBackupFileLists()
		Dim backupFileLVItem As ListViewItem

		Me.uxBackupFileLV.Items.Clear()

		If Directory.Exists(Me.uxBackupFolderTB.Text.Trim()) = False Then
			' The default button is No, so pressing Enter does not create a folder.
			If MessageBox.Show(String.Format("'{0}' 폴더가 없습니다. 폴더를 만드시겠습니까?", Me.uxBackupFolderTB.Text.Trim()), "백업폴더", MessageBoxButtons.YesNo, MessageBoxIcon.Information, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
				Directory.CreateDirectory(Me.uxBackupFolderTB.Text.Trim())
			Else
				Exit Sub
			End If
		End If

		Dim dir As New DirectoryInfo(Me.uxBackupFolderTB.Text.Trim())
		' With extension zip the pattern is "*.zip", and only the top level is searched, so
		' backups inside subfolders are not listed.
		Dim files() As FileInfo = dir.GetFiles("*." & _backupFileExtension, SearchOption.TopDirectoryOnly)
		Dim dirs() As DirectoryInfo = dir.GetDirectories()

		For Each backupFile As FileInfo In files
			backupFileLVItem = Me.uxBackupFileLV.Items.Add(backupFile.Name)
			backupFileLVItem.SubItems.Add(backupFile.Extension)
		Next

		' Folders are added after all files and coloured, so the two kinds of entry are easy to
		' tell apart.
		For Each subDirectory As DirectoryInfo In dirs
			backupFileLVItem = Me.uxBackupFileLV.Items.Add(subDirectory.Name)
			backupFileLVItem.SubItems.Add("폴더")
			backupFileLVItem.ForeColor = Color.DarkBlue
			backupFileLVItem.BackColor = Color.Beige
		Next
	End Sub

	''' <summary>
	''' Restores from the selected list entry after confirmation, choosing the extraction path or
	''' the folder path by what IsThisFile reports.
	''' </summary>
	Private Sub uxRestoreBT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxRestoreBT.Click
		If MessageBox.Show(Me, "선택한 백업파일로 Restore 하시겠습니까?" & vbCrLf & vbCrLf & "(Data_Main의 데이터는 현재 데이터로 교체됩니다.)", "DB Restore", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then
			Exit Sub
		End If

		' The confirmation is asked first, so with nothing selected the user still sees it before
		' the method quietly returns.
		If Me.uxBackupFileLV.SelectedItems.Count = 0 Then
			Exit Sub
		End If

		Dim srcFileName As String = Me.uxBackupFileLV.SelectedItems(0).Text
		Dim srcFilePath As String = Me.uxBackupFolderTB.Text.Trim() & "\" & srcFileName
		' Fixed extraction target beside the backups, for example D:\Backup\RestoreTmp when the
		' folder is D:\Backup.
		Dim tmpFilePath As String = Me.uxBackupFolderTB.Text.Trim() & "\" & "RestoreTmp"
		Dim backupFolderName As String = Me.XMLSupport.DatabaseFolderNameXML()


		Me.uxProgressBar.Visible = True
		Me.uxProgressLabel.Visible = True

		' Only a selected file whose name ends in the backup extension is restored here; folders
		' go to the Else branch.
		If IsThisFile(Me.uxBackupFolderTB.Text.Trim(), srcFileName) = True Then
			If srcFileName.ToLower().EndsWith("." & _backupFileExtension) = True Then		' 압축백업파일 Restore
				Dim zp As New Zip
				Me.uxProgressBar.Visible = True
				Me.uxProgressLabel.Visible = True
				Me.uxProgressLabel.Text = "압축해제중..."
				Me.uxProgressLabel.Refresh()

				tmpFilePath = Me.uxBackupFolderTB.Text.Trim() & "\" & "RestoreTmp"
				Try
					AddHandler zp.OnZipProgress, AddressOf OnUnZipProgress
					Me.UseWaitCursor = True
					' Extraction failure shows a message, resets the progress controls and returns
					' before any database is touched.
					zp.ExtractZip(srcFilePath, tmpFilePath, "*.*", "")
					Me.UseWaitCursor = False
				Catch ex As Exception
					Me.UseWaitCursor = False
					MessageBox.Show("압축해제를 실패했습니다. 이유: " & ex.Message, "압축해제", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
					Me.uxProgressLabel.Text = ""
					Me.uxProgressBar.Value = 0
					Me.uxProgressBar.Visible = False
					Me.uxProgressLabel.Visible = False
					Exit Sub
				Finally
					RemoveHandler zp.OnZipProgress, AddressOf OnUnZipProgress
				End Try
				Try
					Me.UseWaitCursor = True
					RestoreAllDatabase(tmpFilePath)
					' Reached only when every database restore succeeded, so after a failure the
					' extracted files stay in RestoreTmp.
					If Directory.Exists(tmpFilePath) = True Then
						Directory.Delete(tmpFilePath, True)
					End If
					MessageBox.Show(Me, "DB Restore가 완료됐습니다.", "DB Restore", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
				Catch ex As ConnectionFailureException
					Me.UseWaitCursor = False
					MessageBox.Show(Me, "엔진이 실행되고 있는지 서버이름이 맞는지 확인 후 다시 시도하십시오." & vbCr & "이유: " & ex.Message, "DB Restore", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
				Catch ex As Exception
					Me.UseWaitCursor = False
					MessageBox.Show(Me, "DB Restore중 오류가 발생했습니다. 이유: " & ex.Message, "DB Restore", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
				Finally
					Me.UseWaitCursor = False
				End Try
				zp = Nothing
			End If
		Else	' 폴더백업 Restore
			' For folder backups the selected folder itself is the source, for example
			' D:\Backup\Nightly holding the .bak files.
			Try
				Me.UseWaitCursor = True
				RestoreAllDatabase(srcFilePath)
				MessageBox.Show(Me, "DB Restore가 완료됐습니다.", "DB Restore", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
			Catch ex As ConnectionFailureException
				Me.UseWaitCursor = False
				MessageBox.Show(Me, "엔진이 실행되고 있는지 서버이름이 맞는지 확인 후 다시 시도하십시오." & vbCr & "이유: " & ex.Message, "DB Restore", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
			Catch ex As Exception
				Me.UseWaitCursor = False
				MessageBox.Show(Me, "DB Restore중 오류가 발생했습니다. 이유: " & ex.Message, "DB Restore", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
			Finally
				Me.UseWaitCursor = False
			End Try
		End If

		' Progress controls are reset on every path that reaches the end, success or failure.
		Me.uxProgressLabel.Text = ""
		Me.uxProgressBar.Value = 0
		Me.uxProgressBar.Visible = False
		Me.uxProgressLabel.Visible = False
	End Sub

	''' <summary>
	''' Connects once and restores each database named by OKChartDatabaseNames in enum order,
	''' disconnecting in Finally even when a restore throws.
	''' </summary>
	Private Sub RestoreAllDatabase(ByVal sourceFolderPath As String)
		Dim sqlServer As Server = Nothing
		Try
			sqlServer = GetSQLServer()
		Catch ex As ConnectionFailureException
			Throw New ConnectionFailureException(ex.Message)
		Catch ex As Exception
			Throw New Exception(ex.Message)
		End Try

		Dim databaseNames As String() = [Enum].GetNames(GetType(OKChartDatabaseNames))
		Try
			For Each databaseName As String In databaseNames
				Try
					Me.uxProgressLabel.Text = databaseName & " Restoring..."
					Application.DoEvents()
					Me.uxProgressLabel.Refresh()
					Me.uxProgressBar.Value = 0

					' A database with open connections is restored only if the user agrees to end
					' those sessions; answering No skips it and moves to the next name.
					If sqlServer.GetActiveDBConnectionCount(databaseName) > 0 Then
						If MessageBox.Show("'" & databaseName & "'는 사용중에 있습니다. 계속 진행하시겠습니까?", "데이터복구", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
							sqlServer.KillAllProcesses(databaseName)
							RestoreADatabase(sqlServer, sourceFolderPath, databaseName)
						End If
					Else
						RestoreADatabase(sqlServer, sourceFolderPath, databaseName)
					End If

				Catch ex As Exception
					' Any failure stops the loop, so later databases in the list are not restored.
					Throw New Exception(ex.Message)
				End Try
			Next databaseName
		Finally
			If sqlServer IsNot Nothing Then
				sqlServer.ConnectionContext.Disconnect()
			End If
		End Try
	End Sub


	''' <summary>
	''' Restores dbName from srcFolder\dbName.bak, replacing the existing database and leaving it
	''' online because NoRecovery is False.
	''' </summary>
	Sub RestoreADatabase(ByVal srv As Server, ByVal srcFolder As String, ByVal dbName As String)
		Dim rest As New Restore
		Try
			Dim backupFilePath As String = srcFolder + "\" + dbName + ".bak"
			' A missing .bak file is skipped without error, so a backup may hold only some of the
			' databases.
			If File.Exists(backupFilePath) = True Then
				AddHandler rest.PercentComplete, AddressOf OnRestoreProgress

				rest.NoRecovery = False
				rest.Action = RestoreActionType.Files
				rest.ReplaceDatabase = True
				' A progress event arrives every 5 percent, about 20 updates per database.
				rest.PercentCompleteNotification = 5

				Dim bdi As New BackupDeviceItem(backupFilePath, DeviceType.File)
				rest.Devices.Add(bdi)

				rest.Database = dbName

				rest.SqlRestore(srv)
			End If

		Catch ex As Exception
			' The inner exception's message is used when present, so the dialog shows the
			' underlying server error rather than the wrapper's.
			Throw New Exception(If(ex.InnerException IsNot Nothing, ex.InnerException.Message, ex.Message))
		Finally
			RemoveHandler rest.PercentComplete, AddressOf OnRestoreProgress
			rest = Nothing
		End Try
	End Sub


	''' <summary>
	''' Opens a new connection on every read, using Windows login when LoginSecure is set and
	''' otherwise one of two stored login pairs chosen by UseSaLogin.
	''' </summary>
	Private ReadOnly Property GetSQLServer() As Server
		Get
			Dim svrName As String = Me.XMLSupport.ServerNameXML()
			Dim useLoginSecure As Boolean = Me.XMLSupport.UseLoginSecureXML()
			Dim useSaLogin As Boolean = Me.XMLSupport.UseSaLoginXML

			Dim sqlServer As Server = Nothing
			Dim cnnInfo As ServerConnection = Nothing

			Try
				cnnInfo = New ServerConnection(svrName)
				cnnInfo.LoginSecure = useLoginSecure
				If useLoginSecure = False Then
					If useSaLogin = True Then
						cnnInfo.Login = Me.OKSecure.L2
						cnnInfo.Password = Me.OKSecure.L2_
					Else
						cnnInfo.Login = Me.OKSecure.L3
						cnnInfo.Password = Me.OKSecure.L3_
					End If
				End If
				cnnInfo.Connect()

				' If the connection is not open after Connect, Nothing is returned instead of a
				' Server.
				If cnnInfo.IsOpen = True Then
					sqlServer = New Server(cnnInfo)
				End If

				Return sqlServer

			Catch ex As ConnectionFailureException
				Throw New ConnectionFailureException(ex.Message)
			End Try
		End Get
	End Property

	''' <summary>
	''' Uses fileName as a search pattern in filePath and returns True only when a file matches; a
	''' directory name returns False, which sends the caller to the folder restore.
	''' </summary>
	Private Function IsThisFile(ByVal filePath As String, ByVal fileName As String) As Boolean
		Dim isExists As Boolean = False

		For Each FileName2 As String In Directory.GetFiles(filePath, fileName)
			isExists = True
			Exit For
		Next

		If isExists = True Then
			Return True
		Else
			Dim isDirExists As Boolean = False
			For Each DirName As String In Directory.GetDirectories(filePath, fileName, SearchOption.TopDirectoryOnly)
				isDirExists = True
				Exit For
			Next
			Return False
		End If
	End Function

	''' <summary>
	''' Receives extraction percent from the Zip object while ExtractZip runs and redraws the bar at
	''' once.
	''' </summary>
	Private Sub OnUnZipProgress(ByVal sender As Object, ByVal percent As Integer)
		Me.uxProgressBar.Value = percent
		Me.uxProgressBar.Refresh()
	End Sub


	''' <summary>
	''' Receives restore percent from SMO, at the 5 percent step set in RestoreADatabase.
	''' </summary>
	Private Sub OnRestoreProgress(ByVal sender As Object, ByVal e As PercentCompleteEventArgs)
		Me.uxProgressBar.Value = e.Percent
		Me.uxProgressBar.Refresh()
	End Sub

	Private Sub uxFolderListRefreshBT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxFolderListRefreshBT.Click
		ShowBackupFileLists()
	End Sub

	''' <summary>
	''' Shows the active connection count for each listed database; each name has its own Try, so an
	''' error for one name is shown and the loop continues with the next.
	''' </summary>
	Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
		Dim sqlServer As Server = Me.GetSQLServer()

		Dim databaseNames As String() = [Enum].GetNames(GetType(OKChartDatabaseNames))
		For Each databaseName As String In databaseNames
			Try
				If sqlServer.Databases.Item(databaseName).ActiveConnections > 0 Then
					MessageBox.Show(databaseName & " activeconnections : " & sqlServer.Databases.Item(databaseName).ActiveConnections.ToString())
				End If
			Catch ex As Exception
				MessageBox.Show(ex.Message)
			End Try
		Next databaseName
	End Sub

End Class
