<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GrpMsgEnvironmentForm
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
        Dim ValueListItem1 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim ValueListItem2 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim UltraStatusPanel1 As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel()
        Dim UltraStatusPanel2 As Infragistics.Win.UltraWinStatusBar.UltraStatusPanel = New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel()
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraGridBand1 As Infragistics.Win.UltraWinGrid.UltraGridBand = New Infragistics.Win.UltraWinGrid.UltraGridBand("Band 0", -1)
        Dim UltraGridColumn1 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("PK")
        Dim UltraGridColumn2 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("GrpName")
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraGridColumn3 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Catalog")
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraGridColumn4 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Seq")
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance12 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance13 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance14 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance15 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance16 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance17 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance18 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance19 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance20 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance21 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance22 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance23 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance24 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance25 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance26 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance27 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraGridBand2 As Infragistics.Win.UltraWinGrid.UltraGridBand = New Infragistics.Win.UltraWinGrid.UltraGridBand("Band 0", -1)
        Dim UltraGridColumn5 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("PK")
        Dim Appearance28 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance29 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraGridColumn6 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("GrpPK")
        Dim UltraGridColumn7 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Message")
        Dim Appearance30 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraGridColumn8 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("SMSType")
        Dim Appearance31 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance32 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraGridColumn9 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("MMSFileName")
        Dim Appearance33 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance34 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraGridColumn10 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("MMSFile")
        Dim Appearance35 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance36 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraGridColumn11 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("StartCase")
        Dim Appearance37 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance38 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraGridColumn12 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("ReservationTime")
        Dim Appearance39 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance40 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance41 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance42 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance43 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance44 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance45 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance46 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance47 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance48 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance49 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance50 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance51 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance52 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance53 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance54 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance55 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance56 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance57 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance58 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance59 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance60 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance61 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance62 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance63 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance64 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance65 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance66 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(GrpMsgEnvironmentForm))
        Me.cbo분류 = New Infragistics.Win.UltraWinEditors.UltraComboEditor()
        Me.StatusBar = New Infragistics.Win.UltraWinStatusBar.UltraStatusBar()
        Me.pnLeft = New System.Windows.Forms.Panel()
        Me.UltraGroupBox5 = New Infragistics.Win.Misc.UltraGroupBox()
        Me.Panel17 = New System.Windows.Forms.Panel()
        Me.ugrd묶음문자 = New Infragistics.Win.UltraWinGrid.UltraGrid()
        Me.Panel21 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.btnGUP = New Infragistics.Win.Misc.UltraButton()
        Me.btnGDown = New Infragistics.Win.Misc.UltraButton()
        Me.Panel18 = New System.Windows.Forms.Panel()
        Me.btnG저장 = New Infragistics.Win.Misc.UltraButton()
        Me.btnG삭제 = New Infragistics.Win.Misc.UltraButton()
        Me.btnG추가 = New Infragistics.Win.Misc.UltraButton()
        Me.pnMain = New System.Windows.Forms.Panel()
        Me.UltraGroupBox1 = New Infragistics.Win.Misc.UltraGroupBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.ugrd문자 = New Infragistics.Win.UltraWinGrid.UltraGrid()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.lbl묶음문자 = New Infragistics.Win.Misc.UltraLabel()
        Me.pnRight = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txt예약전송시각 = New Infragistics.Win.UltraWinMaskedEdit.UltraMaskedEdit()
        Me.UltraLabel1 = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraLabel7 = New Infragistics.Win.Misc.UltraLabel()
        Me.cbo시작설정 = New Infragistics.Win.UltraWinEditors.UltraComboEditor()
        Me.txt파일이름 = New System.Windows.Forms.TextBox()
        Me.btn문자취소 = New Infragistics.Win.Misc.UltraButton()
        Me.btn문자선택 = New Infragistics.Win.Misc.UltraButton()
        Me.btn이미지보기 = New Infragistics.Win.Misc.UltraButton()
        Me.btn문자타입 = New Infragistics.Win.Misc.UltraButton()
        Me.UltraLabel6 = New Infragistics.Win.Misc.UltraLabel()
        Me.txtMsg = New System.Windows.Forms.TextBox()
        Me.btnSRight = New Infragistics.Win.Misc.UltraButton()
        Me.btnSLeft = New Infragistics.Win.Misc.UltraButton()
        Me.btn추가 = New Infragistics.Win.Misc.UltraButton()
        Me.btn저장 = New Infragistics.Win.Misc.UltraButton()
        Me.btn삭제 = New Infragistics.Win.Misc.UltraButton()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Panel = New System.Windows.Forms.Panel()
        Me.lblByte = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraLabel2 = New Infragistics.Win.Misc.UltraLabel()
        CType(Me.cbo분류, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBar, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnLeft.SuspendLayout()
        CType(Me.UltraGroupBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraGroupBox5.SuspendLayout()
        Me.Panel17.SuspendLayout()
        CType(Me.ugrd묶음문자, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel21.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.Panel18.SuspendLayout()
        Me.pnMain.SuspendLayout()
        CType(Me.UltraGroupBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraGroupBox1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.ugrd문자, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel4.SuspendLayout()
        Me.pnRight.SuspendLayout()
        CType(Me.cbo시작설정, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel.SuspendLayout()
        Me.SuspendLayout()
        '
        'cbo분류
        '
        Me.cbo분류.DropDownStyle = CType(1, Infragistics.Win.DropDownStyle)
        ValueListItem1.DataValue = "모두"
        ValueListItem2.DataValue = "사용안함"
        Me.cbo분류.Items.AddRange(New Infragistics.Win.ValueListItem() {ValueListItem1, ValueListItem2})
        Me.cbo분류.Location = New System.Drawing.Point(9, 8)
        Me.cbo분류.Name = "cbo분류"
        Me.cbo분류.Size = New System.Drawing.Size(72, 21)
        Me.cbo분류.TabIndex = 0
        Me.cbo분류.UseFlatMode = Infragistics.Win.DefaultableBoolean.[False]
        Me.cbo분류.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        Me.cbo분류.Visible = False
        '
        'StatusBar
        '
        Me.StatusBar.BorderStyle = CType(15, Infragistics.Win.UIElementBorderStyle)
        Me.StatusBar.BorderStylePanel = CType(15, Infragistics.Win.UIElementBorderStyle)
        Me.StatusBar.ButtonStyle = CType(20, Infragistics.Win.UIElementButtonStyle)
        Me.StatusBar.Location = New System.Drawing.Point(0, 579)
        Me.StatusBar.Name = "StatusBar"
        UltraStatusPanel1.BorderStyle = Infragistics.Win.UIElementBorderStyle.None
        UltraStatusPanel1.SizingMode = CType(3, Infragistics.Win.UltraWinStatusBar.PanelSizingMode)
        UltraStatusPanel2.BorderStyle = Infragistics.Win.UIElementBorderStyle.None
        UltraStatusPanel2.Width = 110
        Me.StatusBar.Panels.AddRange(New Infragistics.Win.UltraWinStatusBar.UltraStatusPanel() {UltraStatusPanel1, UltraStatusPanel2})
        Me.StatusBar.ResizeStyle = CType(0, Infragistics.Win.UltraWinStatusBar.ResizeStyle)
        Me.StatusBar.Size = New System.Drawing.Size(1019, 23)
        Me.StatusBar.SizeGripVisible = Infragistics.Win.DefaultableBoolean.[False]
        Me.StatusBar.TabIndex = 3
        Me.StatusBar.Text = "     "
        Me.StatusBar.ViewStyle = CType(2, Infragistics.Win.UltraWinStatusBar.ViewStyle)
        '
        'pnLeft
        '
        Me.pnLeft.Controls.Add(Me.UltraGroupBox5)
        Me.pnLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnLeft.Location = New System.Drawing.Point(0, 0)
        Me.pnLeft.Name = "pnLeft"
        Me.pnLeft.Size = New System.Drawing.Size(321, 579)
        Me.pnLeft.TabIndex = 4
        '
        'UltraGroupBox5
        '
        Appearance1.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.UltraGroupBox5.Appearance = Appearance1
        Me.UltraGroupBox5.BorderStyle = CType(8, Infragistics.Win.Misc.GroupBoxBorderStyle)
        Me.UltraGroupBox5.Controls.Add(Me.Panel17)
        Me.UltraGroupBox5.Dock = System.Windows.Forms.DockStyle.Fill
        Appearance2.FontData.BoldAsString = "True"
        Me.UltraGroupBox5.HeaderAppearance = Appearance2
        Me.UltraGroupBox5.Location = New System.Drawing.Point(0, 0)
        Me.UltraGroupBox5.Name = "UltraGroupBox5"
        Me.UltraGroupBox5.Size = New System.Drawing.Size(321, 579)
        Me.UltraGroupBox5.TabIndex = 6
        Me.UltraGroupBox5.Text = "묶음문자"
        '
        'Panel17
        '
        Me.Panel17.Controls.Add(Me.ugrd묶음문자)
        Me.Panel17.Controls.Add(Me.Panel21)
        Me.Panel17.Controls.Add(Me.Panel18)
        Me.Panel17.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel17.Location = New System.Drawing.Point(3, 18)
        Me.Panel17.Name = "Panel17"
        Me.Panel17.Size = New System.Drawing.Size(315, 558)
        Me.Panel17.TabIndex = 0
        '
        'ugrd묶음문자
        '
        Me.ugrd묶음문자.DisplayLayout.AddNewBox.BorderStyle = Infragistics.Win.UIElementBorderStyle.None
        Me.ugrd묶음문자.DisplayLayout.AddNewBox.Prompt = " "
        Me.ugrd묶음문자.DisplayLayout.AddNewBox.Style = CType(1, Infragistics.Win.UltraWinGrid.AddNewBoxStyle)
        Appearance3.BackColor = System.Drawing.Color.White
        Appearance3.BorderColor = System.Drawing.SystemColors.InactiveCaption
        Me.ugrd묶음문자.DisplayLayout.Appearance = Appearance3
        Me.ugrd묶음문자.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ResizeAllColumns
        UltraGridBand1.AddButtonCaption = "추가"
        UltraGridColumn1.AutoCompleteMode = Infragistics.Win.AutoCompleteMode.None
        UltraGridColumn1.Header.VisiblePosition = 0
        UltraGridColumn1.Hidden = True
        UltraGridColumn1.Width = 156
        UltraGridColumn2.AutoCompleteMode = Infragistics.Win.AutoCompleteMode.None
        Appearance4.TextHAlignAsString = "Center"
        Appearance4.TextTrimming = CType(1, Infragistics.Win.TextTrimming)
        Appearance4.TextVAlignAsString = "Middle"
        UltraGridColumn2.Header.Appearance = Appearance4
        UltraGridColumn2.Header.Caption = "묶음문자"
        UltraGridColumn2.Header.VisiblePosition = 1
        UltraGridColumn2.RowLayoutColumnInfo.PreferredCellSize = New System.Drawing.Size(155, 0)
        UltraGridColumn3.AutoCompleteMode = Infragistics.Win.AutoCompleteMode.None
        Appearance5.TextHAlignAsString = "Center"
        Appearance5.TextTrimming = CType(1, Infragistics.Win.TextTrimming)
        Appearance5.TextVAlignAsString = "Middle"
        UltraGridColumn3.CellAppearance = Appearance5
        UltraGridColumn3.EditorComponent = Me.cbo분류
        Appearance6.TextHAlignAsString = "Center"
        Appearance6.TextTrimming = CType(1, Infragistics.Win.TextTrimming)
        Appearance6.TextVAlignAsString = "Middle"
        UltraGridColumn3.Header.Appearance = Appearance6
        UltraGridColumn3.Header.Caption = "분류"
        UltraGridColumn3.Header.VisiblePosition = 2
        UltraGridColumn3.RowLayoutColumnInfo.PreferredCellSize = New System.Drawing.Size(75, 0)
        UltraGridColumn3.Style = CType(6, Infragistics.Win.UltraWinGrid.ColumnStyle)
        UltraGridColumn4.AutoCompleteMode = Infragistics.Win.AutoCompleteMode.None
        UltraGridColumn4.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        Appearance7.TextHAlignAsString = "Center"
        Appearance7.TextVAlignAsString = "Middle"
        UltraGridColumn4.CellAppearance = Appearance7
        UltraGridColumn4.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.EditAndSelectText
        Appearance8.TextHAlignAsString = "Center"
        Appearance8.TextTrimming = CType(1, Infragistics.Win.TextTrimming)
        Appearance8.TextVAlignAsString = "Middle"
        UltraGridColumn4.Header.Appearance = Appearance8
        UltraGridColumn4.Header.Caption = "순서"
        UltraGridColumn4.Header.VisiblePosition = 3
        UltraGridColumn4.RowLayoutColumnInfo.PreferredCellSize = New System.Drawing.Size(50, 0)
        UltraGridBand1.Columns.AddRange(New Object() {UltraGridColumn1, UltraGridColumn2, UltraGridColumn3, UltraGridColumn4})
        UltraGridBand1.Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.[True]
        UltraGridBand1.Override.RowSelectorHeaderStyle = Infragistics.Win.UltraWinGrid.RowSelectorHeaderStyle.SeparateElement
        UltraGridBand1.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.[True]
        UltraGridBand1.RowLayoutStyle = Infragistics.Win.UltraWinGrid.RowLayoutStyle.ColumnLayout
        Me.ugrd묶음문자.DisplayLayout.BandsSerializer.Add(UltraGridBand1)
        Me.ugrd묶음문자.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.ugrd묶음문자.DisplayLayout.CaptionVisible = Infragistics.Win.DefaultableBoolean.[False]
        Appearance9.BackColor = System.Drawing.SystemColors.ActiveBorder
        Appearance9.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance9.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance9.BorderColor = System.Drawing.SystemColors.Window
        Me.ugrd묶음문자.DisplayLayout.GroupByBox.Appearance = Appearance9
        Appearance10.ForeColor = System.Drawing.SystemColors.GrayText
        Me.ugrd묶음문자.DisplayLayout.GroupByBox.BandLabelAppearance = Appearance10
        Me.ugrd묶음문자.DisplayLayout.GroupByBox.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Appearance11.BackColor = System.Drawing.SystemColors.ControlLightLight
        Appearance11.BackColor2 = System.Drawing.SystemColors.Control
        Appearance11.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance11.ForeColor = System.Drawing.SystemColors.GrayText
        Me.ugrd묶음문자.DisplayLayout.GroupByBox.PromptAppearance = Appearance11
        Me.ugrd묶음문자.DisplayLayout.MaxColScrollRegions = 1
        Me.ugrd묶음문자.DisplayLayout.MaxRowScrollRegions = 1
        Appearance12.BackColor = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(255, Byte), Integer))
        Appearance12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ugrd묶음문자.DisplayLayout.Override.ActiveCellAppearance = Appearance12
        Appearance13.BackColor = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(255, Byte), Integer))
        Appearance13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ugrd묶음문자.DisplayLayout.Override.ActiveRowAppearance = Appearance13
        Me.ugrd묶음문자.DisplayLayout.Override.BorderStyleCell = Infragistics.Win.UIElementBorderStyle.Dotted
        Me.ugrd묶음문자.DisplayLayout.Override.BorderStyleRow = Infragistics.Win.UIElementBorderStyle.Dotted
        Appearance14.BackColor = System.Drawing.SystemColors.Window
        Me.ugrd묶음문자.DisplayLayout.Override.CardAreaAppearance = Appearance14
        Appearance15.BorderColor = System.Drawing.Color.Silver
        Appearance15.TextTrimming = CType(3, Infragistics.Win.TextTrimming)
        Me.ugrd묶음문자.DisplayLayout.Override.CellAppearance = Appearance15
        Me.ugrd묶음문자.DisplayLayout.Override.CellPadding = 6
        Appearance16.BackColor = System.Drawing.SystemColors.Control
        Appearance16.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance16.BackGradientAlignment = Infragistics.Win.GradientAlignment.Element
        Appearance16.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance16.BorderColor = System.Drawing.SystemColors.Window
        Me.ugrd묶음문자.DisplayLayout.Override.GroupByRowAppearance = Appearance16
        Appearance17.BackColor = System.Drawing.Color.White
        Appearance17.BackColor2 = System.Drawing.Color.LightSteelBlue
        Appearance17.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance17.FontData.BoldAsString = "True"
        Appearance17.TextHAlignAsString = "Left"
        Me.ugrd묶음문자.DisplayLayout.Override.HeaderAppearance = Appearance17
        Me.ugrd묶음문자.DisplayLayout.Override.HeaderStyle = CType(2, Infragistics.Win.HeaderStyle)
        Appearance18.BackColor = System.Drawing.SystemColors.Window
        Appearance18.BorderColor = System.Drawing.Color.Silver
        Me.ugrd묶음문자.DisplayLayout.Override.RowAppearance = Appearance18
        Appearance19.BackColor = System.Drawing.Color.White
        Appearance19.BackColor2 = System.Drawing.Color.LightSteelBlue
        Appearance19.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Me.ugrd묶음문자.DisplayLayout.Override.RowSelectorAppearance = Appearance19
        Me.ugrd묶음문자.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.ugrd묶음문자.DisplayLayout.Override.RowSelectorWidth = 10
        Appearance20.BackColor = System.Drawing.Color.White
        Appearance20.BackColor2 = System.Drawing.Color.LightBlue
        Appearance20.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance20.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ugrd묶음문자.DisplayLayout.Override.SelectedRowAppearance = Appearance20
        Appearance21.BackColor = System.Drawing.SystemColors.ControlLight
        Me.ugrd묶음문자.DisplayLayout.Override.TemplateAddRowAppearance = Appearance21
        Me.ugrd묶음문자.DisplayLayout.ScrollBounds = CType(0, Infragistics.Win.UltraWinGrid.ScrollBounds)
        Me.ugrd묶음문자.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ugrd묶음문자.Font = New System.Drawing.Font("굴림", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.ugrd묶음문자.Location = New System.Drawing.Point(0, 35)
        Me.ugrd묶음문자.Name = "ugrd묶음문자"
        Me.ugrd묶음문자.Size = New System.Drawing.Size(292, 523)
        Me.ugrd묶음문자.TabIndex = 4
        Me.ugrd묶음문자.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'Panel21
        '
        Me.Panel21.Controls.Add(Me.TableLayoutPanel4)
        Me.Panel21.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel21.Location = New System.Drawing.Point(292, 35)
        Me.Panel21.Name = "Panel21"
        Me.Panel21.Size = New System.Drawing.Size(23, 523)
        Me.Panel21.TabIndex = 3
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.ColumnCount = 1
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.Controls.Add(Me.btnGUP, 0, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.btnGDown, 0, 1)
        Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel4.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 2
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 49.5183!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.4817!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(23, 523)
        Me.TableLayoutPanel4.TabIndex = 1
        '
        'btnGUP
        '
        Me.btnGUP.ButtonStyle = CType(20, Infragistics.Win.UIElementButtonStyle)
        Me.btnGUP.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnGUP.Font = New System.Drawing.Font("굴림", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.btnGUP.Location = New System.Drawing.Point(3, 3)
        Me.btnGUP.Name = "btnGUP"
        Me.btnGUP.Size = New System.Drawing.Size(17, 252)
        Me.btnGUP.TabIndex = 0
        Me.btnGUP.Text = "↑"
        Me.btnGUP.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'btnGDown
        '
        Me.btnGDown.ButtonStyle = CType(20, Infragistics.Win.UIElementButtonStyle)
        Me.btnGDown.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnGDown.Font = New System.Drawing.Font("굴림", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.btnGDown.Location = New System.Drawing.Point(3, 261)
        Me.btnGDown.Name = "btnGDown"
        Me.btnGDown.Size = New System.Drawing.Size(17, 259)
        Me.btnGDown.TabIndex = 1
        Me.btnGDown.Text = "↓"
        Me.btnGDown.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'Panel18
        '
        Me.Panel18.Controls.Add(Me.cbo분류)
        Me.Panel18.Controls.Add(Me.btnG저장)
        Me.Panel18.Controls.Add(Me.btnG삭제)
        Me.Panel18.Controls.Add(Me.btnG추가)
        Me.Panel18.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel18.Location = New System.Drawing.Point(0, 0)
        Me.Panel18.Name = "Panel18"
        Me.Panel18.Size = New System.Drawing.Size(315, 35)
        Me.Panel18.TabIndex = 0
        '
        'btnG저장
        '
        Appearance22.BackColor = System.Drawing.Color.CornflowerBlue
        Appearance22.BackColor2 = System.Drawing.Color.Blue
        Appearance22.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance22.ForeColor = System.Drawing.Color.Yellow
        Appearance22.TextHAlignAsString = "Center"
        Appearance22.TextTrimming = CType(1, Infragistics.Win.TextTrimming)
        Appearance22.TextVAlignAsString = "Middle"
        Me.btnG저장.Appearance = Appearance22
        Me.btnG저장.ButtonStyle = CType(14, Infragistics.Win.UIElementButtonStyle)
        Me.btnG저장.Font = New System.Drawing.Font("굴림", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.btnG저장.Location = New System.Drawing.Point(217, 7)
        Me.btnG저장.Name = "btnG저장"
        Me.btnG저장.ShowFocusRect = False
        Me.btnG저장.ShowOutline = False
        Me.btnG저장.Size = New System.Drawing.Size(47, 22)
        Me.btnG저장.TabIndex = 2
        Me.btnG저장.TabStop = False
        Me.btnG저장.Text = "저장"
        Me.btnG저장.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'btnG삭제
        '
        Appearance23.TextVAlignAsString = "Top"
        Me.btnG삭제.Appearance = Appearance23
        Me.btnG삭제.ButtonStyle = CType(20, Infragistics.Win.UIElementButtonStyle)
        Me.btnG삭제.Font = New System.Drawing.Font("굴림", 9.0!)
        Me.btnG삭제.Location = New System.Drawing.Point(266, 7)
        Me.btnG삭제.Margin = New System.Windows.Forms.Padding(0)
        Me.btnG삭제.Name = "btnG삭제"
        Me.btnG삭제.Size = New System.Drawing.Size(47, 22)
        Me.btnG삭제.TabIndex = 3
        Me.btnG삭제.TabStop = False
        Me.btnG삭제.Text = "삭제"
        Me.btnG삭제.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'btnG추가
        '
        Appearance24.BackColor = System.Drawing.Color.CornflowerBlue
        Appearance24.BackColor2 = System.Drawing.Color.Blue
        Appearance24.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance24.ForeColor = System.Drawing.Color.Yellow
        Appearance24.TextHAlignAsString = "Center"
        Appearance24.TextTrimming = CType(1, Infragistics.Win.TextTrimming)
        Appearance24.TextVAlignAsString = "Middle"
        Me.btnG추가.Appearance = Appearance24
        Me.btnG추가.ButtonStyle = CType(14, Infragistics.Win.UIElementButtonStyle)
        Me.btnG추가.Font = New System.Drawing.Font("굴림", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.btnG추가.Location = New System.Drawing.Point(169, 7)
        Me.btnG추가.Name = "btnG추가"
        Me.btnG추가.ShowFocusRect = False
        Me.btnG추가.ShowOutline = False
        Me.btnG추가.Size = New System.Drawing.Size(47, 22)
        Me.btnG추가.TabIndex = 1
        Me.btnG추가.TabStop = False
        Me.btnG추가.Text = "추가"
        Me.btnG추가.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'pnMain
        '
        Me.pnMain.Controls.Add(Me.UltraGroupBox1)
        Me.pnMain.Controls.Add(Me.Panel2)
        Me.pnMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnMain.Location = New System.Drawing.Point(321, 0)
        Me.pnMain.Name = "pnMain"
        Me.pnMain.Size = New System.Drawing.Size(698, 579)
        Me.pnMain.TabIndex = 5
        '
        'UltraGroupBox1
        '
        Appearance25.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.UltraGroupBox1.Appearance = Appearance25
        Me.UltraGroupBox1.BorderStyle = CType(8, Infragistics.Win.Misc.GroupBoxBorderStyle)
        Me.UltraGroupBox1.Controls.Add(Me.Panel1)
        Me.UltraGroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Appearance26.FontData.BoldAsString = "True"
        Me.UltraGroupBox1.HeaderAppearance = Appearance26
        Me.UltraGroupBox1.Location = New System.Drawing.Point(14, 0)
        Me.UltraGroupBox1.Name = "UltraGroupBox1"
        Me.UltraGroupBox1.Size = New System.Drawing.Size(684, 579)
        Me.UltraGroupBox1.TabIndex = 7
        Me.UltraGroupBox1.Text = "하위문자"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.ugrd문자)
        Me.Panel1.Controls.Add(Me.Panel4)
        Me.Panel1.Controls.Add(Me.pnRight)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(3, 18)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(678, 558)
        Me.Panel1.TabIndex = 0
        '
        'ugrd문자
        '
        Me.ugrd문자.DisplayLayout.AddNewBox.BorderStyle = Infragistics.Win.UIElementBorderStyle.None
        Me.ugrd문자.DisplayLayout.AddNewBox.Prompt = " "
        Me.ugrd문자.DisplayLayout.AddNewBox.Style = CType(1, Infragistics.Win.UltraWinGrid.AddNewBoxStyle)
        Appearance27.BackColor = System.Drawing.SystemColors.Window
        Appearance27.BorderColor = System.Drawing.SystemColors.InactiveCaption
        Me.ugrd문자.DisplayLayout.Appearance = Appearance27
        Me.ugrd문자.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ResizeAllColumns
        UltraGridBand2.AddButtonCaption = "추가"
        UltraGridColumn5.AutoCompleteMode = Infragistics.Win.AutoCompleteMode.None
        UltraGridColumn5.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        Appearance28.TextHAlignAsString = "Center"
        Appearance28.TextVAlignAsString = "Middle"
        UltraGridColumn5.CellAppearance = Appearance28
        UltraGridColumn5.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.EditAndSelectText
        Appearance29.TextHAlignAsString = "Center"
        Appearance29.TextVAlignAsString = "Middle"
        UltraGridColumn5.Header.Appearance = Appearance29
        UltraGridColumn5.Header.VisiblePosition = 0
        UltraGridColumn5.Hidden = True
        UltraGridColumn5.RowLayoutColumnInfo.OriginX = 14
        UltraGridColumn5.RowLayoutColumnInfo.OriginY = 0
        UltraGridColumn5.RowLayoutColumnInfo.SpanX = 2
        UltraGridColumn5.RowLayoutColumnInfo.SpanY = 2
        UltraGridColumn5.Width = 156
        UltraGridColumn6.AutoCompleteMode = Infragistics.Win.AutoCompleteMode.None
        UltraGridColumn6.Header.VisiblePosition = 1
        UltraGridColumn6.Hidden = True
        UltraGridColumn7.AutoCompleteMode = Infragistics.Win.AutoCompleteMode.None
        UltraGridColumn7.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        UltraGridColumn7.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.EditAndSelectText
        Appearance30.TextHAlignAsString = "Center"
        Appearance30.TextTrimming = CType(1, Infragistics.Win.TextTrimming)
        Appearance30.TextVAlignAsString = "Middle"
        UltraGridColumn7.Header.Appearance = Appearance30
        UltraGridColumn7.Header.Caption = "문자내용"
        UltraGridColumn7.Header.VisiblePosition = 3
        UltraGridColumn7.Width = 202
        UltraGridColumn8.AutoCompleteMode = Infragistics.Win.AutoCompleteMode.None
        UltraGridColumn8.AutoSizeMode = CType(2, Infragistics.Win.UltraWinGrid.ColumnAutoSizeMode)
        UltraGridColumn8.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        Appearance31.TextHAlignAsString = "Center"
        Appearance31.TextVAlignAsString = "Middle"
        UltraGridColumn8.CellAppearance = Appearance31
        UltraGridColumn8.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.EditAndSelectText
        Appearance32.TextHAlignAsString = "Center"
        Appearance32.TextTrimming = CType(1, Infragistics.Win.TextTrimming)
        Appearance32.TextVAlignAsString = "Middle"
        UltraGridColumn8.Header.Appearance = Appearance32
        UltraGridColumn8.Header.Caption = "문자타입"
        UltraGridColumn8.Header.VisiblePosition = 2
        UltraGridColumn8.RowLayoutColumnInfo.OriginX = 10
        UltraGridColumn8.RowLayoutColumnInfo.OriginY = 0
        UltraGridColumn8.RowLayoutColumnInfo.PreferredCellSize = New System.Drawing.Size(50, 0)
        UltraGridColumn8.RowLayoutColumnInfo.PreferredLabelSize = New System.Drawing.Size(0, 40)
        UltraGridColumn8.RowLayoutColumnInfo.SpanX = 2
        UltraGridColumn8.RowLayoutColumnInfo.SpanY = 2
        UltraGridColumn8.Width = 66
        UltraGridColumn9.AutoCompleteMode = Infragistics.Win.AutoCompleteMode.None
        UltraGridColumn9.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        Appearance33.TextHAlignAsString = "Center"
        Appearance33.TextVAlignAsString = "Middle"
        UltraGridColumn9.CellAppearance = Appearance33
        UltraGridColumn9.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.EditAndSelectText
        Appearance34.TextHAlignAsString = "Center"
        Appearance34.TextTrimming = CType(1, Infragistics.Win.TextTrimming)
        Appearance34.TextVAlignAsString = "Middle"
        UltraGridColumn9.Header.Appearance = Appearance34
        UltraGridColumn9.Header.VisiblePosition = 6
        UltraGridColumn9.Hidden = True
        UltraGridColumn9.RowLayoutColumnInfo.OriginX = 30
        UltraGridColumn9.RowLayoutColumnInfo.OriginY = 0
        UltraGridColumn9.RowLayoutColumnInfo.SpanX = 2
        UltraGridColumn9.RowLayoutColumnInfo.SpanY = 2
        UltraGridColumn10.AutoCompleteMode = Infragistics.Win.AutoCompleteMode.None
        UltraGridColumn10.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        Appearance35.TextHAlignAsString = "Center"
        Appearance35.TextVAlignAsString = "Middle"
        UltraGridColumn10.CellAppearance = Appearance35
        UltraGridColumn10.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.EditAndSelectText
        Appearance36.TextHAlignAsString = "Center"
        Appearance36.TextTrimming = CType(1, Infragistics.Win.TextTrimming)
        Appearance36.TextVAlignAsString = "Middle"
        UltraGridColumn10.Header.Appearance = Appearance36
        UltraGridColumn10.Header.Caption = "파일"
        UltraGridColumn10.Header.VisiblePosition = 5
        UltraGridColumn10.Hidden = True
        UltraGridColumn10.Nullable = CType(3, Infragistics.Win.UltraWinGrid.Nullable)
        UltraGridColumn10.RowLayoutColumnInfo.OriginX = 28
        UltraGridColumn10.RowLayoutColumnInfo.OriginY = 0
        UltraGridColumn10.RowLayoutColumnInfo.PreferredCellSize = New System.Drawing.Size(0, 37)
        UltraGridColumn10.RowLayoutColumnInfo.PreferredLabelSize = New System.Drawing.Size(0, 39)
        UltraGridColumn10.RowLayoutColumnInfo.SpanX = 2
        UltraGridColumn10.RowLayoutColumnInfo.SpanY = 2
        UltraGridColumn10.Width = 36
        UltraGridColumn11.AutoCompleteMode = Infragistics.Win.AutoCompleteMode.None
        UltraGridColumn11.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        Appearance37.TextHAlignAsString = "Center"
        Appearance37.TextTrimming = CType(1, Infragistics.Win.TextTrimming)
        Appearance37.TextVAlignAsString = "Middle"
        UltraGridColumn11.CellAppearance = Appearance37
        UltraGridColumn11.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.EditAndSelectText
        Appearance38.TextHAlignAsString = "Center"
        Appearance38.TextTrimming = CType(1, Infragistics.Win.TextTrimming)
        Appearance38.TextVAlignAsString = "Middle"
        UltraGridColumn11.Header.Appearance = Appearance38
        UltraGridColumn11.Header.Caption = "발송방법"
        UltraGridColumn11.Header.VisiblePosition = 4
        UltraGridColumn11.Width = 63
        UltraGridColumn12.AutoCompleteMode = Infragistics.Win.AutoCompleteMode.None
        Appearance39.TextHAlignAsString = "Center"
        Appearance39.TextTrimming = CType(1, Infragistics.Win.TextTrimming)
        Appearance39.TextVAlignAsString = "Middle"
        UltraGridColumn12.CellAppearance = Appearance39
        Appearance40.TextHAlignAsString = "Center"
        Appearance40.TextTrimming = CType(1, Infragistics.Win.TextTrimming)
        Appearance40.TextVAlignAsString = "Middle"
        UltraGridColumn12.Header.Appearance = Appearance40
        UltraGridColumn12.Header.Caption = "전송예약시각"
        UltraGridColumn12.Header.VisiblePosition = 7
        UltraGridColumn12.Width = 82
        UltraGridBand2.Columns.AddRange(New Object() {UltraGridColumn5, UltraGridColumn6, UltraGridColumn7, UltraGridColumn8, UltraGridColumn9, UltraGridColumn10, UltraGridColumn11, UltraGridColumn12})
        UltraGridBand2.Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.[True]
        UltraGridBand2.Override.RowSelectorHeaderStyle = Infragistics.Win.UltraWinGrid.RowSelectorHeaderStyle.SeparateElement
        UltraGridBand2.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.[True]
        Me.ugrd문자.DisplayLayout.BandsSerializer.Add(UltraGridBand2)
        Me.ugrd문자.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.ugrd문자.DisplayLayout.CaptionVisible = Infragistics.Win.DefaultableBoolean.[False]
        Appearance41.BackColor = System.Drawing.SystemColors.ActiveBorder
        Appearance41.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance41.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance41.BorderColor = System.Drawing.SystemColors.Window
        Me.ugrd문자.DisplayLayout.GroupByBox.Appearance = Appearance41
        Appearance42.ForeColor = System.Drawing.SystemColors.GrayText
        Me.ugrd문자.DisplayLayout.GroupByBox.BandLabelAppearance = Appearance42
        Me.ugrd문자.DisplayLayout.GroupByBox.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Appearance43.BackColor = System.Drawing.SystemColors.ControlLightLight
        Appearance43.BackColor2 = System.Drawing.SystemColors.Control
        Appearance43.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance43.ForeColor = System.Drawing.SystemColors.GrayText
        Me.ugrd문자.DisplayLayout.GroupByBox.PromptAppearance = Appearance43
        Me.ugrd문자.DisplayLayout.MaxColScrollRegions = 1
        Me.ugrd문자.DisplayLayout.MaxRowScrollRegions = 1
        Appearance44.BackColor = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(255, Byte), Integer))
        Appearance44.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ugrd문자.DisplayLayout.Override.ActiveCellAppearance = Appearance44
        Appearance45.BackColor = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(255, Byte), Integer))
        Appearance45.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ugrd문자.DisplayLayout.Override.ActiveRowAppearance = Appearance45
        Me.ugrd문자.DisplayLayout.Override.BorderStyleCell = Infragistics.Win.UIElementBorderStyle.Dotted
        Me.ugrd문자.DisplayLayout.Override.BorderStyleRow = Infragistics.Win.UIElementBorderStyle.Dotted
        Appearance46.BackColor = System.Drawing.SystemColors.Window
        Me.ugrd문자.DisplayLayout.Override.CardAreaAppearance = Appearance46
        Appearance47.BorderColor = System.Drawing.Color.Silver
        Appearance47.TextTrimming = CType(3, Infragistics.Win.TextTrimming)
        Me.ugrd문자.DisplayLayout.Override.CellAppearance = Appearance47
        Me.ugrd문자.DisplayLayout.Override.CellPadding = 6
        Appearance48.BackColor = System.Drawing.SystemColors.Control
        Appearance48.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance48.BackGradientAlignment = Infragistics.Win.GradientAlignment.Element
        Appearance48.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance48.BorderColor = System.Drawing.SystemColors.Window
        Me.ugrd문자.DisplayLayout.Override.GroupByRowAppearance = Appearance48
        Appearance49.FontData.BoldAsString = "True"
        Appearance49.TextHAlignAsString = "Left"
        Me.ugrd문자.DisplayLayout.Override.HeaderAppearance = Appearance49
        Me.ugrd문자.DisplayLayout.Override.HeaderClickAction = CType(2, Infragistics.Win.UltraWinGrid.HeaderClickAction)
        Me.ugrd문자.DisplayLayout.Override.HeaderStyle = CType(2, Infragistics.Win.HeaderStyle)
        Appearance50.BackColor = System.Drawing.SystemColors.Window
        Appearance50.BorderColor = System.Drawing.Color.Silver
        Me.ugrd문자.DisplayLayout.Override.RowAppearance = Appearance50
        Me.ugrd문자.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.ugrd문자.DisplayLayout.Override.RowSelectorWidth = 10
        Me.ugrd문자.DisplayLayout.Override.RowSizing = CType(4, Infragistics.Win.UltraWinGrid.RowSizing)
        Appearance51.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Appearance51.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ugrd문자.DisplayLayout.Override.SelectedRowAppearance = Appearance51
        Appearance52.BackColor = System.Drawing.SystemColors.ControlLight
        Me.ugrd문자.DisplayLayout.Override.TemplateAddRowAppearance = Appearance52
        Me.ugrd문자.DisplayLayout.ScrollBounds = CType(0, Infragistics.Win.UltraWinGrid.ScrollBounds)
        Me.ugrd문자.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ugrd문자.Font = New System.Drawing.Font("굴림", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.ugrd문자.Location = New System.Drawing.Point(0, 35)
        Me.ugrd문자.Name = "ugrd문자"
        Me.ugrd문자.Size = New System.Drawing.Size(442, 523)
        Me.ugrd문자.TabIndex = 3
        Me.ugrd문자.Text = "   "
        Me.ugrd문자.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.lbl묶음문자)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel4.Location = New System.Drawing.Point(0, 0)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(442, 35)
        Me.Panel4.TabIndex = 2
        '
        'lbl묶음문자
        '
        Appearance53.BackColor = System.Drawing.Color.LightBlue
        Appearance53.BackColor2 = System.Drawing.Color.White
        Appearance53.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance53.FontData.BoldAsString = "True"
        Appearance53.TextHAlignAsString = "Center"
        Appearance53.TextVAlignAsString = "Middle"
        Me.lbl묶음문자.Appearance = Appearance53
        Me.lbl묶음문자.BorderStyleInner = CType(10, Infragistics.Win.UIElementBorderStyle)
        Me.lbl묶음문자.BorderStyleOuter = Infragistics.Win.UIElementBorderStyle.None
        Me.lbl묶음문자.Location = New System.Drawing.Point(4, 6)
        Me.lbl묶음문자.Name = "lbl묶음문자"
        Me.lbl묶음문자.Size = New System.Drawing.Size(128, 25)
        Me.lbl묶음문자.TabIndex = 5
        Me.lbl묶음문자.Text = "묶음문자"
        Me.lbl묶음문자.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'pnRight
        '
        Me.pnRight.Controls.Add(Me.Panel)
        Me.pnRight.Controls.Add(Me.Label1)
        Me.pnRight.Controls.Add(Me.Label17)
        Me.pnRight.Controls.Add(Me.txt예약전송시각)
        Me.pnRight.Controls.Add(Me.UltraLabel1)
        Me.pnRight.Controls.Add(Me.UltraLabel7)
        Me.pnRight.Controls.Add(Me.cbo시작설정)
        Me.pnRight.Controls.Add(Me.txt파일이름)
        Me.pnRight.Controls.Add(Me.btn문자취소)
        Me.pnRight.Controls.Add(Me.btn문자선택)
        Me.pnRight.Controls.Add(Me.btn이미지보기)
        Me.pnRight.Controls.Add(Me.btn문자타입)
        Me.pnRight.Controls.Add(Me.UltraLabel6)
        Me.pnRight.Controls.Add(Me.txtMsg)
        Me.pnRight.Controls.Add(Me.btnSRight)
        Me.pnRight.Controls.Add(Me.btnSLeft)
        Me.pnRight.Controls.Add(Me.btn추가)
        Me.pnRight.Controls.Add(Me.btn저장)
        Me.pnRight.Controls.Add(Me.btn삭제)
        Me.pnRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.pnRight.Location = New System.Drawing.Point(442, 0)
        Me.pnRight.Name = "pnRight"
        Me.pnRight.Size = New System.Drawing.Size(236, 558)
        Me.pnRight.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(15, 346)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(193, 24)
        Me.Label1.TabIndex = 42
        Me.Label1.Text = "※ 오늘인 경우 즉시, " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "    오늘이 아니면 해당일 예약 시각"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.ForeColor = System.Drawing.Color.Black
        Me.Label17.Location = New System.Drawing.Point(80, 387)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(81, 12)
        Me.Label17.TabIndex = 41
        Me.Label17.Text = "예약전송 시간"
        '
        'txt예약전송시각
        '
        Appearance54.TextHAlignAsString = "Right"
        Me.txt예약전송시각.Appearance = Appearance54
        Me.txt예약전송시각.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.txt예약전송시각.EditAs = CType(1, Infragistics.Win.UltraWinMaskedEdit.EditAsType)
        Me.txt예약전송시각.InputMask = "{LOC}hh:mm"
        Me.txt예약전송시각.Location = New System.Drawing.Point(17, 383)
        Me.txt예약전송시각.Name = "txt예약전송시각"
        Me.txt예약전송시각.NonAutoSizeHeight = 21
        Me.txt예약전송시각.Nullable = False
        Me.txt예약전송시각.NullText = ""
        Me.txt예약전송시각.Size = New System.Drawing.Size(57, 21)
        Me.txt예약전송시각.SpinButtonDisplayStyle = CType(2, Infragistics.Win.SpinButtonDisplayStyle)
        Me.txt예약전송시각.TabIndex = 40
        Me.txt예약전송시각.Text = "11:00"
        Me.txt예약전송시각.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'UltraLabel1
        '
        Appearance55.TextHAlignAsString = "Center"
        Appearance55.TextVAlignAsString = "Middle"
        Me.UltraLabel1.Appearance = Appearance55
        Me.UltraLabel1.BorderStyleInner = CType(12, Infragistics.Win.UIElementBorderStyle)
        Me.UltraLabel1.BorderStyleOuter = Infragistics.Win.UIElementBorderStyle.None
        Me.UltraLabel1.Location = New System.Drawing.Point(7, 284)
        Me.UltraLabel1.Name = "UltraLabel1"
        Me.UltraLabel1.Size = New System.Drawing.Size(202, 21)
        Me.UltraLabel1.TabIndex = 27
        Me.UltraLabel1.Text = "< 입력한 PC 시각을 기준으로 함 >"
        Me.UltraLabel1.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'UltraLabel7
        '
        Appearance56.TextHAlignAsString = "Center"
        Appearance56.TextVAlignAsString = "Middle"
        Me.UltraLabel7.Appearance = Appearance56
        Me.UltraLabel7.BorderStyleInner = CType(12, Infragistics.Win.UIElementBorderStyle)
        Me.UltraLabel7.BorderStyleOuter = Infragistics.Win.UIElementBorderStyle.None
        Me.UltraLabel7.Location = New System.Drawing.Point(3, 309)
        Me.UltraLabel7.Name = "UltraLabel7"
        Me.UltraLabel7.Size = New System.Drawing.Size(71, 21)
        Me.UltraLabel7.TabIndex = 2
        Me.UltraLabel7.Text = "발송방법"
        Me.UltraLabel7.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'cbo시작설정
        '
        Appearance57.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cbo시작설정.Appearance = Appearance57
        Me.cbo시작설정.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cbo시작설정.DropDownStyle = CType(1, Infragistics.Win.DropDownStyle)
        Me.cbo시작설정.Location = New System.Drawing.Point(74, 309)
        Me.cbo시작설정.Name = "cbo시작설정"
        Me.cbo시작설정.Size = New System.Drawing.Size(98, 21)
        Me.cbo시작설정.TabIndex = 1
        Me.cbo시작설정.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'txt파일이름
        '
        Me.txt파일이름.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.txt파일이름.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt파일이름.CausesValidation = False
        Me.txt파일이름.ForeColor = System.Drawing.Color.Transparent
        Me.txt파일이름.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.txt파일이름.Location = New System.Drawing.Point(151, 256)
        Me.txt파일이름.MaxLength = 50
        Me.txt파일이름.Name = "txt파일이름"
        Me.txt파일이름.ReadOnly = True
        Me.txt파일이름.Size = New System.Drawing.Size(77, 14)
        Me.txt파일이름.TabIndex = 26
        '
        'btn문자취소
        '
        Appearance58.ForeColor = System.Drawing.Color.DarkRed
        Me.btn문자취소.Appearance = Appearance58
        Me.btn문자취소.ButtonStyle = CType(20, Infragistics.Win.UIElementButtonStyle)
        Me.btn문자취소.Font = New System.Drawing.Font("굴림", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btn문자취소.Location = New System.Drawing.Point(209, 57)
        Me.btn문자취소.Margin = New System.Windows.Forms.Padding(0)
        Me.btn문자취소.Name = "btn문자취소"
        Me.btn문자취소.Size = New System.Drawing.Size(19, 23)
        Me.btn문자취소.TabIndex = 21
        Me.btn문자취소.TabStop = False
        Me.btn문자취소.Text = "X"
        Me.btn문자취소.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'btn문자선택
        '
        Me.btn문자선택.ButtonStyle = CType(20, Infragistics.Win.UIElementButtonStyle)
        Me.btn문자선택.Font = New System.Drawing.Font("굴림", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.btn문자선택.Location = New System.Drawing.Point(151, 57)
        Me.btn문자선택.Name = "btn문자선택"
        Me.btn문자선택.Size = New System.Drawing.Size(59, 23)
        Me.btn문자선택.TabIndex = 20
        Me.btn문자선택.Text = "문구선택"
        Me.btn문자선택.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'btn이미지보기
        '
        Appearance59.TextVAlignAsString = "Top"
        Me.btn이미지보기.Appearance = Appearance59
        Me.btn이미지보기.ButtonStyle = CType(20, Infragistics.Win.UIElementButtonStyle)
        Me.btn이미지보기.Enabled = False
        Me.btn이미지보기.Font = New System.Drawing.Font("굴림", 9.0!)
        Me.btn이미지보기.Location = New System.Drawing.Point(63, 254)
        Me.btn이미지보기.Margin = New System.Windows.Forms.Padding(0)
        Me.btn이미지보기.Name = "btn이미지보기"
        Me.btn이미지보기.Size = New System.Drawing.Size(85, 22)
        Me.btn이미지보기.TabIndex = 25
        Me.btn이미지보기.TabStop = False
        Me.btn이미지보기.Text = "이미지 보기"
        Me.btn이미지보기.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'btn문자타입
        '
        Appearance60.ForeColor = System.Drawing.Color.Red
        Appearance60.TextVAlignAsString = "Top"
        Me.btn문자타입.Appearance = Appearance60
        Me.btn문자타입.ButtonStyle = CType(20, Infragistics.Win.UIElementButtonStyle)
        Me.btn문자타입.Font = New System.Drawing.Font("굴림", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btn문자타입.Location = New System.Drawing.Point(7, 254)
        Me.btn문자타입.Margin = New System.Windows.Forms.Padding(0)
        Me.btn문자타입.Name = "btn문자타입"
        Me.btn문자타입.Size = New System.Drawing.Size(48, 22)
        Me.btn문자타입.TabIndex = 24
        Me.btn문자타입.TabStop = False
        Me.btn문자타입.Text = "LMS"
        Me.btn문자타입.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'UltraLabel6
        '
        Appearance61.FontData.BoldAsString = "True"
        Appearance61.TextHAlignAsString = "Center"
        Appearance61.TextVAlignAsString = "Middle"
        Me.UltraLabel6.Appearance = Appearance61
        Me.UltraLabel6.BorderStyleInner = CType(12, Infragistics.Win.UIElementBorderStyle)
        Me.UltraLabel6.BorderStyleOuter = Infragistics.Win.UIElementBorderStyle.None
        Me.UltraLabel6.Location = New System.Drawing.Point(3, 63)
        Me.UltraLabel6.Name = "UltraLabel6"
        Me.UltraLabel6.Size = New System.Drawing.Size(113, 19)
        Me.UltraLabel6.TabIndex = 22
        Me.UltraLabel6.Text = "<문자 또는 내용>"
        Me.UltraLabel6.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'txtMsg
        '
        Me.txtMsg.BackColor = System.Drawing.Color.White
        Me.txtMsg.Font = New System.Drawing.Font("굴림", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.txtMsg.ImeMode = System.Windows.Forms.ImeMode.Hangul
        Me.txtMsg.Location = New System.Drawing.Point(7, 83)
        Me.txtMsg.Multiline = True
        Me.txtMsg.Name = "txtMsg"
        Me.txtMsg.Size = New System.Drawing.Size(221, 134)
        Me.txtMsg.TabIndex = 23
        '
        'btnSRight
        '
        Me.btnSRight.ButtonStyle = CType(20, Infragistics.Win.UIElementButtonStyle)
        Me.btnSRight.Location = New System.Drawing.Point(33, 7)
        Me.btnSRight.Name = "btnSRight"
        Me.btnSRight.ShowOutline = False
        Me.btnSRight.Size = New System.Drawing.Size(26, 22)
        Me.btnSRight.TabIndex = 6
        Me.btnSRight.Text = ">"
        Me.btnSRight.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'btnSLeft
        '
        Me.btnSLeft.ButtonStyle = CType(20, Infragistics.Win.UIElementButtonStyle)
        Me.btnSLeft.Location = New System.Drawing.Point(6, 7)
        Me.btnSLeft.Name = "btnSLeft"
        Me.btnSLeft.ShowOutline = False
        Me.btnSLeft.Size = New System.Drawing.Size(26, 22)
        Me.btnSLeft.TabIndex = 5
        Me.btnSLeft.Text = "<"
        Me.btnSLeft.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'btn추가
        '
        Appearance62.BackColor = System.Drawing.Color.CornflowerBlue
        Appearance62.BackColor2 = System.Drawing.Color.Blue
        Appearance62.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance62.ForeColor = System.Drawing.Color.Yellow
        Appearance62.TextHAlignAsString = "Center"
        Appearance62.TextTrimming = CType(1, Infragistics.Win.TextTrimming)
        Appearance62.TextVAlignAsString = "Middle"
        Me.btn추가.Appearance = Appearance62
        Me.btn추가.ButtonStyle = CType(14, Infragistics.Win.UIElementButtonStyle)
        Me.btn추가.Font = New System.Drawing.Font("굴림", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.btn추가.Location = New System.Drawing.Point(65, 7)
        Me.btn추가.Name = "btn추가"
        Me.btn추가.ShowFocusRect = False
        Me.btn추가.ShowOutline = False
        Me.btn추가.Size = New System.Drawing.Size(47, 22)
        Me.btn추가.TabIndex = 7
        Me.btn추가.TabStop = False
        Me.btn추가.Text = "추가"
        Me.btn추가.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'btn저장
        '
        Appearance63.BackColor = System.Drawing.Color.CornflowerBlue
        Appearance63.BackColor2 = System.Drawing.Color.Blue
        Appearance63.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance63.ForeColor = System.Drawing.Color.Yellow
        Appearance63.TextHAlignAsString = "Center"
        Appearance63.TextTrimming = CType(1, Infragistics.Win.TextTrimming)
        Appearance63.TextVAlignAsString = "Middle"
        Me.btn저장.Appearance = Appearance63
        Me.btn저장.ButtonStyle = CType(14, Infragistics.Win.UIElementButtonStyle)
        Me.btn저장.Font = New System.Drawing.Font("굴림", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.btn저장.Location = New System.Drawing.Point(112, 7)
        Me.btn저장.Name = "btn저장"
        Me.btn저장.ShowFocusRect = False
        Me.btn저장.ShowOutline = False
        Me.btn저장.Size = New System.Drawing.Size(47, 22)
        Me.btn저장.TabIndex = 8
        Me.btn저장.TabStop = False
        Me.btn저장.Text = "저장"
        Me.btn저장.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'btn삭제
        '
        Appearance64.TextVAlignAsString = "Top"
        Me.btn삭제.Appearance = Appearance64
        Me.btn삭제.ButtonStyle = CType(20, Infragistics.Win.UIElementButtonStyle)
        Me.btn삭제.Font = New System.Drawing.Font("굴림", 9.0!)
        Me.btn삭제.Location = New System.Drawing.Point(162, 7)
        Me.btn삭제.Margin = New System.Windows.Forms.Padding(0)
        Me.btn삭제.Name = "btn삭제"
        Me.btn삭제.Size = New System.Drawing.Size(47, 22)
        Me.btn삭제.TabIndex = 9
        Me.btn삭제.TabStop = False
        Me.btn삭제.Text = "삭제"
        Me.btn삭제.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(14, 579)
        Me.Panel2.TabIndex = 0
        '
        'Panel
        '
        Me.Panel.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Panel.Controls.Add(Me.lblByte)
        Me.Panel.Controls.Add(Me.UltraLabel2)
        Me.Panel.Location = New System.Drawing.Point(8, 217)
        Me.Panel.Name = "Panel"
        Me.Panel.Size = New System.Drawing.Size(220, 26)
        Me.Panel.TabIndex = 43
        '
        'lblByte
        '
        Appearance65.BackColor = System.Drawing.Color.Transparent
        Appearance65.TextHAlignAsString = "Right"
        Appearance65.TextVAlignAsString = "Middle"
        Me.lblByte.Appearance = Appearance65
        Me.lblByte.Location = New System.Drawing.Point(144, 3)
        Me.lblByte.Name = "lblByte"
        Me.lblByte.Size = New System.Drawing.Size(37, 19)
        Me.lblByte.TabIndex = 4
        '
        'UltraLabel2
        '
        Appearance66.BackColor = System.Drawing.Color.Transparent
        Appearance66.ForeColor = System.Drawing.Color.DarkGreen
        Appearance66.TextHAlignAsString = "Right"
        Appearance66.TextVAlignAsString = "Middle"
        Me.UltraLabel2.Appearance = Appearance66
        Me.UltraLabel2.Location = New System.Drawing.Point(143, 3)
        Me.UltraLabel2.Name = "UltraLabel2"
        Me.UltraLabel2.Size = New System.Drawing.Size(74, 20)
        Me.UltraLabel2.TabIndex = 3
        Me.UltraLabel2.Text = "Bytes"
        '
        'GrpMsgEnvironmentForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(1019, 602)
        Me.Controls.Add(Me.pnMain)
        Me.Controls.Add(Me.pnLeft)
        Me.Controls.Add(Me.StatusBar)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "GrpMsgEnvironmentForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "묶음문자 환경설정"
        CType(Me.cbo분류, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBar, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnLeft.ResumeLayout(False)
        CType(Me.UltraGroupBox5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraGroupBox5.ResumeLayout(False)
        Me.Panel17.ResumeLayout(False)
        CType(Me.ugrd묶음문자, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel21.ResumeLayout(False)
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.Panel18.ResumeLayout(False)
        Me.Panel18.PerformLayout()
        Me.pnMain.ResumeLayout(False)
        CType(Me.UltraGroupBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraGroupBox1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        CType(Me.ugrd문자, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel4.ResumeLayout(False)
        Me.pnRight.ResumeLayout(False)
        Me.pnRight.PerformLayout()
        CType(Me.cbo시작설정, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents StatusBar As Infragistics.Win.UltraWinStatusBar.UltraStatusBar
    Friend WithEvents pnLeft As System.Windows.Forms.Panel
    Friend WithEvents pnMain As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Protected WithEvents ugrd문자 As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents pnRight As System.Windows.Forms.Panel
    Friend WithEvents UltraGroupBox5 As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents Panel17 As System.Windows.Forms.Panel
    Protected WithEvents ugrd묶음문자 As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents Panel21 As System.Windows.Forms.Panel
    Friend WithEvents TableLayoutPanel4 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnGUP As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btnGDown As Infragistics.Win.Misc.UltraButton
    Friend WithEvents Panel18 As System.Windows.Forms.Panel
    Friend WithEvents btnG저장 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btnG삭제 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btnG추가 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents cbo분류 As Infragistics.Win.UltraWinEditors.UltraComboEditor
    Friend WithEvents UltraGroupBox1 As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents btnSRight As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btnSLeft As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btn추가 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btn저장 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btn삭제 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents txt파일이름 As System.Windows.Forms.TextBox
    Friend WithEvents btn문자취소 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btn문자선택 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btn이미지보기 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btn문자타입 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents UltraLabel6 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtMsg As System.Windows.Forms.TextBox
    Friend WithEvents UltraLabel7 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents cbo시작설정 As Infragistics.Win.UltraWinEditors.UltraComboEditor
    Friend WithEvents lbl묶음문자 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraLabel1 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents txt예약전송시각 As Infragistics.Win.UltraWinMaskedEdit.UltraMaskedEdit
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Panel As System.Windows.Forms.Panel
    Friend WithEvents lblByte As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraLabel2 As Infragistics.Win.Misc.UltraLabel
End Class
