<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UserMemoForm
    Inherits System.Windows.Forms.Form

    'Form은 Dispose를 재정의하여 구성 요소 목록을 정리합니다.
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
    '수정하려면 Windows Form 디자이너를 사용하십시오.  
    '코드 편집기를 사용하여 수정하지 마십시오.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraGridBand2 As Infragistics.Win.UltraWinGrid.UltraGridBand = New Infragistics.Win.UltraWinGrid.UltraGridBand("Band 0", -1)
        Dim UltraGridColumn8 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("PK")
        Dim Appearance19 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance20 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraGridColumn9 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("UserID")
        Dim UltraGridColumn10 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("MemoRegDte")
        Dim UltraGridColumn11 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("MemoTitle")
        Dim UltraGridColumn12 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Memo")
        Dim Appearance21 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance22 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance23 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance24 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance25 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance26 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance27 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance28 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UserMemoForm))
        Me.StatusBar = New Infragistics.Win.UltraWinStatusBar.UltraStatusBar()
        Me.SplitContainer = New System.Windows.Forms.SplitContainer()
        Me.ugrdMemo = New Infragistics.Win.UltraWinGrid.UltraGrid()
        Me.rtfMemo = New System.Windows.Forms.RichTextBox()
        Me.ContextMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.i잘라내기 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.i복사하기 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.i붙혀넣기 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.chk항상위에 = New System.Windows.Forms.CheckBox()
        Me.btn색깔 = New Infragistics.Win.Misc.UltraButton()
        Me.btn글자 = New Infragistics.Win.Misc.UltraButton()
        Me.btn삭제 = New Infragistics.Win.Misc.UltraButton()
        Me.btn저장 = New Infragistics.Win.Misc.UltraButton()
        Me.btn새문서 = New Infragistics.Win.Misc.UltraButton()
        Me.btn수정취소 = New Infragistics.Win.Misc.UltraButton()
        Me.btn새로고침 = New Infragistics.Win.Misc.UltraButton()
        Me.ColorDialog = New System.Windows.Forms.ColorDialog()
        Me.FontDialog = New System.Windows.Forms.FontDialog()
        Me.SplitContainer.Panel1.SuspendLayout()
        Me.SplitContainer.Panel2.SuspendLayout()
        Me.SplitContainer.SuspendLayout()
        CType(Me.ugrdMemo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenu.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'StatusBar
        '
        Me.StatusBar.BorderStyle = Infragistics.Win.UIElementBorderStyle.WindowsVista
        Me.StatusBar.BorderStylePanel = Infragistics.Win.UIElementBorderStyle.WindowsVista
        Me.StatusBar.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Borderless
        Me.StatusBar.Location = New System.Drawing.Point(0, 650)
        Me.StatusBar.Name = "StatusBar"
        Me.StatusBar.ResizeStyle = Infragistics.Win.UltraWinStatusBar.ResizeStyle.Default
        Me.StatusBar.Size = New System.Drawing.Size(892, 23)
        Me.StatusBar.SizeGripVisible = Infragistics.Win.DefaultableBoolean.[False]
        Me.StatusBar.TabIndex = 2
        Me.StatusBar.ViewStyle = Infragistics.Win.UltraWinStatusBar.ViewStyle.Office2003
        '
        'SplitContainer
        '
        Me.SplitContainer.BackColor = System.Drawing.SystemColors.ControlLight
        Me.SplitContainer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer.ForeColor = System.Drawing.SystemColors.ControlLight
        Me.SplitContainer.Location = New System.Drawing.Point(0, 39)
        Me.SplitContainer.Name = "SplitContainer"
        '
        'SplitContainer.Panel1
        '
        Me.SplitContainer.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.SplitContainer.Panel1.Controls.Add(Me.ugrdMemo)
        '
        'SplitContainer.Panel2
        '
        Me.SplitContainer.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.SplitContainer.Panel2.Controls.Add(Me.rtfMemo)
        Me.SplitContainer.Size = New System.Drawing.Size(892, 611)
        Me.SplitContainer.SplitterDistance = 292
        Me.SplitContainer.SplitterWidth = 2
        Me.SplitContainer.TabIndex = 1
        '
        'ugrdMemo
        '
        Appearance3.BackColor = System.Drawing.Color.White
        Me.ugrdMemo.DisplayLayout.Appearance = Appearance3
        Me.ugrdMemo.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ExtendLastColumn
        UltraGridColumn8.AutoCompleteMode = Infragistics.Win.AutoCompleteMode.Append
        UltraGridColumn8.ButtonDisplayStyle = Infragistics.Win.UltraWinGrid.ButtonDisplayStyle.Always
        UltraGridColumn8.CellActivation = Infragistics.Win.UltraWinGrid.Activation.ActivateOnly
        Appearance19.FontData.SizeInPoints = 8.0!
        Appearance19.TextTrimming = Infragistics.Win.TextTrimming.None
        UltraGridColumn8.CellAppearance = Appearance19
        Appearance20.TextTrimming = Infragistics.Win.TextTrimming.None
        UltraGridColumn8.Header.Appearance = Appearance20
        UltraGridColumn8.Header.VisiblePosition = 0
        UltraGridColumn8.Hidden = True
        UltraGridColumn8.Width = 58
        UltraGridColumn9.AutoCompleteMode = Infragistics.Win.AutoCompleteMode.Append
        UltraGridColumn9.Header.VisiblePosition = 1
        UltraGridColumn9.Hidden = True
        UltraGridColumn9.Width = 79
        UltraGridColumn10.AutoCompleteMode = Infragistics.Win.AutoCompleteMode.Append
        UltraGridColumn10.CellActivation = Infragistics.Win.UltraWinGrid.Activation.ActivateOnly
        UltraGridColumn10.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.EditAndSelectText
        UltraGridColumn10.Header.Caption = "작성일자"
        UltraGridColumn10.Header.VisiblePosition = 2
        UltraGridColumn10.MaskInput = "{date} hh:mm"
        UltraGridColumn10.Width = 129
        UltraGridColumn11.AutoCompleteMode = Infragistics.Win.AutoCompleteMode.Append
        UltraGridColumn11.Header.Caption = "제목"
        UltraGridColumn11.Header.VisiblePosition = 3
        UltraGridColumn12.AutoCompleteMode = Infragistics.Win.AutoCompleteMode.Append
        UltraGridColumn12.Header.VisiblePosition = 4
        UltraGridColumn12.Hidden = True
        UltraGridBand2.Columns.AddRange(New Object() {UltraGridColumn8, UltraGridColumn9, UltraGridColumn10, UltraGridColumn11, UltraGridColumn12})
        Appearance21.BackColor = System.Drawing.Color.White
        Appearance21.BackColor2 = System.Drawing.Color.LightSteelBlue
        Appearance21.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance21.TextHAlignAsString = "Center"
        UltraGridBand2.Override.HeaderAppearance = Appearance21
        Me.ugrdMemo.DisplayLayout.BandsSerializer.Add(UltraGridBand2)
        Me.ugrdMemo.DisplayLayout.InterBandSpacing = 1
        Me.ugrdMemo.DisplayLayout.MaxColScrollRegions = 1
        Me.ugrdMemo.DisplayLayout.MaxRowScrollRegions = 1
        Me.ugrdMemo.DisplayLayout.Override.AllowDelete = Infragistics.Win.DefaultableBoolean.[False]
        Appearance22.BackColor = System.Drawing.Color.Transparent
        Me.ugrdMemo.DisplayLayout.Override.CardAreaAppearance = Appearance22
        Me.ugrdMemo.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.CellSelect
        Appearance23.BackColor = System.Drawing.Color.White
        Appearance23.BackColor2 = System.Drawing.Color.LightSteelBlue
        Appearance23.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance23.ForeColor = System.Drawing.Color.Black
        Appearance23.TextHAlignAsString = "Left"
        Appearance23.ThemedElementAlpha = Infragistics.Win.Alpha.Transparent
        Me.ugrdMemo.DisplayLayout.Override.HeaderAppearance = Appearance23
        Me.ugrdMemo.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        Appearance24.BorderColor = System.Drawing.Color.LightSteelBlue
        Me.ugrdMemo.DisplayLayout.Override.RowAppearance = Appearance24
        Appearance25.BackColor = System.Drawing.Color.White
        Appearance25.BackColor2 = System.Drawing.Color.LightSteelBlue
        Appearance25.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Me.ugrdMemo.DisplayLayout.Override.RowSelectorAppearance = Appearance25
        Me.ugrdMemo.DisplayLayout.Override.RowSelectorWidth = 10
        Me.ugrdMemo.DisplayLayout.Override.RowSpacingBefore = 0
        Appearance26.BackColor = System.Drawing.Color.White
        Appearance26.BackColor2 = System.Drawing.Color.LightSteelBlue
        Appearance26.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance26.ForeColor = System.Drawing.Color.Black
        Me.ugrdMemo.DisplayLayout.Override.SelectedRowAppearance = Appearance26
        Me.ugrdMemo.DisplayLayout.RowConnectorColor = System.Drawing.Color.LightSteelBlue
        Me.ugrdMemo.DisplayLayout.RowConnectorStyle = Infragistics.Win.UltraWinGrid.RowConnectorStyle.Solid
        Me.ugrdMemo.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToFill
        Me.ugrdMemo.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate
        Me.ugrdMemo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ugrdMemo.Font = New System.Drawing.Font("굴림", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.ugrdMemo.ImeMode = System.Windows.Forms.ImeMode.Hangul
        Me.ugrdMemo.Location = New System.Drawing.Point(0, 0)
        Me.ugrdMemo.Margin = New System.Windows.Forms.Padding(0)
        Me.ugrdMemo.Name = "ugrdMemo"
        Me.ugrdMemo.Size = New System.Drawing.Size(292, 611)
        Me.ugrdMemo.TabIndex = 0
        Me.ugrdMemo.TabStop = False
        Me.ugrdMemo.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'rtfMemo
        '
        Me.rtfMemo.ContextMenuStrip = Me.ContextMenu
        Me.rtfMemo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.rtfMemo.ImeMode = System.Windows.Forms.ImeMode.Hangul
        Me.rtfMemo.Location = New System.Drawing.Point(0, 0)
        Me.rtfMemo.Name = "rtfMemo"
        Me.rtfMemo.Size = New System.Drawing.Size(598, 611)
        Me.rtfMemo.TabIndex = 0
        Me.rtfMemo.Text = ""
        '
        'ContextMenu
        '
        Me.ContextMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.i잘라내기, Me.ToolStripSeparator3, Me.i복사하기, Me.ToolStripSeparator2, Me.i붙혀넣기})
        Me.ContextMenu.Name = "ContextMenu"
        Me.ContextMenu.Size = New System.Drawing.Size(123, 82)
        '
        'i잘라내기
        '
        Me.i잘라내기.Name = "i잘라내기"
        Me.i잘라내기.Size = New System.Drawing.Size(122, 22)
        Me.i잘라내기.Text = "잘라내기"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(119, 6)
        '
        'i복사하기
        '
        Me.i복사하기.Name = "i복사하기"
        Me.i복사하기.Size = New System.Drawing.Size(122, 22)
        Me.i복사하기.Text = "복사"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(119, 6)
        '
        'i붙혀넣기
        '
        Me.i붙혀넣기.Name = "i붙혀넣기"
        Me.i붙혀넣기.Size = New System.Drawing.Size(122, 22)
        Me.i붙혀넣기.Text = "붙여넣기"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.chk항상위에)
        Me.Panel2.Controls.Add(Me.btn색깔)
        Me.Panel2.Controls.Add(Me.btn글자)
        Me.Panel2.Controls.Add(Me.btn삭제)
        Me.Panel2.Controls.Add(Me.btn저장)
        Me.Panel2.Controls.Add(Me.btn새문서)
        Me.Panel2.Controls.Add(Me.btn수정취소)
        Me.Panel2.Controls.Add(Me.btn새로고침)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(892, 39)
        Me.Panel2.TabIndex = 0
        '
        'chk항상위에
        '
        Me.chk항상위에.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.chk항상위에.AutoSize = True
        Me.chk항상위에.Location = New System.Drawing.Point(808, 12)
        Me.chk항상위에.Name = "chk항상위에"
        Me.chk항상위에.Size = New System.Drawing.Size(72, 16)
        Me.chk항상위에.TabIndex = 0
        Me.chk항상위에.Text = "항상위에"
        Me.chk항상위에.UseVisualStyleBackColor = False
        Me.chk항상위에.Visible = False
        '
        'btn색깔
        '
        Me.btn색깔.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Borderless
        Me.btn색깔.Location = New System.Drawing.Point(483, 6)
        Me.btn색깔.Name = "btn색깔"
        Me.btn색깔.ShowOutline = False
        Me.btn색깔.Size = New System.Drawing.Size(62, 28)
        Me.btn색깔.TabIndex = 6
        Me.btn색깔.Text = "색깔"
        Me.btn색깔.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'btn글자
        '
        Me.btn글자.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Borderless
        Me.btn글자.Location = New System.Drawing.Point(415, 6)
        Me.btn글자.Name = "btn글자"
        Me.btn글자.ShowOutline = False
        Me.btn글자.Size = New System.Drawing.Size(62, 28)
        Me.btn글자.TabIndex = 5
        Me.btn글자.Text = "글자"
        Me.btn글자.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'btn삭제
        '
        Me.btn삭제.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Borderless
        Me.btn삭제.Location = New System.Drawing.Point(219, 6)
        Me.btn삭제.Name = "btn삭제"
        Me.btn삭제.ShowOutline = False
        Me.btn삭제.Size = New System.Drawing.Size(62, 28)
        Me.btn삭제.TabIndex = 3
        Me.btn삭제.Text = "삭제"
        Me.btn삭제.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'btn저장
        '
        Appearance27.BackColor = System.Drawing.Color.CornflowerBlue
        Appearance27.BackColor2 = System.Drawing.Color.Blue
        Appearance27.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance27.ForeColor = System.Drawing.Color.Yellow
        Appearance27.TextHAlignAsString = "Center"
        Appearance27.TextTrimming = Infragistics.Win.TextTrimming.None
        Appearance27.TextVAlignAsString = "Middle"
        Me.btn저장.Appearance = Appearance27
        Me.btn저장.ButtonStyle = Infragistics.Win.UIElementButtonStyle.FlatBorderless
        Me.btn저장.Font = New System.Drawing.Font("굴림", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.btn저장.Location = New System.Drawing.Point(80, 6)
        Me.btn저장.Name = "btn저장"
        Me.btn저장.ShowFocusRect = False
        Me.btn저장.Size = New System.Drawing.Size(62, 28)
        Me.btn저장.TabIndex = 1
        Me.btn저장.Text = "저장"
        Me.btn저장.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'btn새문서
        '
        Appearance28.BackColor = System.Drawing.Color.CornflowerBlue
        Appearance28.BackColor2 = System.Drawing.Color.Blue
        Appearance28.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance28.ForeColor = System.Drawing.Color.Yellow
        Appearance28.TextHAlignAsString = "Center"
        Appearance28.TextTrimming = Infragistics.Win.TextTrimming.None
        Appearance28.TextVAlignAsString = "Middle"
        Me.btn새문서.Appearance = Appearance28
        Me.btn새문서.ButtonStyle = Infragistics.Win.UIElementButtonStyle.FlatBorderless
        Me.btn새문서.Font = New System.Drawing.Font("굴림", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.btn새문서.Location = New System.Drawing.Point(9, 6)
        Me.btn새문서.Name = "btn새문서"
        Me.btn새문서.ShowFocusRect = False
        Me.btn새문서.Size = New System.Drawing.Size(62, 28)
        Me.btn새문서.TabIndex = 0
        Me.btn새문서.Text = "새문서"
        Me.btn새문서.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'btn수정취소
        '
        Me.btn수정취소.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Borderless
        Me.btn수정취소.Location = New System.Drawing.Point(153, 6)
        Me.btn수정취소.Name = "btn수정취소"
        Me.btn수정취소.ShowOutline = False
        Me.btn수정취소.Size = New System.Drawing.Size(62, 28)
        Me.btn수정취소.TabIndex = 2
        Me.btn수정취소.Text = "수정취소"
        Me.btn수정취소.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'btn새로고침
        '
        Me.btn새로고침.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Borderless
        Me.btn새로고침.Location = New System.Drawing.Point(293, 6)
        Me.btn새로고침.Name = "btn새로고침"
        Me.btn새로고침.ShowOutline = False
        Me.btn새로고침.Size = New System.Drawing.Size(62, 28)
        Me.btn새로고침.TabIndex = 4
        Me.btn새로고침.Text = "새로고침"
        Me.btn새로고침.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'FontDialog
        '
        Me.FontDialog.Color = System.Drawing.SystemColors.ControlText
        '
        'UserMemoForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(892, 673)
        Me.Controls.Add(Me.SplitContainer)
        Me.Controls.Add(Me.StatusBar)
        Me.Controls.Add(Me.Panel2)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "UserMemoForm"
        Me.Text = "진료의별 메모"
        Me.SplitContainer.Panel1.ResumeLayout(False)
        Me.SplitContainer.Panel2.ResumeLayout(False)
        Me.SplitContainer.ResumeLayout(False)
        CType(Me.ugrdMemo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenu.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents StatusBar As Infragistics.Win.UltraWinStatusBar.UltraStatusBar
    Friend WithEvents SplitContainer As System.Windows.Forms.SplitContainer
    Friend WithEvents ugrdMemo As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents btn삭제 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btn저장 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btn새문서 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btn수정취소 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btn새로고침 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btn색깔 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btn글자 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents rtfMemo As System.Windows.Forms.RichTextBox
    Friend WithEvents ColorDialog As System.Windows.Forms.ColorDialog
    Friend WithEvents FontDialog As System.Windows.Forms.FontDialog
    Friend WithEvents chk항상위에 As System.Windows.Forms.CheckBox
    Friend WithEvents ContextMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents i잘라내기 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents i복사하기 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents i붙혀넣기 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
End Class
