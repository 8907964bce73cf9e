<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BlackNewCustomerForm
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
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraGridBand1 As Infragistics.Win.UltraWinGrid.UltraGridBand = New Infragistics.Win.UltraWinGrid.UltraGridBand("Band 0", -1)
        Dim UltraGridColumn1 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("PK")
        Dim UltraGridColumn2 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Name")
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraGridColumn3 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Birthyear")
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance12 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraGridColumn4 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Contents")
        Dim Appearance13 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance14 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance15 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance16 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance17 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance18 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance19 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance20 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance21 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance22 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance23 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance24 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(BlackNewCustomerForm))
        Dim Appearance25 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Me.UltraStatusBar1 = New Infragistics.Win.UltraWinStatusBar.UltraStatusBar
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.txt출생년도 = New Infragistics.Win.UltraWinMaskedEdit.UltraMaskedEdit
        Me.UltraLabel3 = New Infragistics.Win.Misc.UltraLabel
        Me.txt메모 = New System.Windows.Forms.TextBox
        Me.UltraLabel2 = New Infragistics.Win.Misc.UltraLabel
        Me.txt환자이름 = New System.Windows.Forms.TextBox
        Me.UltraLabel1 = New Infragistics.Win.Misc.UltraLabel
        Me.btn저장 = New Infragistics.Win.Misc.UltraButton
        Me.btn삭제 = New Infragistics.Win.Misc.UltraButton
        Me.btn추가 = New Infragistics.Win.Misc.UltraButton
        Me.ugrd환자목록 = New Infragistics.Win.UltraWinGrid.UltraGrid
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.UltraFormattedLinkLabel1 = New Infragistics.Win.FormattedLinkLabel.UltraFormattedLinkLabel
        Me.UltraLabel4 = New Infragistics.Win.Misc.UltraLabel
        Me.Panel1.SuspendLayout()
        CType(Me.ugrd환자목록, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'UltraStatusBar1
        '
        Me.UltraStatusBar1.Location = New System.Drawing.Point(0, 618)
        Me.UltraStatusBar1.Name = "UltraStatusBar1"
        Me.UltraStatusBar1.Size = New System.Drawing.Size(766, 23)
        Me.UltraStatusBar1.TabIndex = 3
        Me.UltraStatusBar1.Text = "  [F9]=추가  [F10]=저장  [F12]=종료"
        Me.UltraStatusBar1.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        Me.UltraStatusBar1.ViewStyle = Infragistics.Win.UltraWinStatusBar.ViewStyle.Office2007
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.txt출생년도)
        Me.Panel1.Controls.Add(Me.UltraLabel3)
        Me.Panel1.Controls.Add(Me.txt메모)
        Me.Panel1.Controls.Add(Me.UltraLabel2)
        Me.Panel1.Controls.Add(Me.txt환자이름)
        Me.Panel1.Controls.Add(Me.UltraLabel1)
        Me.Panel1.Controls.Add(Me.btn저장)
        Me.Panel1.Controls.Add(Me.btn삭제)
        Me.Panel1.Controls.Add(Me.btn추가)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel1.Location = New System.Drawing.Point(566, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(200, 618)
        Me.Panel1.TabIndex = 2
        '
        'txt출생년도
        '
        Appearance1.BorderColor = System.Drawing.Color.Black
        Appearance1.TextHAlignAsString = "Right"
        Me.txt출생년도.Appearance = Appearance1
        Me.txt출생년도.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.txt출생년도.EditAs = Infragistics.Win.UltraWinMaskedEdit.EditAsType.[String]
        Me.txt출생년도.InputMask = "nnnn"
        Me.txt출생년도.Location = New System.Drawing.Point(73, 73)
        Me.txt출생년도.Name = "txt출생년도"
        Me.txt출생년도.Size = New System.Drawing.Size(99, 21)
        Me.txt출생년도.TabIndex = 6
        Me.txt출생년도.TabNavigation = Infragistics.Win.UltraWinMaskedEdit.MaskedEditTabNavigation.NextControl
        Me.txt출생년도.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'UltraLabel3
        '
        Appearance2.TextHAlignAsString = "Center"
        Appearance2.TextVAlignAsString = "Middle"
        Me.UltraLabel3.Appearance = Appearance2
        Me.UltraLabel3.BorderStyleInner = Infragistics.Win.UIElementBorderStyle.Rounded4
        Me.UltraLabel3.BorderStyleOuter = Infragistics.Win.UIElementBorderStyle.None
        Me.UltraLabel3.Location = New System.Drawing.Point(5, 102)
        Me.UltraLabel3.Name = "UltraLabel3"
        Me.UltraLabel3.Size = New System.Drawing.Size(71, 22)
        Me.UltraLabel3.TabIndex = 7
        Me.UltraLabel3.Text = "경고메시지"
        Me.UltraLabel3.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'txt메모
        '
        Me.txt메모.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txt메모.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txt메모.ImeMode = System.Windows.Forms.ImeMode.Hangul
        Me.txt메모.Location = New System.Drawing.Point(8, 127)
        Me.txt메모.Multiline = True
        Me.txt메모.Name = "txt메모"
        Me.txt메모.Size = New System.Drawing.Size(186, 485)
        Me.txt메모.TabIndex = 8
        '
        'UltraLabel2
        '
        Appearance3.TextHAlignAsString = "Center"
        Appearance3.TextVAlignAsString = "Middle"
        Me.UltraLabel2.Appearance = Appearance3
        Me.UltraLabel2.BorderStyleInner = Infragistics.Win.UIElementBorderStyle.Rounded4
        Me.UltraLabel2.BorderStyleOuter = Infragistics.Win.UIElementBorderStyle.None
        Me.UltraLabel2.Location = New System.Drawing.Point(7, 74)
        Me.UltraLabel2.Name = "UltraLabel2"
        Me.UltraLabel2.Size = New System.Drawing.Size(58, 22)
        Me.UltraLabel2.TabIndex = 5
        Me.UltraLabel2.Text = "출생년도"
        Me.UltraLabel2.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'txt환자이름
        '
        Me.txt환자이름.BackColor = System.Drawing.Color.White
        Me.txt환자이름.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txt환자이름.ImeMode = System.Windows.Forms.ImeMode.Hangul
        Me.txt환자이름.Location = New System.Drawing.Point(73, 46)
        Me.txt환자이름.Name = "txt환자이름"
        Me.txt환자이름.Size = New System.Drawing.Size(99, 21)
        Me.txt환자이름.TabIndex = 4
        '
        'UltraLabel1
        '
        Appearance4.TextHAlignAsString = "Center"
        Appearance4.TextVAlignAsString = "Middle"
        Me.UltraLabel1.Appearance = Appearance4
        Me.UltraLabel1.BorderStyleInner = Infragistics.Win.UIElementBorderStyle.Rounded4
        Me.UltraLabel1.BorderStyleOuter = Infragistics.Win.UIElementBorderStyle.None
        Me.UltraLabel1.Location = New System.Drawing.Point(9, 46)
        Me.UltraLabel1.Name = "UltraLabel1"
        Me.UltraLabel1.Size = New System.Drawing.Size(33, 22)
        Me.UltraLabel1.TabIndex = 3
        Me.UltraLabel1.Text = "이름 "
        Me.UltraLabel1.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'btn저장
        '
        Appearance5.BackColor = System.Drawing.Color.CornflowerBlue
        Appearance5.BackColor2 = System.Drawing.Color.Blue
        Appearance5.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance5.ForeColor = System.Drawing.Color.Yellow
        Appearance5.TextHAlignAsString = "Center"
        Appearance5.TextTrimming = Infragistics.Win.TextTrimming.None
        Appearance5.TextVAlignAsString = "Middle"
        Me.btn저장.Appearance = Appearance5
        Me.btn저장.ButtonStyle = Infragistics.Win.UIElementButtonStyle.FlatBorderless
        Me.btn저장.Font = New System.Drawing.Font("굴림", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.btn저장.Location = New System.Drawing.Point(57, 3)
        Me.btn저장.Name = "btn저장"
        Me.btn저장.ShowFocusRect = False
        Me.btn저장.ShowOutline = False
        Me.btn저장.Size = New System.Drawing.Size(47, 22)
        Me.btn저장.TabIndex = 1
        Me.btn저장.TabStop = False
        Me.btn저장.Text = "저장"
        Me.btn저장.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'btn삭제
        '
        Appearance6.TextVAlignAsString = "Top"
        Me.btn삭제.Appearance = Appearance6
        Me.btn삭제.ButtonStyle = Infragistics.Win.UIElementButtonStyle.ButtonSoft
        Me.btn삭제.Font = New System.Drawing.Font("굴림", 9.0!)
        Me.btn삭제.Location = New System.Drawing.Point(110, 3)
        Me.btn삭제.Margin = New System.Windows.Forms.Padding(0)
        Me.btn삭제.Name = "btn삭제"
        Me.btn삭제.Size = New System.Drawing.Size(47, 22)
        Me.btn삭제.TabIndex = 2
        Me.btn삭제.TabStop = False
        Me.btn삭제.Text = "삭제"
        Me.btn삭제.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'btn추가
        '
        Appearance7.BackColor = System.Drawing.Color.CornflowerBlue
        Appearance7.BackColor2 = System.Drawing.Color.Blue
        Appearance7.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance7.ForeColor = System.Drawing.Color.Yellow
        Appearance7.TextHAlignAsString = "Center"
        Appearance7.TextTrimming = Infragistics.Win.TextTrimming.None
        Appearance7.TextVAlignAsString = "Middle"
        Me.btn추가.Appearance = Appearance7
        Me.btn추가.ButtonStyle = Infragistics.Win.UIElementButtonStyle.FlatBorderless
        Me.btn추가.Font = New System.Drawing.Font("굴림", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.btn추가.Location = New System.Drawing.Point(7, 3)
        Me.btn추가.Name = "btn추가"
        Me.btn추가.ShowFocusRect = False
        Me.btn추가.ShowOutline = False
        Me.btn추가.Size = New System.Drawing.Size(47, 22)
        Me.btn추가.TabIndex = 0
        Me.btn추가.TabStop = False
        Me.btn추가.Text = "추가"
        Me.btn추가.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'ugrd환자목록
        '
        Me.ugrd환자목록.DisplayLayout.AddNewBox.BorderStyle = Infragistics.Win.UIElementBorderStyle.None
        Me.ugrd환자목록.DisplayLayout.AddNewBox.Prompt = " "
        Me.ugrd환자목록.DisplayLayout.AddNewBox.Style = Infragistics.Win.UltraWinGrid.AddNewBoxStyle.Compact
        Appearance8.BackColor = System.Drawing.SystemColors.Window
        Me.ugrd환자목록.DisplayLayout.Appearance = Appearance8
        Me.ugrd환자목록.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ExtendLastColumn
        UltraGridBand1.AddButtonCaption = "추가"
        UltraGridColumn1.AutoCompleteMode = Infragistics.Win.AutoCompleteMode.Append
        UltraGridColumn1.Header.VisiblePosition = 0
        UltraGridColumn1.Hidden = True
        UltraGridColumn1.Width = 46
        UltraGridColumn2.AutoCompleteMode = Infragistics.Win.AutoCompleteMode.Append
        UltraGridColumn2.CellActivation = Infragistics.Win.UltraWinGrid.Activation.Disabled
        Appearance9.TextHAlignAsString = "Center"
        Appearance9.TextVAlignAsString = "Middle"
        UltraGridColumn2.CellAppearance = Appearance9
        UltraGridColumn2.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.RowSelect
        Appearance10.TextHAlignAsString = "Center"
        Appearance10.TextVAlignAsString = "Middle"
        UltraGridColumn2.Header.Appearance = Appearance10
        UltraGridColumn2.Header.Caption = "이름"
        UltraGridColumn2.Header.VisiblePosition = 1
        UltraGridColumn2.RowLayoutColumnInfo.PreferredCellSize = New System.Drawing.Size(87, 0)
        UltraGridColumn3.AutoCompleteMode = Infragistics.Win.AutoCompleteMode.Append
        UltraGridColumn3.CellActivation = Infragistics.Win.UltraWinGrid.Activation.Disabled
        Appearance11.TextHAlignAsString = "Center"
        Appearance11.TextVAlignAsString = "Middle"
        UltraGridColumn3.CellAppearance = Appearance11
        UltraGridColumn3.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.RowSelect
        Appearance12.TextHAlignAsString = "Center"
        Appearance12.TextVAlignAsString = "Middle"
        UltraGridColumn3.Header.Appearance = Appearance12
        UltraGridColumn3.Header.Caption = "출생년도"
        UltraGridColumn3.Header.VisiblePosition = 2
        UltraGridColumn3.RowLayoutColumnInfo.PreferredCellSize = New System.Drawing.Size(85, 0)
        UltraGridColumn4.AutoCompleteMode = Infragistics.Win.AutoCompleteMode.Append
        UltraGridColumn4.CellActivation = Infragistics.Win.UltraWinGrid.Activation.Disabled
        UltraGridColumn4.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.RowSelect
        Appearance13.TextHAlignAsString = "Center"
        Appearance13.TextVAlignAsString = "Middle"
        UltraGridColumn4.Header.Appearance = Appearance13
        UltraGridColumn4.Header.Caption = "경고메시지"
        UltraGridColumn4.Header.VisiblePosition = 3
        UltraGridBand1.Columns.AddRange(New Object() {UltraGridColumn1, UltraGridColumn2, UltraGridColumn3, UltraGridColumn4})
        UltraGridBand1.Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.[True]
        UltraGridBand1.Override.RowSelectorHeaderStyle = Infragistics.Win.UltraWinGrid.RowSelectorHeaderStyle.SeparateElement
        UltraGridBand1.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.[True]
        UltraGridBand1.RowLayoutStyle = Infragistics.Win.UltraWinGrid.RowLayoutStyle.ColumnLayout
        Me.ugrd환자목록.DisplayLayout.BandsSerializer.Add(UltraGridBand1)
        Me.ugrd환자목록.DisplayLayout.CaptionVisible = Infragistics.Win.DefaultableBoolean.[False]
        Appearance14.BackColor = System.Drawing.SystemColors.ActiveBorder
        Appearance14.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance14.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance14.BorderColor = System.Drawing.SystemColors.Window
        Me.ugrd환자목록.DisplayLayout.GroupByBox.Appearance = Appearance14
        Appearance15.ForeColor = System.Drawing.SystemColors.GrayText
        Me.ugrd환자목록.DisplayLayout.GroupByBox.BandLabelAppearance = Appearance15
        Me.ugrd환자목록.DisplayLayout.GroupByBox.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Appearance16.BackColor = System.Drawing.SystemColors.ControlLightLight
        Appearance16.BackColor2 = System.Drawing.SystemColors.Control
        Appearance16.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance16.ForeColor = System.Drawing.SystemColors.GrayText
        Me.ugrd환자목록.DisplayLayout.GroupByBox.PromptAppearance = Appearance16
        Me.ugrd환자목록.DisplayLayout.MaxColScrollRegions = 1
        Me.ugrd환자목록.DisplayLayout.MaxRowScrollRegions = 1
        Appearance17.BackColor = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(255, Byte), Integer))
        Appearance17.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ugrd환자목록.DisplayLayout.Override.ActiveCellAppearance = Appearance17
        Appearance18.BackColor = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(255, Byte), Integer))
        Appearance18.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ugrd환자목록.DisplayLayout.Override.ActiveRowAppearance = Appearance18
        Me.ugrd환자목록.DisplayLayout.Override.AllowDelete = Infragistics.Win.DefaultableBoolean.[False]
        Me.ugrd환자목록.DisplayLayout.Override.BorderStyleCell = Infragistics.Win.UIElementBorderStyle.Solid
        Me.ugrd환자목록.DisplayLayout.Override.BorderStyleRow = Infragistics.Win.UIElementBorderStyle.Solid
        Appearance19.BackColor = System.Drawing.SystemColors.Window
        Me.ugrd환자목록.DisplayLayout.Override.CardAreaAppearance = Appearance19
        Me.ugrd환자목록.DisplayLayout.Override.CellPadding = 5
        Appearance20.BackColor = System.Drawing.SystemColors.Control
        Appearance20.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance20.BackGradientAlignment = Infragistics.Win.GradientAlignment.Element
        Appearance20.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance20.BorderColor = System.Drawing.SystemColors.Window
        Me.ugrd환자목록.DisplayLayout.Override.GroupByRowAppearance = Appearance20
        Appearance21.TextHAlignAsString = "Left"
        Me.ugrd환자목록.DisplayLayout.Override.HeaderAppearance = Appearance21
        Me.ugrd환자목록.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortSingle
        Me.ugrd환자목록.DisplayLayout.Override.HeaderStyle = Infragistics.Win.HeaderStyle.WindowsXPCommand
        Appearance22.BackColor = System.Drawing.SystemColors.Window
        Appearance22.BorderColor = System.Drawing.Color.Silver
        Me.ugrd환자목록.DisplayLayout.Override.RowAppearance = Appearance22
        Me.ugrd환자목록.DisplayLayout.Override.RowSelectorNumberStyle = Infragistics.Win.UltraWinGrid.RowSelectorNumberStyle.RowIndex
        Me.ugrd환자목록.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.[True]
        Me.ugrd환자목록.DisplayLayout.Override.RowSelectorWidth = 30
        Appearance23.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Appearance23.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ugrd환자목록.DisplayLayout.Override.SelectedRowAppearance = Appearance23
        Appearance24.BackColor = System.Drawing.SystemColors.ControlLight
        Me.ugrd환자목록.DisplayLayout.Override.TemplateAddRowAppearance = Appearance24
        Me.ugrd환자목록.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToLastItem
        Me.ugrd환자목록.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ugrd환자목록.Font = New System.Drawing.Font("굴림", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.ugrd환자목록.Location = New System.Drawing.Point(0, 90)
        Me.ugrd환자목록.Name = "ugrd환자목록"
        Me.ugrd환자목록.Size = New System.Drawing.Size(566, 528)
        Me.ugrd환자목록.TabIndex = 1
        Me.ugrd환자목록.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.UltraFormattedLinkLabel1)
        Me.Panel2.Controls.Add(Me.UltraLabel4)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(566, 90)
        Me.Panel2.TabIndex = 0
        '
        'UltraFormattedLinkLabel1
        '
        Me.UltraFormattedLinkLabel1.Location = New System.Drawing.Point(13, 29)
        Me.UltraFormattedLinkLabel1.Name = "UltraFormattedLinkLabel1"
        Me.UltraFormattedLinkLabel1.Size = New System.Drawing.Size(547, 61)
        Me.UltraFormattedLinkLabel1.TabIndex = 1
        Me.UltraFormattedLinkLabel1.TabStop = True
        Me.UltraFormattedLinkLabel1.Value = resources.GetString("UltraFormattedLinkLabel1.Value")
        '
        'UltraLabel4
        '
        Appearance25.FontData.BoldAsString = "True"
        Appearance25.ForeColor = System.Drawing.Color.Blue
        Appearance25.TextHAlignAsString = "Center"
        Appearance25.TextVAlignAsString = "Middle"
        Me.UltraLabel4.Appearance = Appearance25
        Me.UltraLabel4.BorderStyleInner = Infragistics.Win.UIElementBorderStyle.Rounded4
        Me.UltraLabel4.BorderStyleOuter = Infragistics.Win.UIElementBorderStyle.None
        Me.UltraLabel4.Font = New System.Drawing.Font("굴림", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.UltraLabel4.Location = New System.Drawing.Point(3, 7)
        Me.UltraLabel4.Name = "UltraLabel4"
        Me.UltraLabel4.Size = New System.Drawing.Size(208, 22)
        Me.UltraLabel4.TabIndex = 0
        Me.UltraLabel4.Text = "신환등록시 경고할 명단 관리"
        Me.UltraLabel4.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'BlackNewCustomerForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(766, 641)
        Me.Controls.Add(Me.ugrd환자목록)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.UltraStatusBar1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "BlackNewCustomerForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "신환등록시 경고할 명단 관리"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.ugrd환자목록, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents UltraStatusBar1 As Infragistics.Win.UltraWinStatusBar.UltraStatusBar
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Protected WithEvents ugrd환자목록 As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents UltraLabel2 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txt환자이름 As System.Windows.Forms.TextBox
    Friend WithEvents UltraLabel1 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents btn저장 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btn삭제 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btn추가 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents UltraLabel3 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txt메모 As System.Windows.Forms.TextBox
    Friend WithEvents txt출생년도 As Infragistics.Win.UltraWinMaskedEdit.UltraMaskedEdit
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents UltraLabel4 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraFormattedLinkLabel1 As Infragistics.Win.FormattedLinkLabel.UltraFormattedLinkLabel
End Class
