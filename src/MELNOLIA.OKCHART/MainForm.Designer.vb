Partial Class MainForm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim UltraExplorerBarGroup1 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup()
        Dim UltraExplorerBarGroup2 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup()
        Dim UltraExplorerBarGroup3 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup()
        Dim UltraExplorerBarGroup4 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup()
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraTab31 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab(true)
        Dim UltraTab4 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim UltraTab5 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("uxUltraToolbar")
        Dim PopupMenuTool1 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("uxUpdatePopupMenuTool")
        Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("OKRestoreToolKey")
        Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("uxPropertySettingBT")
        Dim PopupMenuTool2 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("uxToolPopupMenuTool")
        Dim ButtonTool3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("종료")
        Dim ButtonTool5 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("종료")
        Dim StateButtonTool2 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("uxUpdateCheckStateButtonTool", "")
        Dim ButtonTool6 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("uxUpdateOKAdminBT")
        Dim ButtonTool7 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("uxUpdateSugaBT")
        Dim ButtonTool8 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("uxUpdateDBStructureBT")
        Dim ButtonTool17 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("OKRestoreToolKey")
        Dim ButtonTool9 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("uxPropertySettingBT")
        Dim ButtonTool10 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("uxConnectedComputerListButton")
        Dim ButtonTool11 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("uxFileStreamTableRepairButtonTool")
        Dim ButtonTool12 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("uxBackupBasicPxBundlePxButtonTool")
        Dim ButtonTool13 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("uxRestoreBasicPxBundlePxButtonTool")
        Dim PopupMenuTool3 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("uxToolPopupMenuTool")
        Dim ButtonTool14 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("uxConnectedComputerListButton")
        Dim ButtonTool15 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("uxFileStreamTableRepairButtonTool")
        Dim ButtonTool16 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("uxBackupBasicPxBundlePxButtonTool")
        Dim ButtonTool18 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("uxRestoreBasicPxBundlePxButtonTool")
        Dim PopupMenuTool4 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("uxUpdatePopupMenuTool")
        Dim StateButtonTool1 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("uxUpdateCheckStateButtonTool", "")
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainForm))
        Me.UltraExplorerBarContainerControl1 = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarContainerControl()
        Me.uxUse2ndBackupAsFileCopyChkB = New System.Windows.Forms.CheckBox()
        Me.uxUseBackupSecondFolderChkB = New System.Windows.Forms.CheckBox()
        Me.uxSelectBackupScondFolderBut = New Infragistics.Win.Misc.UltraButton()
        Me.uxBackupSecondFolderTB = New System.Windows.Forms.TextBox()
        Me.uxTurnOffComputerAfterBackupChkB = New System.Windows.Forms.CheckBox()
        Me.uxBackupBut = New Infragistics.Win.Misc.UltraButton()
        Me.uxSelectBackupFolderBut = New Infragistics.Win.Misc.UltraButton()
        Me.uxBackupFolderLB = New Infragistics.Win.Misc.UltraLabel()
        Me.uxBackupFolderTB = New System.Windows.Forms.TextBox()
        Me.UltraExplorerBarContainerControl6 = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarContainerControl()
        Me.uxApplyScheduleBackupNowUB = New Infragistics.Win.Misc.UltraButton()
        Me.uxScheduleBackupUGB = New Infragistics.Win.Misc.UltraGroupBox()
        Me.uxScheduleBackupTimeSecondDTP = New System.Windows.Forms.DateTimePicker()
        Me.uxUse2ndBackupTimeCB = New System.Windows.Forms.CheckBox()
        Me.uxApplyTimeToSelectedDaysCB = New System.Windows.Forms.CheckBox()
        Me.uxSelectedDayUltraLabel = New Infragistics.Win.Misc.UltraLabel()
        Me.uxScheduleBackupDaysNameOfTheWeekSelectionCLB = New System.Windows.Forms.CheckedListBox()
        Me.uxScheduleBackupWeeklyTimeDTP = New System.Windows.Forms.DateTimePicker()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.uxScheduleHourlyRB = New System.Windows.Forms.RadioButton()
        Me.uxScheduleWeeklyRB = New System.Windows.Forms.RadioButton()
        Me.uxScheduleDailyRB = New System.Windows.Forms.RadioButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.uxScheduleBackupTimeDTP = New System.Windows.Forms.DateTimePicker()
        Me.uxHourlyNUD = New System.Windows.Forms.NumericUpDown()
        Me.uxUseScheduleBackupUltraCheckEditor = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.UltraExplorerBarContainerControl2 = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarContainerControl()
        Me.uxShrinkLogFileSizeUB = New Infragistics.Win.Misc.UltraButton()
        Me.uxRebuildIndexButt = New Infragistics.Win.Misc.UltraButton()
        Me.uxCompressDataBaseButt = New Infragistics.Win.Misc.UltraButton()
        Me.UltraExplorerBarContainerControl3 = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarContainerControl()
        Me.uxDBCheckButt = New Infragistics.Win.Misc.UltraButton()
        Me.UltraTabPageControl1 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.uxUltraExplorerBar = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBar()
        Me.UltraExplorerBarContainerControl7 = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarContainerControl()
        Me.UltraTabPageControl3 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.uxUseRecentScriptToUpdateChkB = New System.Windows.Forms.CheckBox()
        Me.uxUpdateLB = New System.Windows.Forms.ListBox()
        Me.uxDatabaseUpgrade = New Infragistics.Win.Misc.UltraButton()
        Me.UltraTabPageControl4 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.uxUpdateSugaLB = New System.Windows.Forms.ListBox()
        Me.uxDatabaseSugaUpgrade = New Infragistics.Win.Misc.UltraButton()
        Me.uxStatusBar = New Infragistics.Win.UltraWinStatusBar.UltraStatusBar()
        Me.UltraGroupBox1 = New Infragistics.Win.Misc.UltraGroupBox()
        Me.uxServerVersionUL = New Infragistics.Win.Misc.UltraLabel()
        Me.uxServiceStopUB = New Infragistics.Win.Misc.UltraButton()
        Me.uxServiceStartUB = New Infragistics.Win.Misc.UltraButton()
        Me.uxOpenPrimaryFilePathFolderButt = New Infragistics.Win.Misc.UltraButton()
        Me.uxPrimaryFilePathDBFolderTB = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.uxServerConnectTestButt = New Infragistics.Win.Misc.UltraButton()
        Me.uxOpenFolderButt = New Infragistics.Win.Misc.UltraButton()
        Me.uxFindSQLServer = New Infragistics.Win.Misc.UltraButton()
        Me.uxRefreshButt = New Infragistics.Win.Misc.UltraButton()
        Me.uxServerNameTB = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.uxSelectDBFolderButt = New Infragistics.Win.Misc.UltraButton()
        Me.uxDBFolderTB = New System.Windows.Forms.TextBox()
        Me.uxDetachDBBut = New Infragistics.Win.Misc.UltraButton()
        Me.uxAttachDBBut = New Infragistics.Win.Misc.UltraButton()
        Me.uxDatabaseListBox = New System.Windows.Forms.CheckedListBox()
        Me.MainForm_Fill_Panel = New System.Windows.Forms.Panel()
        Me.uxUltraTabControl = New Infragistics.Win.UltraWinTabControl.UltraTabControl()
        Me.UltraTabSharedControlsPage1 = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage()
        Me.uxFolderBrowserDialog = New System.Windows.Forms.FolderBrowserDialog()
        Me._MainForm_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me.uxUltraToolbarsManager = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._MainForm_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._MainForm_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._MainForm_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me.UltraToolTipManager1 = New Infragistics.Win.UltraWinToolTip.UltraToolTipManager(Me.components)
        Me.UltraExplorerBarContainerControl1.SuspendLayout()
        Me.UltraExplorerBarContainerControl6.SuspendLayout()
        CType(Me.uxScheduleBackupUGB, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.uxScheduleBackupUGB.SuspendLayout()
        CType(Me.uxHourlyNUD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.uxUseScheduleBackupUltraCheckEditor, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraExplorerBarContainerControl2.SuspendLayout()
        Me.UltraExplorerBarContainerControl3.SuspendLayout()
        Me.UltraTabPageControl1.SuspendLayout()
        CType(Me.uxUltraExplorerBar, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.uxUltraExplorerBar.SuspendLayout()
        Me.UltraTabPageControl3.SuspendLayout()
        Me.UltraTabPageControl4.SuspendLayout()
        CType(Me.uxStatusBar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UltraGroupBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraGroupBox1.SuspendLayout()
        Me.MainForm_Fill_Panel.SuspendLayout()
        CType(Me.uxUltraTabControl, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.uxUltraTabControl.SuspendLayout()
        CType(Me.uxUltraToolbarsManager, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'UltraExplorerBarContainerControl1
        '
        Me.UltraExplorerBarContainerControl1.AutoSize = True
        Me.UltraExplorerBarContainerControl1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.UltraExplorerBarContainerControl1.Controls.Add(Me.uxUse2ndBackupAsFileCopyChkB)
        Me.UltraExplorerBarContainerControl1.Controls.Add(Me.uxUseBackupSecondFolderChkB)
        Me.UltraExplorerBarContainerControl1.Controls.Add(Me.uxSelectBackupScondFolderBut)
        Me.UltraExplorerBarContainerControl1.Controls.Add(Me.uxBackupSecondFolderTB)
        Me.UltraExplorerBarContainerControl1.Controls.Add(Me.uxTurnOffComputerAfterBackupChkB)
        Me.UltraExplorerBarContainerControl1.Controls.Add(Me.uxBackupBut)
        Me.UltraExplorerBarContainerControl1.Controls.Add(Me.uxSelectBackupFolderBut)
        Me.UltraExplorerBarContainerControl1.Controls.Add(Me.uxBackupFolderLB)
        Me.UltraExplorerBarContainerControl1.Controls.Add(Me.uxBackupFolderTB)
        Me.UltraExplorerBarContainerControl1.Location = New System.Drawing.Point(18, 41)
        Me.UltraExplorerBarContainerControl1.Name = "UltraExplorerBarContainerControl1"
        Me.UltraExplorerBarContainerControl1.Size = New System.Drawing.Size(432, 154)
        Me.UltraExplorerBarContainerControl1.TabIndex = 2
        '
        'uxUse2ndBackupAsFileCopyChkB
        '
        Me.uxUse2ndBackupAsFileCopyChkB.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxUse2ndBackupAsFileCopyChkB.AutoSize = True
        Me.uxUse2ndBackupAsFileCopyChkB.Location = New System.Drawing.Point(245, 65)
        Me.uxUse2ndBackupAsFileCopyChkB.Name = "uxUse2ndBackupAsFileCopyChkB"
        Me.uxUse2ndBackupAsFileCopyChkB.Size = New System.Drawing.Size(144, 16)
        Me.uxUse2ndBackupAsFileCopyChkB.TabIndex = 5
        Me.uxUse2ndBackupAsFileCopyChkB.Text = "2nd백업을 파일복사로"
        Me.uxUse2ndBackupAsFileCopyChkB.UseVisualStyleBackColor = True
        Me.uxUse2ndBackupAsFileCopyChkB.Visible = False
        '
        'uxUseBackupSecondFolderChkB
        '
        Me.uxUseBackupSecondFolderChkB.AutoSize = True
        Me.uxUseBackupSecondFolderChkB.Location = New System.Drawing.Point(6, 65)
        Me.uxUseBackupSecondFolderChkB.Name = "uxUseBackupSecondFolderChkB"
        Me.uxUseBackupSecondFolderChkB.Size = New System.Drawing.Size(124, 16)
        Me.uxUseBackupSecondFolderChkB.TabIndex = 4
        Me.uxUseBackupSecondFolderChkB.Text = "2nd 백업폴더 사용"
        Me.uxUseBackupSecondFolderChkB.UseVisualStyleBackColor = True
        '
        'uxSelectBackupScondFolderBut
        '
        Me.uxSelectBackupScondFolderBut.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxSelectBackupScondFolderBut.ButtonStyle = CType(20, Infragistics.Win.UIElementButtonStyle)
        Me.uxSelectBackupScondFolderBut.Location = New System.Drawing.Point(391, 89)
        Me.uxSelectBackupScondFolderBut.Name = "uxSelectBackupScondFolderBut"
        Me.uxSelectBackupScondFolderBut.Size = New System.Drawing.Size(30, 19)
        Me.uxSelectBackupScondFolderBut.TabIndex = 7
        Me.uxSelectBackupScondFolderBut.Text = "..."
        '
        'uxBackupSecondFolderTB
        '
        Me.uxBackupSecondFolderTB.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxBackupSecondFolderTB.Location = New System.Drawing.Point(3, 87)
        Me.uxBackupSecondFolderTB.Name = "uxBackupSecondFolderTB"
        Me.uxBackupSecondFolderTB.Size = New System.Drawing.Size(377, 21)
        Me.uxBackupSecondFolderTB.TabIndex = 6
        '
        'uxTurnOffComputerAfterBackupChkB
        '
        Me.uxTurnOffComputerAfterBackupChkB.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxTurnOffComputerAfterBackupChkB.AutoSize = True
        Me.uxTurnOffComputerAfterBackupChkB.Location = New System.Drawing.Point(245, 16)
        Me.uxTurnOffComputerAfterBackupChkB.Name = "uxTurnOffComputerAfterBackupChkB"
        Me.uxTurnOffComputerAfterBackupChkB.Size = New System.Drawing.Size(132, 16)
        Me.uxTurnOffComputerAfterBackupChkB.TabIndex = 1
        Me.uxTurnOffComputerAfterBackupChkB.Text = "백업 후 컴퓨터 종료"
        Me.uxTurnOffComputerAfterBackupChkB.UseVisualStyleBackColor = True
        '
        'uxBackupBut
        '
        Me.uxBackupBut.ButtonStyle = CType(20, Infragistics.Win.UIElementButtonStyle)
        Me.uxBackupBut.Location = New System.Drawing.Point(144, 119)
        Me.uxBackupBut.Name = "uxBackupBut"
        Me.uxBackupBut.Size = New System.Drawing.Size(145, 32)
        Me.uxBackupBut.TabIndex = 8
        Me.uxBackupBut.Text = "백업"
        '
        'uxSelectBackupFolderBut
        '
        Me.uxSelectBackupFolderBut.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxSelectBackupFolderBut.ButtonStyle = CType(20, Infragistics.Win.UIElementButtonStyle)
        Me.uxSelectBackupFolderBut.Location = New System.Drawing.Point(391, 35)
        Me.uxSelectBackupFolderBut.Name = "uxSelectBackupFolderBut"
        Me.uxSelectBackupFolderBut.Size = New System.Drawing.Size(30, 19)
        Me.uxSelectBackupFolderBut.TabIndex = 3
        Me.uxSelectBackupFolderBut.Text = "..."
        '
        'uxBackupFolderLB
        '
        Me.uxBackupFolderLB.AutoSize = True
        Me.uxBackupFolderLB.ImageTransparentColor = System.Drawing.Color.White
        Me.uxBackupFolderLB.Location = New System.Drawing.Point(3, 16)
        Me.uxBackupFolderLB.Name = "uxBackupFolderLB"
        Me.uxBackupFolderLB.Size = New System.Drawing.Size(58, 16)
        Me.uxBackupFolderLB.TabIndex = 0
        Me.uxBackupFolderLB.Text = "백업 폴더"
        '
        'uxBackupFolderTB
        '
        Me.uxBackupFolderTB.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxBackupFolderTB.Location = New System.Drawing.Point(3, 33)
        Me.uxBackupFolderTB.Name = "uxBackupFolderTB"
        Me.uxBackupFolderTB.ReadOnly = True
        Me.uxBackupFolderTB.Size = New System.Drawing.Size(377, 21)
        Me.uxBackupFolderTB.TabIndex = 2
        '
        'UltraExplorerBarContainerControl6
        '
        Me.UltraExplorerBarContainerControl6.AutoSize = True
        Me.UltraExplorerBarContainerControl6.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.UltraExplorerBarContainerControl6.Controls.Add(Me.uxApplyScheduleBackupNowUB)
        Me.UltraExplorerBarContainerControl6.Controls.Add(Me.uxScheduleBackupUGB)
        Me.UltraExplorerBarContainerControl6.Controls.Add(Me.uxUseScheduleBackupUltraCheckEditor)
        Me.UltraExplorerBarContainerControl6.Location = New System.Drawing.Point(18, 237)
        Me.UltraExplorerBarContainerControl6.Name = "UltraExplorerBarContainerControl6"
        Me.UltraExplorerBarContainerControl6.Size = New System.Drawing.Size(430, 199)
        Me.UltraExplorerBarContainerControl6.TabIndex = 3
        '
        'uxApplyScheduleBackupNowUB
        '
        Me.uxApplyScheduleBackupNowUB.Location = New System.Drawing.Point(356, 3)
        Me.uxApplyScheduleBackupNowUB.Name = "uxApplyScheduleBackupNowUB"
        Me.uxApplyScheduleBackupNowUB.Size = New System.Drawing.Size(68, 24)
        Me.uxApplyScheduleBackupNowUB.TabIndex = 1
        Me.uxApplyScheduleBackupNowUB.Text = "바로적용"
        '
        'uxScheduleBackupUGB
        '
        Me.uxScheduleBackupUGB.Controls.Add(Me.uxScheduleBackupTimeSecondDTP)
        Me.uxScheduleBackupUGB.Controls.Add(Me.uxUse2ndBackupTimeCB)
        Me.uxScheduleBackupUGB.Controls.Add(Me.uxApplyTimeToSelectedDaysCB)
        Me.uxScheduleBackupUGB.Controls.Add(Me.uxSelectedDayUltraLabel)
        Me.uxScheduleBackupUGB.Controls.Add(Me.uxScheduleBackupDaysNameOfTheWeekSelectionCLB)
        Me.uxScheduleBackupUGB.Controls.Add(Me.uxScheduleBackupWeeklyTimeDTP)
        Me.uxScheduleBackupUGB.Controls.Add(Me.Label3)
        Me.uxScheduleBackupUGB.Controls.Add(Me.uxScheduleHourlyRB)
        Me.uxScheduleBackupUGB.Controls.Add(Me.uxScheduleWeeklyRB)
        Me.uxScheduleBackupUGB.Controls.Add(Me.uxScheduleDailyRB)
        Me.uxScheduleBackupUGB.Controls.Add(Me.Label1)
        Me.uxScheduleBackupUGB.Controls.Add(Me.uxScheduleBackupTimeDTP)
        Me.uxScheduleBackupUGB.Controls.Add(Me.uxHourlyNUD)
        Me.uxScheduleBackupUGB.Location = New System.Drawing.Point(13, 28)
        Me.uxScheduleBackupUGB.Name = "uxScheduleBackupUGB"
        Me.uxScheduleBackupUGB.Size = New System.Drawing.Size(414, 168)
        Me.uxScheduleBackupUGB.TabIndex = 2
        Me.uxScheduleBackupUGB.Text = "설정"
        '
        'uxScheduleBackupTimeSecondDTP
        '
        Me.uxScheduleBackupTimeSecondDTP.Location = New System.Drawing.Point(238, 32)
        Me.uxScheduleBackupTimeSecondDTP.Name = "uxScheduleBackupTimeSecondDTP"
        Me.uxScheduleBackupTimeSecondDTP.Size = New System.Drawing.Size(114, 21)
        Me.uxScheduleBackupTimeSecondDTP.TabIndex = 3
        '
        'uxUse2ndBackupTimeCB
        '
        Me.uxUse2ndBackupTimeCB.AutoSize = True
        Me.uxUse2ndBackupTimeCB.Location = New System.Drawing.Point(238, 15)
        Me.uxUse2ndBackupTimeCB.Name = "uxUse2ndBackupTimeCB"
        Me.uxUse2ndBackupTimeCB.Size = New System.Drawing.Size(158, 16)
        Me.uxUse2ndBackupTimeCB.TabIndex = 0
        Me.uxUse2ndBackupTimeCB.Text = "2번째 매일 예약백업사용"
        Me.uxUse2ndBackupTimeCB.UseVisualStyleBackColor = True
        '
        'uxApplyTimeToSelectedDaysCB
        '
        Me.uxApplyTimeToSelectedDaysCB.AutoSize = True
        Me.uxApplyTimeToSelectedDaysCB.Location = New System.Drawing.Point(175, 98)
        Me.uxApplyTimeToSelectedDaysCB.Name = "uxApplyTimeToSelectedDaysCB"
        Me.uxApplyTimeToSelectedDaysCB.Size = New System.Drawing.Size(236, 16)
        Me.uxApplyTimeToSelectedDaysCB.TabIndex = 7
        Me.uxApplyTimeToSelectedDaysCB.Text = "선택한 모든 요일에 동일 백업시간 적용"
        Me.uxApplyTimeToSelectedDaysCB.UseVisualStyleBackColor = True
        '
        'uxSelectedDayUltraLabel
        '
        Me.uxSelectedDayUltraLabel.AutoSize = True
        Me.uxSelectedDayUltraLabel.ImageTransparentColor = System.Drawing.Color.White
        Me.uxSelectedDayUltraLabel.Location = New System.Drawing.Point(68, 101)
        Me.uxSelectedDayUltraLabel.Name = "uxSelectedDayUltraLabel"
        Me.uxSelectedDayUltraLabel.Size = New System.Drawing.Size(17, 16)
        Me.uxSelectedDayUltraLabel.TabIndex = 8
        Me.uxSelectedDayUltraLabel.Text = "토"
        '
        'uxScheduleBackupDaysNameOfTheWeekSelectionCLB
        '
        Me.uxScheduleBackupDaysNameOfTheWeekSelectionCLB.ColumnWidth = 35
        Me.uxScheduleBackupDaysNameOfTheWeekSelectionCLB.Font = New System.Drawing.Font("굴림", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.uxScheduleBackupDaysNameOfTheWeekSelectionCLB.FormattingEnabled = True
        Me.uxScheduleBackupDaysNameOfTheWeekSelectionCLB.Items.AddRange(New Object() {"일", "월", "화", "수", "목", "금", "토"})
        Me.uxScheduleBackupDaysNameOfTheWeekSelectionCLB.Location = New System.Drawing.Point(68, 75)
        Me.uxScheduleBackupDaysNameOfTheWeekSelectionCLB.MultiColumn = True
        Me.uxScheduleBackupDaysNameOfTheWeekSelectionCLB.Name = "uxScheduleBackupDaysNameOfTheWeekSelectionCLB"
        Me.uxScheduleBackupDaysNameOfTheWeekSelectionCLB.Size = New System.Drawing.Size(252, 20)
        Me.uxScheduleBackupDaysNameOfTheWeekSelectionCLB.TabIndex = 5
        '
        'uxScheduleBackupWeeklyTimeDTP
        '
        Me.uxScheduleBackupWeeklyTimeDTP.Location = New System.Drawing.Point(88, 95)
        Me.uxScheduleBackupWeeklyTimeDTP.Name = "uxScheduleBackupWeeklyTimeDTP"
        Me.uxScheduleBackupWeeklyTimeDTP.Size = New System.Drawing.Size(85, 21)
        Me.uxScheduleBackupWeeklyTimeDTP.TabIndex = 6
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(70, 144)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(17, 12)
        Me.Label3.TabIndex = 10
        Me.Label3.Text = "매"
        '
        'uxScheduleHourlyRB
        '
        Me.uxScheduleHourlyRB.AutoSize = True
        Me.uxScheduleHourlyRB.Location = New System.Drawing.Point(6, 141)
        Me.uxScheduleHourlyRB.Name = "uxScheduleHourlyRB"
        Me.uxScheduleHourlyRB.Size = New System.Drawing.Size(59, 16)
        Me.uxScheduleHourlyRB.TabIndex = 9
        Me.uxScheduleHourlyRB.TabStop = True
        Me.uxScheduleHourlyRB.Text = "매시간"
        Me.uxScheduleHourlyRB.UseVisualStyleBackColor = True
        '
        'uxScheduleWeeklyRB
        '
        Me.uxScheduleWeeklyRB.AutoSize = True
        Me.uxScheduleWeeklyRB.Location = New System.Drawing.Point(6, 75)
        Me.uxScheduleWeeklyRB.Name = "uxScheduleWeeklyRB"
        Me.uxScheduleWeeklyRB.Size = New System.Drawing.Size(47, 16)
        Me.uxScheduleWeeklyRB.TabIndex = 4
        Me.uxScheduleWeeklyRB.TabStop = True
        Me.uxScheduleWeeklyRB.Text = "매주"
        Me.uxScheduleWeeklyRB.UseVisualStyleBackColor = True
        '
        'uxScheduleDailyRB
        '
        Me.uxScheduleDailyRB.AutoSize = True
        Me.uxScheduleDailyRB.Location = New System.Drawing.Point(6, 25)
        Me.uxScheduleDailyRB.Name = "uxScheduleDailyRB"
        Me.uxScheduleDailyRB.Size = New System.Drawing.Size(47, 16)
        Me.uxScheduleDailyRB.TabIndex = 1
        Me.uxScheduleDailyRB.TabStop = True
        Me.uxScheduleDailyRB.Text = "매일"
        Me.uxScheduleDailyRB.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(137, 145)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(29, 12)
        Me.Label1.TabIndex = 12
        Me.Label1.Text = "시간"
        '
        'uxScheduleBackupTimeDTP
        '
        Me.uxScheduleBackupTimeDTP.Location = New System.Drawing.Point(68, 20)
        Me.uxScheduleBackupTimeDTP.Name = "uxScheduleBackupTimeDTP"
        Me.uxScheduleBackupTimeDTP.Size = New System.Drawing.Size(114, 21)
        Me.uxScheduleBackupTimeDTP.TabIndex = 2
        '
        'uxHourlyNUD
        '
        Me.uxHourlyNUD.Enabled = False
        Me.uxHourlyNUD.Location = New System.Drawing.Point(93, 139)
        Me.uxHourlyNUD.Name = "uxHourlyNUD"
        Me.uxHourlyNUD.Size = New System.Drawing.Size(41, 21)
        Me.uxHourlyNUD.TabIndex = 11
        Me.uxHourlyNUD.Value = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'uxUseScheduleBackupUltraCheckEditor
        '
        Me.uxUseScheduleBackupUltraCheckEditor.Location = New System.Drawing.Point(13, 3)
        Me.uxUseScheduleBackupUltraCheckEditor.Name = "uxUseScheduleBackupUltraCheckEditor"
        Me.uxUseScheduleBackupUltraCheckEditor.Size = New System.Drawing.Size(167, 20)
        Me.uxUseScheduleBackupUltraCheckEditor.TabIndex = 0
        Me.uxUseScheduleBackupUltraCheckEditor.Text = "예약백업사용"
        '
        'UltraExplorerBarContainerControl2
        '
        Me.UltraExplorerBarContainerControl2.AutoSize = True
        Me.UltraExplorerBarContainerControl2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.UltraExplorerBarContainerControl2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.UltraExplorerBarContainerControl2.Controls.Add(Me.uxShrinkLogFileSizeUB)
        Me.UltraExplorerBarContainerControl2.Controls.Add(Me.uxRebuildIndexButt)
        Me.UltraExplorerBarContainerControl2.Controls.Add(Me.uxCompressDataBaseButt)
        Me.UltraExplorerBarContainerControl2.Location = New System.Drawing.Point(18, 478)
        Me.UltraExplorerBarContainerControl2.Name = "UltraExplorerBarContainerControl2"
        Me.UltraExplorerBarContainerControl2.Size = New System.Drawing.Size(421, 39)
        Me.UltraExplorerBarContainerControl2.TabIndex = 4
        '
        'uxShrinkLogFileSizeUB
        '
        Me.uxShrinkLogFileSizeUB.ButtonStyle = CType(20, Infragistics.Win.UIElementButtonStyle)
        Me.uxShrinkLogFileSizeUB.Location = New System.Drawing.Point(13, 4)
        Me.uxShrinkLogFileSizeUB.Name = "uxShrinkLogFileSizeUB"
        Me.uxShrinkLogFileSizeUB.Size = New System.Drawing.Size(158, 32)
        Me.uxShrinkLogFileSizeUB.TabIndex = 2
        Me.uxShrinkLogFileSizeUB.Text = "Log 파일사이즈 압축"
        '
        'uxRebuildIndexButt
        '
        Me.uxRebuildIndexButt.ButtonStyle = CType(20, Infragistics.Win.UIElementButtonStyle)
        Me.uxRebuildIndexButt.Location = New System.Drawing.Point(325, 4)
        Me.uxRebuildIndexButt.Name = "uxRebuildIndexButt"
        Me.uxRebuildIndexButt.Size = New System.Drawing.Size(93, 32)
        Me.uxRebuildIndexButt.TabIndex = 1
        Me.uxRebuildIndexButt.Text = "Rebuild Index"
        '
        'uxCompressDataBaseButt
        '
        Me.uxCompressDataBaseButt.ButtonStyle = CType(20, Infragistics.Win.UIElementButtonStyle)
        Me.uxCompressDataBaseButt.Location = New System.Drawing.Point(188, 4)
        Me.uxCompressDataBaseButt.Name = "uxCompressDataBaseButt"
        Me.uxCompressDataBaseButt.Size = New System.Drawing.Size(120, 32)
        Me.uxCompressDataBaseButt.TabIndex = 0
        Me.uxCompressDataBaseButt.Text = "데이터베이스 압축"
        '
        'UltraExplorerBarContainerControl3
        '
        Me.UltraExplorerBarContainerControl3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.UltraExplorerBarContainerControl3.AutoSize = True
        Me.UltraExplorerBarContainerControl3.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.UltraExplorerBarContainerControl3.Controls.Add(Me.uxDBCheckButt)
        Me.UltraExplorerBarContainerControl3.Location = New System.Drawing.Point(18, 559)
        Me.UltraExplorerBarContainerControl3.Name = "UltraExplorerBarContainerControl3"
        Me.UltraExplorerBarContainerControl3.Size = New System.Drawing.Size(292, 41)
        Me.UltraExplorerBarContainerControl3.TabIndex = 0
        '
        'uxDBCheckButt
        '
        Me.uxDBCheckButt.ButtonStyle = CType(20, Infragistics.Win.UIElementButtonStyle)
        Me.uxDBCheckButt.Location = New System.Drawing.Point(151, 6)
        Me.uxDBCheckButt.Name = "uxDBCheckButt"
        Me.uxDBCheckButt.Size = New System.Drawing.Size(138, 32)
        Me.uxDBCheckButt.TabIndex = 0
        Me.uxDBCheckButt.Text = "데이터베이스 검사"
        '
        'UltraTabPageControl1
        '
        Me.UltraTabPageControl1.Controls.Add(Me.uxUltraExplorerBar)
        Me.UltraTabPageControl1.Location = New System.Drawing.Point(1, 22)
        Me.UltraTabPageControl1.Name = "UltraTabPageControl1"
        Me.UltraTabPageControl1.Size = New System.Drawing.Size(485, 535)
        '
        'uxUltraExplorerBar
        '
        Me.uxUltraExplorerBar.Controls.Add(Me.UltraExplorerBarContainerControl1)
        Me.uxUltraExplorerBar.Controls.Add(Me.UltraExplorerBarContainerControl3)
        Me.uxUltraExplorerBar.Controls.Add(Me.UltraExplorerBarContainerControl7)
        Me.uxUltraExplorerBar.Controls.Add(Me.UltraExplorerBarContainerControl2)
        Me.uxUltraExplorerBar.Controls.Add(Me.UltraExplorerBarContainerControl6)
        Me.uxUltraExplorerBar.Dock = System.Windows.Forms.DockStyle.Fill
        UltraExplorerBarGroup1.Container = Me.UltraExplorerBarContainerControl1
        UltraExplorerBarGroup1.Settings.ContainerHeight = 154
        UltraExplorerBarGroup1.Text = "데이터베이스 백업"
        UltraExplorerBarGroup2.Container = Me.UltraExplorerBarContainerControl6
        UltraExplorerBarGroup2.Settings.ContainerHeight = 199
        UltraExplorerBarGroup2.Text = "예약백업스케쥴 설정"
        UltraExplorerBarGroup3.Container = Me.UltraExplorerBarContainerControl2
        UltraExplorerBarGroup3.Settings.ContainerHeight = 39
        UltraExplorerBarGroup3.Text = "데이터베이스 도구"
        UltraExplorerBarGroup4.Container = Me.UltraExplorerBarContainerControl3
        UltraExplorerBarGroup4.Settings.ContainerHeight = 41
        UltraExplorerBarGroup4.Text = "데이터베이스 검사"
        Me.uxUltraExplorerBar.Groups.AddRange(New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup() {UltraExplorerBarGroup1, UltraExplorerBarGroup2, UltraExplorerBarGroup3, UltraExplorerBarGroup4})
        Me.uxUltraExplorerBar.GroupSettings.Style = CType(6, Infragistics.Win.UltraWinExplorerBar.GroupStyle)
        Me.uxUltraExplorerBar.Location = New System.Drawing.Point(0, 0)
        Me.uxUltraExplorerBar.Name = "uxUltraExplorerBar"
        Me.uxUltraExplorerBar.Size = New System.Drawing.Size(485, 535)
        Me.uxUltraExplorerBar.TabIndex = 0
        Me.uxUltraExplorerBar.ViewStyle = CType(6, Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarViewStyle)
        '
        'UltraExplorerBarContainerControl7
        '
        Me.UltraExplorerBarContainerControl7.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraExplorerBarContainerControl7.Name = "UltraExplorerBarContainerControl7"
        Me.UltraExplorerBarContainerControl7.Size = New System.Drawing.Size(200, 100)
        Me.UltraExplorerBarContainerControl7.TabIndex = 1
        Me.UltraExplorerBarContainerControl7.Visible = False
        '
        'UltraTabPageControl3
        '
        Me.UltraTabPageControl3.Controls.Add(Me.uxUseRecentScriptToUpdateChkB)
        Me.UltraTabPageControl3.Controls.Add(Me.uxUpdateLB)
        Me.UltraTabPageControl3.Controls.Add(Me.uxDatabaseUpgrade)
        Me.UltraTabPageControl3.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl3.Name = "UltraTabPageControl3"
        Me.UltraTabPageControl3.Size = New System.Drawing.Size(485, 535)
        '
        'uxUseRecentScriptToUpdateChkB
        '
        Me.uxUseRecentScriptToUpdateChkB.AutoSize = True
        Me.uxUseRecentScriptToUpdateChkB.Checked = True
        Me.uxUseRecentScriptToUpdateChkB.CheckState = System.Windows.Forms.CheckState.Checked
        Me.uxUseRecentScriptToUpdateChkB.Location = New System.Drawing.Point(367, 46)
        Me.uxUseRecentScriptToUpdateChkB.Name = "uxUseRecentScriptToUpdateChkB"
        Me.uxUseRecentScriptToUpdateChkB.Size = New System.Drawing.Size(116, 16)
        Me.uxUseRecentScriptToUpdateChkB.TabIndex = 1
        Me.uxUseRecentScriptToUpdateChkB.Text = "최근 스크립 사용"
        Me.uxUseRecentScriptToUpdateChkB.UseVisualStyleBackColor = True
        '
        'uxUpdateLB
        '
        Me.uxUpdateLB.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxUpdateLB.FormattingEnabled = True
        Me.uxUpdateLB.HorizontalScrollbar = True
        Me.uxUpdateLB.ItemHeight = 12
        Me.uxUpdateLB.Location = New System.Drawing.Point(12, 78)
        Me.uxUpdateLB.Name = "uxUpdateLB"
        Me.uxUpdateLB.Size = New System.Drawing.Size(463, 448)
        Me.uxUpdateLB.TabIndex = 2
        '
        'uxDatabaseUpgrade
        '
        Me.uxDatabaseUpgrade.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxDatabaseUpgrade.Location = New System.Drawing.Point(103, 28)
        Me.uxDatabaseUpgrade.Name = "uxDatabaseUpgrade"
        Me.uxDatabaseUpgrade.Size = New System.Drawing.Size(237, 37)
        Me.uxDatabaseUpgrade.TabIndex = 0
        Me.uxDatabaseUpgrade.Text = "데이터베이스구조 업데이트"
        '
        'UltraTabPageControl4
        '
        Me.UltraTabPageControl4.Controls.Add(Me.uxUpdateSugaLB)
        Me.UltraTabPageControl4.Controls.Add(Me.uxDatabaseSugaUpgrade)
        Me.UltraTabPageControl4.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl4.Name = "UltraTabPageControl4"
        Me.UltraTabPageControl4.Size = New System.Drawing.Size(485, 535)
        '
        'uxUpdateSugaLB
        '
        Me.uxUpdateSugaLB.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxUpdateSugaLB.FormattingEnabled = True
        Me.uxUpdateSugaLB.HorizontalScrollbar = True
        Me.uxUpdateSugaLB.ItemHeight = 12
        Me.uxUpdateSugaLB.Location = New System.Drawing.Point(12, 78)
        Me.uxUpdateSugaLB.Name = "uxUpdateSugaLB"
        Me.uxUpdateSugaLB.Size = New System.Drawing.Size(466, 436)
        Me.uxUpdateSugaLB.TabIndex = 1
        '
        'uxDatabaseSugaUpgrade
        '
        Me.uxDatabaseSugaUpgrade.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxDatabaseSugaUpgrade.Location = New System.Drawing.Point(126, 28)
        Me.uxDatabaseSugaUpgrade.Name = "uxDatabaseSugaUpgrade"
        Me.uxDatabaseSugaUpgrade.Size = New System.Drawing.Size(258, 37)
        Me.uxDatabaseSugaUpgrade.TabIndex = 0
        Me.uxDatabaseSugaUpgrade.Text = "수가 업데이트"
        '
        'uxStatusBar
        '
        Me.uxStatusBar.Location = New System.Drawing.Point(0, 619)
        Me.uxStatusBar.Name = "uxStatusBar"
        Me.uxStatusBar.Size = New System.Drawing.Size(882, 30)
        Me.uxStatusBar.TabIndex = 1
        Me.uxStatusBar.ViewStyle = CType(4, Infragistics.Win.UltraWinStatusBar.ViewStyle)
        '
        'UltraGroupBox1
        '
        Me.UltraGroupBox1.Controls.Add(Me.uxServerVersionUL)
        Me.UltraGroupBox1.Controls.Add(Me.uxServiceStopUB)
        Me.UltraGroupBox1.Controls.Add(Me.uxServiceStartUB)
        Me.UltraGroupBox1.Controls.Add(Me.uxOpenPrimaryFilePathFolderButt)
        Me.UltraGroupBox1.Controls.Add(Me.uxPrimaryFilePathDBFolderTB)
        Me.UltraGroupBox1.Controls.Add(Me.Label4)
        Me.UltraGroupBox1.Controls.Add(Me.uxServerConnectTestButt)
        Me.UltraGroupBox1.Controls.Add(Me.uxOpenFolderButt)
        Me.UltraGroupBox1.Controls.Add(Me.uxFindSQLServer)
        Me.UltraGroupBox1.Controls.Add(Me.uxRefreshButt)
        Me.UltraGroupBox1.Controls.Add(Me.uxServerNameTB)
        Me.UltraGroupBox1.Controls.Add(Me.Label2)
        Me.UltraGroupBox1.Controls.Add(Me.uxSelectDBFolderButt)
        Me.UltraGroupBox1.Controls.Add(Me.uxDBFolderTB)
        Me.UltraGroupBox1.Controls.Add(Me.uxDetachDBBut)
        Me.UltraGroupBox1.Controls.Add(Me.uxAttachDBBut)
        Me.UltraGroupBox1.Controls.Add(Me.uxDatabaseListBox)
        Me.UltraGroupBox1.Location = New System.Drawing.Point(3, 3)
        Me.UltraGroupBox1.Name = "UltraGroupBox1"
        Me.UltraGroupBox1.Size = New System.Drawing.Size(376, 558)
        Me.UltraGroupBox1.TabIndex = 0
        Me.UltraGroupBox1.ViewStyle = CType(3, Infragistics.Win.Misc.GroupBoxViewStyle)
        '
        'uxServerVersionUL
        '
        Appearance1.BackColor = System.Drawing.Color.Transparent
        Me.uxServerVersionUL.Appearance = Appearance1
        Me.uxServerVersionUL.Font = New System.Drawing.Font("굴림", 8.25!)
        Me.uxServerVersionUL.Location = New System.Drawing.Point(210, 13)
        Me.uxServerVersionUL.Name = "uxServerVersionUL"
        Me.uxServerVersionUL.Size = New System.Drawing.Size(142, 13)
        Me.uxServerVersionUL.TabIndex = 2
        Me.uxServerVersionUL.Text = "서버버전()"
        '
        'uxServiceStopUB
        '
        Me.uxServiceStopUB.Location = New System.Drawing.Point(45, 4)
        Me.uxServiceStopUB.Name = "uxServiceStopUB"
        Me.uxServiceStopUB.Size = New System.Drawing.Size(26, 25)
        Me.uxServiceStopUB.TabIndex = 1
        '
        'uxServiceStartUB
        '
        Me.uxServiceStartUB.Location = New System.Drawing.Point(17, 4)
        Me.uxServiceStartUB.Name = "uxServiceStartUB"
        Me.uxServiceStartUB.Size = New System.Drawing.Size(26, 25)
        Me.uxServiceStartUB.TabIndex = 0
        '
        'uxOpenPrimaryFilePathFolderButt
        '
        Me.uxOpenPrimaryFilePathFolderButt.ButtonStyle = CType(20, Infragistics.Win.UIElementButtonStyle)
        Me.uxOpenPrimaryFilePathFolderButt.Font = New System.Drawing.Font("굴림", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.uxOpenPrimaryFilePathFolderButt.Location = New System.Drawing.Point(16, 133)
        Me.uxOpenPrimaryFilePathFolderButt.Name = "uxOpenPrimaryFilePathFolderButt"
        Me.uxOpenPrimaryFilePathFolderButt.Size = New System.Drawing.Size(147, 23)
        Me.uxOpenPrimaryFilePathFolderButt.TabIndex = 8
        Me.uxOpenPrimaryFilePathFolderButt.Text = "탐색기에서 위의 폴더열기"
        '
        'uxPrimaryFilePathDBFolderTB
        '
        Me.uxPrimaryFilePathDBFolderTB.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxPrimaryFilePathDBFolderTB.BackColor = System.Drawing.Color.YellowGreen
        Me.uxPrimaryFilePathDBFolderTB.Location = New System.Drawing.Point(16, 110)
        Me.uxPrimaryFilePathDBFolderTB.Name = "uxPrimaryFilePathDBFolderTB"
        Me.uxPrimaryFilePathDBFolderTB.ReadOnly = True
        Me.uxPrimaryFilePathDBFolderTB.Size = New System.Drawing.Size(315, 21)
        Me.uxPrimaryFilePathDBFolderTB.TabIndex = 7
        Me.uxPrimaryFilePathDBFolderTB.Text = "C:\OKChartNET\Data_Main"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Location = New System.Drawing.Point(14, 95)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(240, 12)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "현재등록되어 있는 'MasterDB' 의 폴더위치"
        '
        'uxServerConnectTestButt
        '
        Me.uxServerConnectTestButt.ButtonStyle = CType(20, Infragistics.Win.UIElementButtonStyle)
        Me.uxServerConnectTestButt.Font = New System.Drawing.Font("굴림", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.uxServerConnectTestButt.Location = New System.Drawing.Point(254, 59)
        Me.uxServerConnectTestButt.Name = "uxServerConnectTestButt"
        Me.uxServerConnectTestButt.Size = New System.Drawing.Size(72, 23)
        Me.uxServerConnectTestButt.TabIndex = 4
        Me.uxServerConnectTestButt.Text = "연결테스트"
        '
        'uxOpenFolderButt
        '
        Me.uxOpenFolderButt.ButtonStyle = CType(20, Infragistics.Win.UIElementButtonStyle)
        Me.uxOpenFolderButt.Font = New System.Drawing.Font("굴림", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.uxOpenFolderButt.Location = New System.Drawing.Point(14, 211)
        Me.uxOpenFolderButt.Name = "uxOpenFolderButt"
        Me.uxOpenFolderButt.Size = New System.Drawing.Size(147, 23)
        Me.uxOpenFolderButt.TabIndex = 12
        Me.uxOpenFolderButt.Text = "탐색기에서 위의 폴더열기"
        '
        'uxFindSQLServer
        '
        Me.uxFindSQLServer.ButtonStyle = CType(20, Infragistics.Win.UIElementButtonStyle)
        Me.uxFindSQLServer.Location = New System.Drawing.Point(16, 60)
        Me.uxFindSQLServer.Name = "uxFindSQLServer"
        Me.uxFindSQLServer.Size = New System.Drawing.Size(80, 24)
        Me.uxFindSQLServer.TabIndex = 5
        Me.uxFindSQLServer.Text = "서버찾기"
        '
        'uxRefreshButt
        '
        Me.uxRefreshButt.ButtonStyle = CType(20, Infragistics.Win.UIElementButtonStyle)
        Me.uxRefreshButt.Location = New System.Drawing.Point(243, 284)
        Me.uxRefreshButt.Name = "uxRefreshButt"
        Me.uxRefreshButt.Size = New System.Drawing.Size(75, 24)
        Me.uxRefreshButt.TabIndex = 16
        Me.uxRefreshButt.Text = "새로고침"
        '
        'uxServerNameTB
        '
        Me.uxServerNameTB.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxServerNameTB.Location = New System.Drawing.Point(16, 32)
        Me.uxServerNameTB.Name = "uxServerNameTB"
        Me.uxServerNameTB.Size = New System.Drawing.Size(315, 21)
        Me.uxServerNameTB.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Location = New System.Drawing.Point(10, 172)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(357, 12)
        Me.Label2.TabIndex = 9
        Me.Label2.Text = "등록할 데이터가 있는 폴더 (기본:C:\OKChartNET\Data_Main)"
        '
        'uxSelectDBFolderButt
        '
        Me.uxSelectDBFolderButt.ButtonStyle = CType(20, Infragistics.Win.UIElementButtonStyle)
        Me.uxSelectDBFolderButt.Location = New System.Drawing.Point(334, 188)
        Me.uxSelectDBFolderButt.Name = "uxSelectDBFolderButt"
        Me.uxSelectDBFolderButt.Size = New System.Drawing.Size(30, 21)
        Me.uxSelectDBFolderButt.TabIndex = 11
        Me.uxSelectDBFolderButt.Text = "..."
        '
        'uxDBFolderTB
        '
        Me.uxDBFolderTB.Location = New System.Drawing.Point(14, 188)
        Me.uxDBFolderTB.Name = "uxDBFolderTB"
        Me.uxDBFolderTB.ReadOnly = True
        Me.uxDBFolderTB.Size = New System.Drawing.Size(312, 21)
        Me.uxDBFolderTB.TabIndex = 10
        Me.uxDBFolderTB.Text = "C:\OKChartNET\Data_Main"
        '
        'uxDetachDBBut
        '
        Me.uxDetachDBBut.ButtonStyle = CType(20, Infragistics.Win.UIElementButtonStyle)
        Me.uxDetachDBBut.Location = New System.Drawing.Point(125, 246)
        Me.uxDetachDBBut.Name = "uxDetachDBBut"
        Me.uxDetachDBBut.Size = New System.Drawing.Size(102, 28)
        Me.uxDetachDBBut.TabIndex = 14
        Me.uxDetachDBBut.Text = "해제"
        '
        'uxAttachDBBut
        '
        Me.uxAttachDBBut.ButtonStyle = CType(20, Infragistics.Win.UIElementButtonStyle)
        Me.uxAttachDBBut.Location = New System.Drawing.Point(16, 246)
        Me.uxAttachDBBut.Name = "uxAttachDBBut"
        Me.uxAttachDBBut.Size = New System.Drawing.Size(103, 28)
        Me.uxAttachDBBut.TabIndex = 13
        Me.uxAttachDBBut.Text = "등록"
        '
        'uxDatabaseListBox
        '
        Me.uxDatabaseListBox.CheckOnClick = True
        Me.uxDatabaseListBox.Font = New System.Drawing.Font("굴림", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.uxDatabaseListBox.FormattingEnabled = True
        Me.uxDatabaseListBox.HorizontalScrollbar = True
        Me.uxDatabaseListBox.Items.AddRange(New Object() {"BasicPx", "BundlePx", "DBLogs", "EDIHistory", "Holiday", "InsuPx", "Insurace", "InsuUxPx", "MastAdd", "MasterDB", "RecData", "TreatCurrent", "UserInfo"})
        Me.uxDatabaseListBox.Location = New System.Drawing.Point(16, 278)
        Me.uxDatabaseListBox.Name = "uxDatabaseListBox"
        Me.uxDatabaseListBox.Size = New System.Drawing.Size(221, 277)
        Me.uxDatabaseListBox.TabIndex = 15
        Me.uxDatabaseListBox.ThreeDCheckBoxes = True
        '
        'MainForm_Fill_Panel
        '
        Me.MainForm_Fill_Panel.Controls.Add(Me.uxUltraTabControl)
        Me.MainForm_Fill_Panel.Controls.Add(Me.UltraGroupBox1)
        Me.MainForm_Fill_Panel.Cursor = System.Windows.Forms.Cursors.Default
        Me.MainForm_Fill_Panel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MainForm_Fill_Panel.Location = New System.Drawing.Point(8, 58)
        Me.MainForm_Fill_Panel.Name = "MainForm_Fill_Panel"
        Me.MainForm_Fill_Panel.Size = New System.Drawing.Size(866, 561)
        Me.MainForm_Fill_Panel.TabIndex = 0
        '
        'uxUltraTabControl
        '
        Me.uxUltraTabControl.AllowTabClosing = False
        Me.uxUltraTabControl.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxUltraTabControl.Controls.Add(Me.UltraTabSharedControlsPage1)
        Me.uxUltraTabControl.Controls.Add(Me.UltraTabPageControl1)
        Me.uxUltraTabControl.Controls.Add(Me.UltraTabPageControl3)
        Me.uxUltraTabControl.Controls.Add(Me.UltraTabPageControl4)
        Me.uxUltraTabControl.Location = New System.Drawing.Point(376, 3)
        Me.uxUltraTabControl.Name = "uxUltraTabControl"
        Me.uxUltraTabControl.SharedControlsPage = Me.UltraTabSharedControlsPage1
        Me.uxUltraTabControl.Size = New System.Drawing.Size(487, 558)
        Me.uxUltraTabControl.TabIndex = 1
        UltraTab31.TabPage = Me.UltraTabPageControl1
        UltraTab31.Text = "DB 관리"
        UltraTab4.TabPage = Me.UltraTabPageControl3
        UltraTab4.Text = "DB구조업데이트"
        UltraTab5.TabPage = Me.UltraTabPageControl4
        UltraTab5.Text = "DB수가업데이트"
        Me.uxUltraTabControl.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {UltraTab31, UltraTab4, UltraTab5})
        Me.uxUltraTabControl.ViewStyle = CType(4, Infragistics.Win.UltraWinTabControl.ViewStyle)
        '
        'UltraTabSharedControlsPage1
        '
        Me.UltraTabSharedControlsPage1.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabSharedControlsPage1.Name = "UltraTabSharedControlsPage1"
        Me.UltraTabSharedControlsPage1.Size = New System.Drawing.Size(485, 535)
        '
        '_MainForm_Toolbars_Dock_Area_Left
        '
        Me._MainForm_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._MainForm_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._MainForm_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._MainForm_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._MainForm_Toolbars_Dock_Area_Left.InitialResizeAreaExtent = 8
        Me._MainForm_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 58)
        Me._MainForm_Toolbars_Dock_Area_Left.Name = "_MainForm_Toolbars_Dock_Area_Left"
        Me._MainForm_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(8, 561)
        Me._MainForm_Toolbars_Dock_Area_Left.ToolbarsManager = Me.uxUltraToolbarsManager
        '
        'uxUltraToolbarsManager
        '
        Me.uxUltraToolbarsManager.AlwaysShowMenusExpanded = Infragistics.Win.DefaultableBoolean.False
        Me.uxUltraToolbarsManager.DesignerFlags = 1
        Me.uxUltraToolbarsManager.DockWithinContainer = Me
        Me.uxUltraToolbarsManager.DockWithinContainerBaseType = GetType(System.Windows.Forms.Form)
        Me.uxUltraToolbarsManager.FormDisplayStyle = CType(2, Infragistics.Win.UltraWinToolbars.FormDisplayStyle)
        Me.uxUltraToolbarsManager.LockToolbars = True
        Me.uxUltraToolbarsManager.MiniToolbar.ToolRowCount = 1
        Me.uxUltraToolbarsManager.RuntimeCustomizationOptions = CType(7, Infragistics.Win.UltraWinToolbars.RuntimeCustomizationOptions)
        Me.uxUltraToolbarsManager.ShowFullMenusDelay = 500
        Me.uxUltraToolbarsManager.Style = CType(5, Infragistics.Win.UltraWinToolbars.ToolbarStyle)
        UltraToolbar1.DockedColumn = 0
        UltraToolbar1.DockedRow = 0
        UltraToolbar1.FloatingLocation = New System.Drawing.Point(596, 377)
        UltraToolbar1.FloatingSize = New System.Drawing.Size(242, 22)
        UltraToolbar1.IsMainMenuBar = True
        UltraToolbar1.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {PopupMenuTool1, ButtonTool1, ButtonTool2, PopupMenuTool2, ButtonTool3})
        UltraToolbar1.ShowInToolbarList = False
        UltraToolbar1.Text = "uxUltraToolbar"
        Me.uxUltraToolbarsManager.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1})
        Me.uxUltraToolbarsManager.ToolbarSettings.ToolSpacing = 10
        ButtonTool5.SharedPropsInternal.Caption = "종료"
        ButtonTool5.SharedPropsInternal.DisplayStyle = CType(2, Infragistics.Win.UltraWinToolbars.ToolDisplayStyle)
        StateButtonTool2.Checked = True
        StateButtonTool2.MenuDisplayStyle = CType(1, Infragistics.Win.UltraWinToolbars.StateButtonMenuDisplayStyle)
        StateButtonTool2.SharedPropsInternal.Caption = "자동업데이트 사용"
        StateButtonTool2.SharedPropsInternal.Category = "Update"
        StateButtonTool2.SharedPropsInternal.Enabled = False
        StateButtonTool2.SharedPropsInternal.Spring = True
        StateButtonTool2.SharedPropsInternal.ToolTipText = "메인 컴퓨터가 켜져있는동안 업데이트를 체크하고 업그레이드 여부를 알려줍니다."
        ButtonTool6.SharedPropsInternal.Caption = "관리툴 업데이트"
        ButtonTool6.SharedPropsInternal.Category = "Update"
        ButtonTool7.SharedPropsInternal.Caption = "수가 업데이트"
        ButtonTool7.SharedPropsInternal.Category = "Update"
        ButtonTool8.SharedPropsInternal.Caption = "데이터구조 업데이트"
        ButtonTool8.SharedPropsInternal.Category = "Update"
        ButtonTool17.SharedPropsInternal.Caption = "OKRestore"
        ButtonTool17.SharedPropsInternal.DisplayStyle = CType(2, Infragistics.Win.UltraWinToolbars.ToolDisplayStyle)
        ButtonTool9.SharedPropsInternal.Caption = "환경설정"
        ButtonTool9.SharedPropsInternal.DisplayStyle = CType(2, Infragistics.Win.UltraWinToolbars.ToolDisplayStyle)
        ButtonTool10.SharedPropsInternal.Caption = "연결된 컴퓨터 목록"
        ButtonTool11.SharedPropsInternal.Caption = "파일스트림 테이블 체크 및 수리"
        ButtonTool12.SharedPropsInternal.Caption = "일반, 묶음 DB Backup(BasicPx,BundlePx)"
        ButtonTool13.SharedPropsInternal.Caption = "일반, 묶음 DB Restore(BasicPx, BundlePx)"
        PopupMenuTool3.DropDownArrowStyle = CType(0, Infragistics.Win.UltraWinToolbars.DropDownArrowStyle)
        PopupMenuTool3.SharedPropsInternal.Caption = "도구"
        PopupMenuTool3.SharedPropsInternal.DisplayStyle = CType(2, Infragistics.Win.UltraWinToolbars.ToolDisplayStyle)
        PopupMenuTool3.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool14, ButtonTool15, ButtonTool16, ButtonTool18})
        PopupMenuTool4.SharedPropsInternal.Caption = "업데이트"
        PopupMenuTool4.SharedPropsInternal.Category = "Update"
        PopupMenuTool4.SharedPropsInternal.DisplayStyle = CType(2, Infragistics.Win.UltraWinToolbars.ToolDisplayStyle)
        StateButtonTool1.Checked = True
        StateButtonTool1.MenuDisplayStyle = CType(1, Infragistics.Win.UltraWinToolbars.StateButtonMenuDisplayStyle)
        PopupMenuTool4.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {StateButtonTool1})
        Me.uxUltraToolbarsManager.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool5, StateButtonTool2, ButtonTool6, ButtonTool7, ButtonTool8, ButtonTool17, ButtonTool9, ButtonTool10, ButtonTool11, ButtonTool12, ButtonTool13, PopupMenuTool3, PopupMenuTool4})
        '
        '_MainForm_Toolbars_Dock_Area_Right
        '
        Me._MainForm_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._MainForm_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._MainForm_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._MainForm_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._MainForm_Toolbars_Dock_Area_Right.InitialResizeAreaExtent = 8
        Me._MainForm_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(874, 58)
        Me._MainForm_Toolbars_Dock_Area_Right.Name = "_MainForm_Toolbars_Dock_Area_Right"
        Me._MainForm_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(8, 561)
        Me._MainForm_Toolbars_Dock_Area_Right.ToolbarsManager = Me.uxUltraToolbarsManager
        '
        '_MainForm_Toolbars_Dock_Area_Top
        '
        Me._MainForm_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._MainForm_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._MainForm_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._MainForm_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._MainForm_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._MainForm_Toolbars_Dock_Area_Top.Name = "_MainForm_Toolbars_Dock_Area_Top"
        Me._MainForm_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(882, 58)
        Me._MainForm_Toolbars_Dock_Area_Top.ToolbarsManager = Me.uxUltraToolbarsManager
        '
        '_MainForm_Toolbars_Dock_Area_Bottom
        '
        Me._MainForm_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._MainForm_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._MainForm_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._MainForm_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._MainForm_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 619)
        Me._MainForm_Toolbars_Dock_Area_Bottom.Name = "_MainForm_Toolbars_Dock_Area_Bottom"
        Me._MainForm_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(882, 0)
        Me._MainForm_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.uxUltraToolbarsManager
        '
        'UltraToolTipManager1
        '
        Me.UltraToolTipManager1.ContainingControl = Me
        '
        'MainForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.AutoScrollMinSize = New System.Drawing.Size(800, 600)
        Me.ClientSize = New System.Drawing.Size(882, 649)
        Me.Controls.Add(Me.MainForm_Fill_Panel)
        Me.Controls.Add(Me._MainForm_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._MainForm_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._MainForm_Toolbars_Dock_Area_Bottom)
        Me.Controls.Add(Me.uxStatusBar)
        Me.Controls.Add(Me._MainForm_Toolbars_Dock_Area_Top)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "MainForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "OK차트 DB관리툴(.NET버전)"
        Me.UltraExplorerBarContainerControl1.ResumeLayout(False)
        Me.UltraExplorerBarContainerControl1.PerformLayout()
        Me.UltraExplorerBarContainerControl6.ResumeLayout(False)
        CType(Me.uxScheduleBackupUGB, System.ComponentModel.ISupportInitialize).EndInit()
        Me.uxScheduleBackupUGB.ResumeLayout(False)
        Me.uxScheduleBackupUGB.PerformLayout()
        CType(Me.uxHourlyNUD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.uxUseScheduleBackupUltraCheckEditor, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraExplorerBarContainerControl2.ResumeLayout(False)
        Me.UltraExplorerBarContainerControl3.ResumeLayout(False)
        Me.UltraTabPageControl1.ResumeLayout(False)
        CType(Me.uxUltraExplorerBar, System.ComponentModel.ISupportInitialize).EndInit()
        Me.uxUltraExplorerBar.ResumeLayout(False)
        Me.uxUltraExplorerBar.PerformLayout()
        Me.UltraTabPageControl3.ResumeLayout(False)
        Me.UltraTabPageControl3.PerformLayout()
        Me.UltraTabPageControl4.ResumeLayout(False)
        CType(Me.uxStatusBar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UltraGroupBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraGroupBox1.ResumeLayout(False)
        Me.UltraGroupBox1.PerformLayout()
        Me.MainForm_Fill_Panel.ResumeLayout(False)
        CType(Me.uxUltraTabControl, System.ComponentModel.ISupportInitialize).EndInit()
        Me.uxUltraTabControl.ResumeLayout(False)
        CType(Me.uxUltraToolbarsManager, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
