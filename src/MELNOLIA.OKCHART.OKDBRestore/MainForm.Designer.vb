<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MainForm
	Inherits System.Windows.Forms.Form

	'폼이 Dispose를 재정의하여 구성 요소 목록을 정리합니다.
	<System.Diagnostics.DebuggerNonUserCode()> _
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		Try
			If disposing AndAlso components IsNot Nothing Then
				components.Dispose()
			End If
		Finally
			MyBase.Dispose(disposing)
		End Try
	End Sub

	'Windows Form 디자이너에 필요합니다.
	Private components As System.ComponentModel.IContainer

	'참고: 다음 프로시저는 Windows Form 디자이너에 필요합니다.
	'Windows Form 디자이너를 사용하여 수정할 수 있습니다.  
	'코드 편집기를 사용하여 수정하지 마십시오.
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainForm))
		Me.uxBackupFileLV = New System.Windows.Forms.ListView
		Me.uxRestoreBT = New System.Windows.Forms.Button
		Me.uxBackupFolderTB = New System.Windows.Forms.TextBox
		Me.uxChooseBackupFolderButt = New System.Windows.Forms.Button
		Me.uxFolderBrowserDialog = New System.Windows.Forms.FolderBrowserDialog
		Me.uxOpenFileDialog = New System.Windows.Forms.OpenFileDialog
		Me.uxProgressBar = New Infragistics.Win.UltraWinProgressBar.UltraProgressBar
		Me.uxProgressLabel = New System.Windows.Forms.Label
		Me.uxFolderListRefreshBT = New System.Windows.Forms.Button
		Me.SuspendLayout()
		'
		'uxBackupFileLV
		'
		Me.uxBackupFileLV.HideSelection = False
		Me.uxBackupFileLV.Location = New System.Drawing.Point(12, 44)
		Me.uxBackupFileLV.Name = "uxBackupFileLV"
		Me.uxBackupFileLV.Size = New System.Drawing.Size(347, 363)
		Me.uxBackupFileLV.TabIndex = 0
		Me.uxBackupFileLV.UseCompatibleStateImageBehavior = False
		'
		'uxRestoreBT
		'
		Me.uxRestoreBT.BackColor = System.Drawing.Color.Orange
		Me.uxRestoreBT.ForeColor = System.Drawing.Color.DarkBlue
		Me.uxRestoreBT.Location = New System.Drawing.Point(379, 67)
		Me.uxRestoreBT.Name = "uxRestoreBT"
		Me.uxRestoreBT.Size = New System.Drawing.Size(103, 37)
		Me.uxRestoreBT.TabIndex = 1
		Me.uxRestoreBT.Text = "Restore"
		Me.uxRestoreBT.UseVisualStyleBackColor = False
		'
		'uxBackupFolderTB
		'
		Me.uxBackupFolderTB.Location = New System.Drawing.Point(12, 413)
		Me.uxBackupFolderTB.Name = "uxBackupFolderTB"
		Me.uxBackupFolderTB.ReadOnly = True
		Me.uxBackupFolderTB.Size = New System.Drawing.Size(347, 21)
		Me.uxBackupFolderTB.TabIndex = 2
		'
		'uxChooseBackupFolderButt
		'
		Me.uxChooseBackupFolderButt.Location = New System.Drawing.Point(379, 412)
		Me.uxChooseBackupFolderButt.Name = "uxChooseBackupFolderButt"
		Me.uxChooseBackupFolderButt.Size = New System.Drawing.Size(96, 22)
		Me.uxChooseBackupFolderButt.TabIndex = 3
		Me.uxChooseBackupFolderButt.Text = "백업폴더선택"
		Me.uxChooseBackupFolderButt.UseVisualStyleBackColor = True
		'
		'uxProgressBar
		'
		Me.uxProgressBar.Location = New System.Drawing.Point(12, 19)
		Me.uxProgressBar.Name = "uxProgressBar"
		Me.uxProgressBar.Size = New System.Drawing.Size(470, 18)
		Me.uxProgressBar.Style = Infragistics.Win.UltraWinProgressBar.ProgressBarStyle.Continuous
		Me.uxProgressBar.TabIndex = 4
		Me.uxProgressBar.Text = "[Formatted]"
		'
		'uxProgressLabel
		'
		Me.uxProgressLabel.AutoSize = True
		Me.uxProgressLabel.Location = New System.Drawing.Point(14, 4)
		Me.uxProgressLabel.Name = "uxProgressLabel"
		Me.uxProgressLabel.Size = New System.Drawing.Size(37, 12)
		Me.uxProgressLabel.TabIndex = 5
		Me.uxProgressLabel.Text = "        "
		'
		'uxFolderListRefreshBT
		'
		Me.uxFolderListRefreshBT.Location = New System.Drawing.Point(365, 362)
		Me.uxFolderListRefreshBT.Name = "uxFolderListRefreshBT"
		Me.uxFolderListRefreshBT.Size = New System.Drawing.Size(63, 22)
		Me.uxFolderListRefreshBT.TabIndex = 6
		Me.uxFolderListRefreshBT.Text = "새로고침"
		Me.uxFolderListRefreshBT.UseVisualStyleBackColor = True
		'
		'MainForm
		'
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
		Me.ClientSize = New System.Drawing.Size(499, 451)
		Me.Controls.Add(Me.uxFolderListRefreshBT)
		Me.Controls.Add(Me.uxProgressLabel)
		Me.Controls.Add(Me.uxProgressBar)
		Me.Controls.Add(Me.uxChooseBackupFolderButt)
		Me.Controls.Add(Me.uxBackupFolderTB)
		Me.Controls.Add(Me.uxRestoreBT)
		Me.Controls.Add(Me.uxBackupFileLV)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.MaximizeBox = False
		Me.Name = "MainForm"
		Me.Text = "OKDBRestore"
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
	Friend WithEvents uxBackupFileLV As System.Windows.Forms.ListView
	Friend WithEvents uxRestoreBT As System.Windows.Forms.Button
	Friend WithEvents uxBackupFolderTB As System.Windows.Forms.TextBox
	Friend WithEvents uxChooseBackupFolderButt As System.Windows.Forms.Button
	Friend WithEvents uxFolderBrowserDialog As System.Windows.Forms.FolderBrowserDialog
	Friend WithEvents uxOpenFileDialog As System.Windows.Forms.OpenFileDialog
	Friend WithEvents uxProgressBar As Infragistics.Win.UltraWinProgressBar.UltraProgressBar
	Friend WithEvents uxProgressLabel As System.Windows.Forms.Label
	Friend WithEvents uxFolderListRefreshBT As System.Windows.Forms.Button

End Class
