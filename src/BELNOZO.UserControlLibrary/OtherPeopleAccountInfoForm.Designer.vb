<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class OtherPeopleAccountInfoForm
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
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance14 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance12 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance13 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraGridBand1 As Infragistics.Win.UltraWinGrid.UltraGridBand = New Infragistics.Win.UltraWinGrid.UltraGridBand("Band 0", -1)
        Dim UltraGridColumn13 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Customer_PK")
        Dim UltraGridColumn1 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Name")
        Dim Appearance16 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraGridColumn2 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("SN")
        Dim Appearance17 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraGridColumn3 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("birth")
        Dim Appearance18 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraGridColumn4 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("sex")
        Dim Appearance19 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraGridColumn5 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("vip")
        Dim Appearance20 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraGridColumn6 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("reg_date")
        Dim Appearance21 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraGridColumn7 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("VCount")
        Dim Appearance22 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraGridColumn8 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Bonin_Money")
        Dim Appearance23 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraGridColumn9 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("CheongGu_Money")
        Dim Appearance24 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraGridColumn10 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("General_Money")
        Dim Appearance25 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraGridColumn11 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("TotalMoney")
        Dim Appearance26 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraGridColumn14 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Selector", 0)
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraGridBand1_SummarySettings1 As Infragistics.Win.UltraWinGrid.SummarySettings = New Infragistics.Win.UltraWinGrid.SummarySettings("", Infragistics.Win.UltraWinGrid.SummaryType.Sum, Nothing, "Bonin_Money", 8, True, "Band 0", 0, Infragistics.Win.UltraWinGrid.SummaryPosition.UseSummaryPositionColumn, "Bonin_Money", 8, True)
        Dim Appearance27 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraGridBand1_SummarySettings2 As Infragistics.Win.UltraWinGrid.SummarySettings = New Infragistics.Win.UltraWinGrid.SummarySettings("", Infragistics.Win.UltraWinGrid.SummaryType.Sum, Nothing, "CheongGu_Money", 9, True, "Band 0", 0, Infragistics.Win.UltraWinGrid.SummaryPosition.UseSummaryPositionColumn, "CheongGu_Money", 9, True)
        Dim Appearance28 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraGridBand1_SummarySettings3 As Infragistics.Win.UltraWinGrid.SummarySettings = New Infragistics.Win.UltraWinGrid.SummarySettings("", Infragistics.Win.UltraWinGrid.SummaryType.Sum, Nothing, "General_Money", 10, True, "Band 0", 0, Infragistics.Win.UltraWinGrid.SummaryPosition.UseSummaryPositionColumn, "General_Money", 10, True)
        Dim Appearance29 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraGridBand1_SummarySettings4 As Infragistics.Win.UltraWinGrid.SummarySettings = New Infragistics.Win.UltraWinGrid.SummarySettings("", Infragistics.Win.UltraWinGrid.SummaryType.Sum, Nothing, "TotalMoney", 11, True, "Band 0", 0, Infragistics.Win.UltraWinGrid.SummaryPosition.UseSummaryPositionColumn, "TotalMoney", 11, True)
        Dim Appearance30 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraGridBand1_SummarySettings5 As Infragistics.Win.UltraWinGrid.SummarySettings = New Infragistics.Win.UltraWinGrid.SummarySettings("", Infragistics.Win.UltraWinGrid.SummaryType.Sum, Nothing, "VCount", 7, True, "Band 0", 0, Infragistics.Win.UltraWinGrid.SummaryPosition.UseSummaryPositionColumn, "VCount", 7, True)
        Dim Appearance31 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance32 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance33 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance34 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraGridBand2 As Infragistics.Win.UltraWinGrid.UltraGridBand = New Infragistics.Win.UltraWinGrid.UltraGridBand("Band 0", -1)
        Dim UltraGridColumn1_1 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Customer_PK")
        Dim UltraGridColumn2_1 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Name")
        Dim Appearance35 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraGridColumn3_1 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("SN")
        Dim Appearance36 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraGridColumn4_1 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("birth")
        Dim Appearance37 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraGridColumn5_1 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("sex")
        Dim Appearance38 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraGridColumn6_1 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("vip")
        Dim Appearance39 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraGridColumn7_1 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("reg_date")
        Dim Appearance40 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraGridColumn8_1 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("VCount")
        Dim Appearance41 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraGridColumn9_1 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Bonin_Money")
        Dim Appearance42 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraGridColumn10_1 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("CheongGu_Money")
        Dim Appearance43 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraGridColumn11_1 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("General_Money")
        Dim Appearance44 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraGridColumn12 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("TotalMoney")
        Dim Appearance45 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraGridColumn13_1 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Selector", 0)
        Dim Appearance46 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance47 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance48 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance49 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance50 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraGridBand2_SummarySettings1 As Infragistics.Win.UltraWinGrid.SummarySettings = New Infragistics.Win.UltraWinGrid.SummarySettings("", Infragistics.Win.UltraWinGrid.SummaryType.Sum, Nothing, "Bonin_Money", 8, True, "Band 0", 0, Infragistics.Win.UltraWinGrid.SummaryPosition.UseSummaryPositionColumn, "Bonin_Money", 8, True)
        Dim Appearance51 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraGridBand2_SummarySettings2 As Infragistics.Win.UltraWinGrid.SummarySettings = New Infragistics.Win.UltraWinGrid.SummarySettings("", Infragistics.Win.UltraWinGrid.SummaryType.Sum, Nothing, "CheongGu_Money", 9, True, "Band 0", 0, Infragistics.Win.UltraWinGrid.SummaryPosition.UseSummaryPositionColumn, "CheongGu_Money", 9, True)
        Dim Appearance52 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraGridBand2_SummarySettings3 As Infragistics.Win.UltraWinGrid.SummarySettings = New Infragistics.Win.UltraWinGrid.SummarySettings("", Infragistics.Win.UltraWinGrid.SummaryType.Sum, Nothing, "General_Money", 10, True, "Band 0", 0, Infragistics.Win.UltraWinGrid.SummaryPosition.UseSummaryPositionColumn, "General_Money", 10, True)
        Dim Appearance53 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraGridBand2_SummarySettings4 As Infragistics.Win.UltraWinGrid.SummarySettings = New Infragistics.Win.UltraWinGrid.SummarySettings("", Infragistics.Win.UltraWinGrid.SummaryType.Sum, Nothing, "TotalMoney", 11, True, "Band 0", 0, Infragistics.Win.UltraWinGrid.SummaryPosition.UseSummaryPositionColumn, "TotalMoney", 11, True)
        Dim Appearance54 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraGridBand2_SummarySettings5 As Infragistics.Win.UltraWinGrid.SummarySettings = New Infragistics.Win.UltraWinGrid.SummarySettings("", Infragistics.Win.UltraWinGrid.SummaryType.Sum, Nothing, "VCount", 7, True, "Band 0", 0, Infragistics.Win.UltraWinGrid.SummaryPosition.UseSummaryPositionColumn, "VCount", 7, True)
        Dim Appearance55 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance56 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(OtherPeopleAccountInfoForm))
        Me.StatusBar = New Infragistics.Win.UltraWinStatusBar.UltraStatusBar()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btnVIP변경 = New Infragistics.Win.Misc.UltraButton()
        Me.btnExcel = New Infragistics.Win.Misc.UltraButton()
        Me.btn집계 = New Infragistics.Win.Misc.UltraButton()
        Me.UltraLabel8 = New Infragistics.Win.Misc.UltraLabel()
        Me.dteEnd = New Infragistics.Win.UltraWinEditors.UltraDateTimeEditor()
        Me.dteStart = New Infragistics.Win.UltraWinEditors.UltraDateTimeEditor()
        Me.rdoPeriod = New System.Windows.Forms.RadioButton()
        Me.rdoAll = New System.Windows.Forms.RadioButton()
        Me.UltraLabel1 = New Infragistics.Win.Misc.UltraLabel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.UltraGroupBox2 = New Infragistics.Win.Misc.UltraGroupBox()
        Me.ugrdSuggest = New Infragistics.Win.UltraWinGrid.UltraGrid()
        Me.UltraGroupBox1 = New Infragistics.Win.Misc.UltraGroupBox()
        Me.ugrdFamily = New Infragistics.Win.UltraWinGrid.UltraGrid()
        Me.GridExcelExporter = New Infragistics.Win.UltraWinGrid.ExcelExport.UltraGridExcelExporter(Me.components)
        CType(Me.StatusBar, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.dteEnd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dteStart, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.UltraGroupBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraGroupBox2.SuspendLayout()
        CType(Me.ugrdSuggest, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UltraGroupBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraGroupBox1.SuspendLayout()
        CType(Me.ugrdFamily, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'StatusBar
        '
        Me.StatusBar.BorderStyle = Infragistics.Win.UIElementBorderStyle.TwoColor
        Me.StatusBar.BorderStylePanel = Infragistics.Win.UIElementBorderStyle.TwoColor
        Me.StatusBar.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Rounded2
        Me.StatusBar.Location = New System.Drawing.Point(0, 623)
        Me.StatusBar.Name = "StatusBar"
        Me.StatusBar.ResizeStyle = Infragistics.Win.UltraWinStatusBar.ResizeStyle.VisibleGrip
        Me.StatusBar.Size = New System.Drawing.Size(948, 23)
        Me.StatusBar.SizeGripVisible = Infragistics.Win.DefaultableBoolean.[False]
        Me.StatusBar.TabIndex = 2
        Me.StatusBar.Text = "     "
        Me.StatusBar.ViewStyle = Infragistics.Win.UltraWinStatusBar.ViewStyle.VisualStudio2005
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.btnVIP변경)
        Me.Panel1.Controls.Add(Me.btnExcel)
        Me.Panel1.Controls.Add(Me.btn집계)
        Me.Panel1.Controls.Add(Me.UltraLabel8)
        Me.Panel1.Controls.Add(Me.dteEnd)
        Me.Panel1.Controls.Add(Me.dteStart)
        Me.Panel1.Controls.Add(Me.rdoPeriod)
        Me.Panel1.Controls.Add(Me.rdoAll)
        Me.Panel1.Controls.Add(Me.UltraLabel1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(948, 46)
        Me.Panel1.TabIndex = 0
        '
        'btnVIP변경
        '
        Me.btnVIP변경.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Appearance2.FontData.SizeInPoints = 8.0!
        Me.btnVIP변경.Appearance = Appearance2
        Me.btnVIP변경.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Rounded2
        Me.btnVIP변경.Location = New System.Drawing.Point(779, 9)
        Me.btnVIP변경.Name = "btnVIP변경"
        Me.btnVIP변경.ShowOutline = False
        Me.btnVIP변경.Size = New System.Drawing.Size(77, 33)
        Me.btnVIP변경.TabIndex = 7
        Me.btnVIP변경.Text = "선택한 환자 VIP변경"
        Me.btnVIP변경.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'btnExcel
        '
        Me.btnExcel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnExcel.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Rounded2
        Me.btnExcel.Location = New System.Drawing.Point(862, 9)
        Me.btnExcel.Name = "btnExcel"
        Me.btnExcel.ShowOutline = False
        Me.btnExcel.Size = New System.Drawing.Size(80, 33)
        Me.btnExcel.TabIndex = 8
        Me.btnExcel.Text = "Excel보내기"
        Me.btnExcel.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'btn집계
        '
        Appearance14.BackColor = System.Drawing.Color.CornflowerBlue
        Appearance14.BackColor2 = System.Drawing.Color.Blue
        Appearance14.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance14.FontData.BoldAsString = "True"
        Appearance14.ForeColor = System.Drawing.Color.Yellow
        Appearance14.TextHAlignAsString = "Center"
        Appearance14.TextTrimming = Infragistics.Win.TextTrimming.None
        Appearance14.TextVAlignAsString = "Top"
        Me.btn집계.Appearance = Appearance14
        Me.btn집계.ButtonStyle = Infragistics.Win.UIElementButtonStyle.SideRaised
        Me.btn집계.Font = New System.Drawing.Font("굴림", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.btn집계.Location = New System.Drawing.Point(414, 10)
        Me.btn집계.Name = "btn집계"
        Me.btn집계.Size = New System.Drawing.Size(41, 26)
        Me.btn집계.TabIndex = 6
        Me.btn집계.Text = "집계"
        Me.btn집계.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'UltraLabel8
        '
        Appearance12.TextHAlignAsString = "Right"
        Appearance12.TextVAlignAsString = "Middle"
        Me.UltraLabel8.Appearance = Appearance12
        Me.UltraLabel8.BorderStyleInner = Infragistics.Win.UIElementBorderStyle.None
        Me.UltraLabel8.BorderStyleOuter = Infragistics.Win.UIElementBorderStyle.None
        Me.UltraLabel8.Location = New System.Drawing.Point(312, 15)
        Me.UltraLabel8.Name = "UltraLabel8"
        Me.UltraLabel8.Size = New System.Drawing.Size(12, 17)
        Me.UltraLabel8.TabIndex = 4
        Me.UltraLabel8.Text = "~"
        '
        'dteEnd
        '
        Me.dteEnd.AlwaysInEditMode = True
        Me.dteEnd.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Rounded2
        Me.dteEnd.DateTime = New Date(2012, 4, 24, 0, 0, 0, 0)
        Me.dteEnd.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Flat
        Me.dteEnd.FormatString = "yyyy-MM-dd"
        Me.dteEnd.Location = New System.Drawing.Point(328, 13)
        Me.dteEnd.MaskInput = "{date}"
        Me.dteEnd.Name = "dteEnd"
        Me.dteEnd.Size = New System.Drawing.Size(80, 21)
        Me.dteEnd.TabIndex = 5
        Me.dteEnd.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        Me.dteEnd.Value = New Date(2012, 4, 24, 0, 0, 0, 0)
        '
        'dteStart
        '
        Me.dteStart.AlwaysInEditMode = True
        Me.dteStart.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Rounded2
        Me.dteStart.DateTime = New Date(2012, 4, 24, 0, 0, 0, 0)
        Me.dteStart.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Flat
        Me.dteStart.FormatString = "yyyy-MM-dd"
        Me.dteStart.Location = New System.Drawing.Point(229, 13)
        Me.dteStart.MaskInput = "{date}"
        Me.dteStart.Name = "dteStart"
        Me.dteStart.Size = New System.Drawing.Size(80, 21)
        Me.dteStart.TabIndex = 3
        Me.dteStart.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        Me.dteStart.Value = New Date(2012, 4, 24, 0, 0, 0, 0)
        '
        'rdoPeriod
        '
        Me.rdoPeriod.AutoSize = True
        Me.rdoPeriod.Location = New System.Drawing.Point(208, 17)
        Me.rdoPeriod.Name = "rdoPeriod"
        Me.rdoPeriod.Size = New System.Drawing.Size(14, 13)
        Me.rdoPeriod.TabIndex = 2
        Me.rdoPeriod.TabStop = True
        Me.rdoPeriod.UseVisualStyleBackColor = True
        '
        'rdoAll
        '
        Me.rdoAll.AutoSize = True
        Me.rdoAll.Location = New System.Drawing.Point(119, 15)
        Me.rdoAll.Name = "rdoAll"
        Me.rdoAll.Size = New System.Drawing.Size(71, 16)
        Me.rdoAll.TabIndex = 1
        Me.rdoAll.TabStop = True
        Me.rdoAll.Text = "모든기간"
        Me.rdoAll.UseVisualStyleBackColor = True
        '
        'UltraLabel1
        '
        Appearance13.TextHAlignAsString = "Center"
        Appearance13.TextVAlignAsString = "Middle"
        Me.UltraLabel1.Appearance = Appearance13
        Me.UltraLabel1.BorderStyleInner = Infragistics.Win.UIElementBorderStyle.None
        Me.UltraLabel1.BorderStyleOuter = Infragistics.Win.UIElementBorderStyle.None
        Me.UltraLabel1.Font = New System.Drawing.Font("굴림", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.UltraLabel1.Location = New System.Drawing.Point(18, 15)
        Me.UltraLabel1.Name = "UltraLabel1"
        Me.UltraLabel1.Size = New System.Drawing.Size(85, 19)
        Me.UltraLabel1.TabIndex = 0
        Me.UltraLabel1.Text = "진료기간 설정"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.UltraGroupBox2, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.UltraGroupBox1, 0, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 46)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(948, 577)
        Me.TableLayoutPanel1.TabIndex = 1
        '
        'UltraGroupBox2
        '
        Appearance3.FontData.BoldAsString = "True"
        Me.UltraGroupBox2.Appearance = Appearance3
        Me.UltraGroupBox2.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.Rounded
        Me.UltraGroupBox2.Controls.Add(Me.ugrdSuggest)
        Me.UltraGroupBox2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UltraGroupBox2.Location = New System.Drawing.Point(3, 291)
        Me.UltraGroupBox2.Name = "UltraGroupBox2"
        Me.UltraGroupBox2.Size = New System.Drawing.Size(942, 283)
        Me.UltraGroupBox2.TabIndex = 1
        Me.UltraGroupBox2.Text = "소개자"
        '
        'ugrdSuggest
        '
        Appearance4.BackColor = System.Drawing.Color.White
        Me.ugrdSuggest.DisplayLayout.Appearance = Appearance4
        Me.ugrdSuggest.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ResizeAllColumns
        UltraGridColumn13.AutoCompleteMode = Infragistics.Win.AutoCompleteMode.None
        UltraGridColumn13.Header.VisiblePosition = 0
        UltraGridColumn13.Hidden = True
        UltraGridColumn13.Width = 93
        UltraGridColumn1.AutoCompleteMode = Infragistics.Win.AutoCompleteMode.None
        UltraGridColumn1.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        Appearance16.TextHAlignAsString = "Left"
        Appearance16.TextVAlignAsString = "Middle"
        UltraGridColumn1.CellAppearance = Appearance16
        UltraGridColumn1.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.RowSelect
        UltraGridColumn1.Header.Caption = "성명"
        UltraGridColumn1.Header.VisiblePosition = 2
        UltraGridColumn1.RowLayoutColumnInfo.PreferredCellSize = New System.Drawing.Size(63, 0)
        UltraGridColumn2.AutoCompleteMode = Infragistics.Win.AutoCompleteMode.None
        UltraGridColumn2.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        Appearance17.TextHAlignAsString = "Left"
        Appearance17.TextVAlignAsString = "Middle"
        UltraGridColumn2.CellAppearance = Appearance17
        UltraGridColumn2.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.RowSelect
        UltraGridColumn2.Header.Caption = "차트번호"
        UltraGridColumn2.Header.VisiblePosition = 3
        UltraGridColumn2.RowLayoutColumnInfo.PreferredCellSize = New System.Drawing.Size(70, 0)
        UltraGridColumn3.AutoCompleteMode = Infragistics.Win.AutoCompleteMode.None
        UltraGridColumn3.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        Appearance18.TextHAlignAsString = "Center"
        Appearance18.TextVAlignAsString = "Middle"
        UltraGridColumn3.CellAppearance = Appearance18
        UltraGridColumn3.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.RowSelect
        UltraGridColumn3.Header.Caption = "나이"
        UltraGridColumn3.Header.VisiblePosition = 4
        UltraGridColumn3.RowLayoutColumnInfo.PreferredCellSize = New System.Drawing.Size(47, 0)
        UltraGridColumn4.AutoCompleteMode = Infragistics.Win.AutoCompleteMode.None
        UltraGridColumn4.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        Appearance19.TextHAlignAsString = "Center"
        Appearance19.TextVAlignAsString = "Middle"
        UltraGridColumn4.CellAppearance = Appearance19
        UltraGridColumn4.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.RowSelect
        UltraGridColumn4.Header.Caption = "성별"
        UltraGridColumn4.Header.VisiblePosition = 5
        UltraGridColumn4.RowLayoutColumnInfo.PreferredCellSize = New System.Drawing.Size(44, 0)
        UltraGridColumn5.AutoCompleteMode = Infragistics.Win.AutoCompleteMode.None
        UltraGridColumn5.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        Appearance20.TextVAlignAsString = "Middle"
        UltraGridColumn5.CellAppearance = Appearance20
        UltraGridColumn5.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.RowSelect
        UltraGridColumn5.Header.Caption = "VIP"
        UltraGridColumn5.Header.VisiblePosition = 6
        UltraGridColumn5.RowLayoutColumnInfo.PreferredCellSize = New System.Drawing.Size(58, 0)
        UltraGridColumn6.AutoCompleteMode = Infragistics.Win.AutoCompleteMode.None
        UltraGridColumn6.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        Appearance21.TextHAlignAsString = "Left"
        Appearance21.TextVAlignAsString = "Middle"
        UltraGridColumn6.CellAppearance = Appearance21
        UltraGridColumn6.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.RowSelect
        UltraGridColumn6.Header.Caption = "등록일자"
        UltraGridColumn6.Header.VisiblePosition = 7
        UltraGridColumn6.RowLayoutColumnInfo.PreferredCellSize = New System.Drawing.Size(86, 0)
        UltraGridColumn7.AutoCompleteMode = Infragistics.Win.AutoCompleteMode.None
        UltraGridColumn7.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        Appearance22.TextHAlignAsString = "Right"
        Appearance22.TextVAlignAsString = "Middle"
        UltraGridColumn7.CellAppearance = Appearance22
        UltraGridColumn7.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.RowSelect
        UltraGridColumn7.Header.Caption = "내원횟수"
        UltraGridColumn7.Header.VisiblePosition = 8
        UltraGridColumn7.NullText = "0"
        UltraGridColumn7.RowLayoutColumnInfo.PreferredCellSize = New System.Drawing.Size(62, 0)
        UltraGridColumn8.AutoCompleteMode = Infragistics.Win.AutoCompleteMode.None
        UltraGridColumn8.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        Appearance23.TextHAlignAsString = "Right"
        Appearance23.TextVAlignAsString = "Middle"
        UltraGridColumn8.CellAppearance = Appearance23
        UltraGridColumn8.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.RowSelect
        UltraGridColumn8.Header.Caption = "본인부담총액"
        UltraGridColumn8.Header.VisiblePosition = 9
        UltraGridColumn8.MaskClipMode = Infragistics.Win.UltraWinMaskedEdit.MaskMode.IncludeLiterals
        UltraGridColumn8.MaskDataMode = Infragistics.Win.UltraWinMaskedEdit.MaskMode.IncludeLiterals
        UltraGridColumn8.MaskDisplayMode = Infragistics.Win.UltraWinMaskedEdit.MaskMode.IncludeLiterals
        UltraGridColumn8.NullText = "\0"
        UltraGridColumn8.RowLayoutColumnInfo.PreferredCellSize = New System.Drawing.Size(123, 0)
        UltraGridColumn8.Style = Infragistics.Win.UltraWinGrid.ColumnStyle.CurrencyNonNegative
        UltraGridColumn9.AutoCompleteMode = Infragistics.Win.AutoCompleteMode.None
        UltraGridColumn9.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        Appearance24.TextHAlignAsString = "Right"
        Appearance24.TextVAlignAsString = "Middle"
        UltraGridColumn9.CellAppearance = Appearance24
        UltraGridColumn9.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.RowSelect
        UltraGridColumn9.Header.Caption = "청구총액"
        UltraGridColumn9.Header.VisiblePosition = 10
        UltraGridColumn9.MaskClipMode = Infragistics.Win.UltraWinMaskedEdit.MaskMode.IncludeLiterals
        UltraGridColumn9.MaskDataMode = Infragistics.Win.UltraWinMaskedEdit.MaskMode.IncludeLiterals
        UltraGridColumn9.MaskDisplayMode = Infragistics.Win.UltraWinMaskedEdit.MaskMode.IncludeLiterals
        UltraGridColumn9.NullText = "\0"
        UltraGridColumn9.RowLayoutColumnInfo.PreferredCellSize = New System.Drawing.Size(119, 0)
        UltraGridColumn9.Style = Infragistics.Win.UltraWinGrid.ColumnStyle.CurrencyNonNegative
        UltraGridColumn10.AutoCompleteMode = Infragistics.Win.AutoCompleteMode.None
        UltraGridColumn10.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        Appearance25.TextHAlignAsString = "Right"
        Appearance25.TextVAlignAsString = "Middle"
        UltraGridColumn10.CellAppearance = Appearance25
        UltraGridColumn10.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.RowSelect
        UltraGridColumn10.Header.Caption = "비급여총액"
        UltraGridColumn10.Header.VisiblePosition = 11
        UltraGridColumn10.MaskClipMode = Infragistics.Win.UltraWinMaskedEdit.MaskMode.IncludeLiterals
        UltraGridColumn10.MaskDataMode = Infragistics.Win.UltraWinMaskedEdit.MaskMode.IncludeLiterals
        UltraGridColumn10.MaskDisplayMode = Infragistics.Win.UltraWinMaskedEdit.MaskMode.IncludeLiterals
        UltraGridColumn10.NullText = "\0"
        UltraGridColumn10.RowLayoutColumnInfo.PreferredCellSize = New System.Drawing.Size(113, 0)
        UltraGridColumn10.Style = Infragistics.Win.UltraWinGrid.ColumnStyle.CurrencyNonNegative
        UltraGridColumn11.AutoCompleteMode = Infragistics.Win.AutoCompleteMode.None
        UltraGridColumn11.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        Appearance26.TextHAlignAsString = "Right"
        Appearance26.TextVAlignAsString = "Middle"
        UltraGridColumn11.CellAppearance = Appearance26
        UltraGridColumn11.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.RowSelect
        UltraGridColumn11.Header.Caption = "진료비총액"
        UltraGridColumn11.Header.VisiblePosition = 12
        UltraGridColumn11.MaskClipMode = Infragistics.Win.UltraWinMaskedEdit.MaskMode.IncludeLiterals
        UltraGridColumn11.MaskDataMode = Infragistics.Win.UltraWinMaskedEdit.MaskMode.IncludeLiterals
        UltraGridColumn11.MaskDisplayMode = Infragistics.Win.UltraWinMaskedEdit.MaskMode.IncludeLiterals
        UltraGridColumn11.NullText = "\0"
        UltraGridColumn11.Style = Infragistics.Win.UltraWinGrid.ColumnStyle.CurrencyNonNegative
        Appearance6.TextHAlignAsString = "Center"
        Appearance6.TextVAlignAsString = "Middle"
        UltraGridColumn14.CellAppearance = Appearance6
        UltraGridColumn14.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.Edit
        UltraGridColumn14.DataType = GetType(Boolean)
        UltraGridColumn14.DefaultCellValue = False
        UltraGridColumn14.Header.Caption = "선택"
        UltraGridColumn14.Header.VisiblePosition = 1
        UltraGridColumn14.RowLayoutColumnInfo.PreferredCellSize = New System.Drawing.Size(29, 0)
        UltraGridColumn14.Style = Infragistics.Win.UltraWinGrid.ColumnStyle.CheckBox
        UltraGridBand1.Columns.AddRange(New Object() {UltraGridColumn13, UltraGridColumn1, UltraGridColumn2, UltraGridColumn3, UltraGridColumn4, UltraGridColumn5, UltraGridColumn6, UltraGridColumn7, UltraGridColumn8, UltraGridColumn9, UltraGridColumn10, UltraGridColumn11, UltraGridColumn14})
        Appearance9.BackColor = System.Drawing.Color.White
        Appearance9.BackColor2 = System.Drawing.Color.Thistle
        Appearance9.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        UltraGridBand1.Override.HeaderAppearance = Appearance9
        Appearance10.BackGradientStyle = Infragistics.Win.GradientStyle.None
        UltraGridBand1.Override.HotTrackCellAppearance = Appearance10
        UltraGridBand1.Override.MinRowHeight = 23
        Appearance11.BackColor = System.Drawing.Color.White
        Appearance11.BackColor2 = System.Drawing.Color.Thistle
        Appearance11.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        UltraGridBand1.Override.RowSelectorAppearance = Appearance11
        Appearance8.BackColor = System.Drawing.Color.Thistle
        Appearance8.ForeColor = System.Drawing.Color.Black
        UltraGridBand1.Override.SelectedRowAppearance = Appearance8
        UltraGridBand1.RowLayoutStyle = Infragistics.Win.UltraWinGrid.RowLayoutStyle.ColumnLayout
        Appearance27.TextHAlignAsString = "Right"
        Appearance27.TextVAlignAsString = "Middle"
        UltraGridBand1_SummarySettings1.Appearance = Appearance27
        UltraGridBand1_SummarySettings1.DisplayFormat = "{0:C}"
        UltraGridBand1_SummarySettings1.ShowCalculatingText = Infragistics.Win.DefaultableBoolean.[False]
        UltraGridBand1_SummarySettings1.SummaryDisplayArea = Infragistics.Win.UltraWinGrid.SummaryDisplayAreas.Bottom
        Appearance28.ImageHAlign = Infragistics.Win.HAlign.Right
        Appearance28.ImageVAlign = Infragistics.Win.VAlign.Middle
        Appearance28.TextHAlignAsString = "Right"
        Appearance28.TextVAlignAsString = "Middle"
        UltraGridBand1_SummarySettings2.Appearance = Appearance28
        UltraGridBand1_SummarySettings2.DisplayFormat = "{0:C}"
        UltraGridBand1_SummarySettings2.SummaryDisplayArea = Infragistics.Win.UltraWinGrid.SummaryDisplayAreas.Bottom
        Appearance29.ImageHAlign = Infragistics.Win.HAlign.Right
        Appearance29.ImageVAlign = Infragistics.Win.VAlign.Middle
        Appearance29.TextHAlignAsString = "Right"
        Appearance29.TextVAlignAsString = "Middle"
        UltraGridBand1_SummarySettings3.Appearance = Appearance29
        UltraGridBand1_SummarySettings3.DisplayFormat = "{0:C}"
        UltraGridBand1_SummarySettings3.SummaryDisplayArea = Infragistics.Win.UltraWinGrid.SummaryDisplayAreas.Bottom
        Appearance30.TextHAlignAsString = "Right"
        Appearance30.TextVAlignAsString = "Middle"
        UltraGridBand1_SummarySettings4.Appearance = Appearance30
        UltraGridBand1_SummarySettings4.DisplayFormat = "{0:C}"
        UltraGridBand1_SummarySettings4.SummaryDisplayArea = Infragistics.Win.UltraWinGrid.SummaryDisplayAreas.Bottom
        Appearance31.TextHAlignAsString = "Right"
        Appearance31.TextVAlignAsString = "Middle"
        UltraGridBand1_SummarySettings5.Appearance = Appearance31
        UltraGridBand1_SummarySettings5.DisplayFormat = "{0}"
        UltraGridBand1_SummarySettings5.SummaryDisplayArea = Infragistics.Win.UltraWinGrid.SummaryDisplayAreas.Bottom
        UltraGridBand1.Summaries.AddRange(New Infragistics.Win.UltraWinGrid.SummarySettings() {UltraGridBand1_SummarySettings1, UltraGridBand1_SummarySettings2, UltraGridBand1_SummarySettings3, UltraGridBand1_SummarySettings4, UltraGridBand1_SummarySettings5})
        UltraGridBand1.SummaryFooterCaption = ""
        Me.ugrdSuggest.DisplayLayout.BandsSerializer.Add(UltraGridBand1)
        Me.ugrdSuggest.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.ugrdSuggest.DisplayLayout.MaxColScrollRegions = 1
        Me.ugrdSuggest.DisplayLayout.MaxRowScrollRegions = 1
        Me.ugrdSuggest.DisplayLayout.Override.AllowGroupBy = Infragistics.Win.DefaultableBoolean.[False]
        Me.ugrdSuggest.DisplayLayout.Override.AllowGroupMoving = Infragistics.Win.UltraWinGrid.AllowGroupMoving.NotAllowed
        Me.ugrdSuggest.DisplayLayout.Override.AllowGroupSwapping = Infragistics.Win.UltraWinGrid.AllowGroupSwapping.NotAllowed
        Me.ugrdSuggest.DisplayLayout.Override.AllowRowLayoutColMoving = Infragistics.Win.Layout.GridBagLayoutAllowMoving.NotAllowed
        Me.ugrdSuggest.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortSingle
        Me.ugrdSuggest.DisplayLayout.Override.RowSelectorWidth = 10
        Me.ugrdSuggest.DisplayLayout.Override.SummaryDisplayArea = Infragistics.Win.UltraWinGrid.SummaryDisplayAreas.BottomFixed
        Me.ugrdSuggest.DisplayLayout.Override.SummaryFooterCaptionVisible = Infragistics.Win.DefaultableBoolean.[False]
        Appearance32.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Appearance32.ForeColor = System.Drawing.Color.Red
        Me.ugrdSuggest.DisplayLayout.Override.SummaryValueAppearance = Appearance32
        Me.ugrdSuggest.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToFill
        Me.ugrdSuggest.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate
        Me.ugrdSuggest.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ugrdSuggest.Font = New System.Drawing.Font("굴림", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.ugrdSuggest.Location = New System.Drawing.Point(3, 18)
        Me.ugrdSuggest.Name = "ugrdSuggest"
        Me.ugrdSuggest.Size = New System.Drawing.Size(936, 262)
        Me.ugrdSuggest.TabIndex = 1
        Me.ugrdSuggest.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'UltraGroupBox1
        '
        Me.UltraGroupBox1.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.Rounded
        Me.UltraGroupBox1.Controls.Add(Me.ugrdFamily)
        Me.UltraGroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Appearance33.FontData.BoldAsString = "True"
        Me.UltraGroupBox1.HeaderAppearance = Appearance33
        Me.UltraGroupBox1.Location = New System.Drawing.Point(3, 3)
        Me.UltraGroupBox1.Name = "UltraGroupBox1"
        Me.UltraGroupBox1.Size = New System.Drawing.Size(942, 282)
        Me.UltraGroupBox1.TabIndex = 0
        Me.UltraGroupBox1.Text = "가족(본인포함)"
        '
        'ugrdFamily
        '
        Appearance34.BackColor = System.Drawing.Color.White
        Me.ugrdFamily.DisplayLayout.Appearance = Appearance34
        Me.ugrdFamily.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ResizeAllColumns
        UltraGridColumn1_1.AutoCompleteMode = Infragistics.Win.AutoCompleteMode.None
        UltraGridColumn1_1.Header.VisiblePosition = 0
        UltraGridColumn1_1.Hidden = True
        UltraGridColumn1_1.Width = 93
        UltraGridColumn2_1.AutoCompleteMode = Infragistics.Win.AutoCompleteMode.None
        UltraGridColumn2_1.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        Appearance35.TextHAlignAsString = "Left"
        Appearance35.TextVAlignAsString = "Middle"
        UltraGridColumn2_1.CellAppearance = Appearance35
        UltraGridColumn2_1.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.RowSelect
        UltraGridColumn2_1.Header.Caption = "성명"
        UltraGridColumn2_1.Header.VisiblePosition = 2
        UltraGridColumn2_1.RowLayoutColumnInfo.PreferredCellSize = New System.Drawing.Size(63, 0)
        UltraGridColumn3_1.AutoCompleteMode = Infragistics.Win.AutoCompleteMode.None
        UltraGridColumn3_1.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        Appearance36.TextHAlignAsString = "Left"
        Appearance36.TextVAlignAsString = "Middle"
        UltraGridColumn3_1.CellAppearance = Appearance36
        UltraGridColumn3_1.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.RowSelect
        UltraGridColumn3_1.Header.Caption = "차트번호"
        UltraGridColumn3_1.Header.VisiblePosition = 3
        UltraGridColumn3_1.RowLayoutColumnInfo.PreferredCellSize = New System.Drawing.Size(70, 0)
        UltraGridColumn4_1.AutoCompleteMode = Infragistics.Win.AutoCompleteMode.None
        UltraGridColumn4_1.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        Appearance37.TextHAlignAsString = "Center"
        Appearance37.TextVAlignAsString = "Middle"
        UltraGridColumn4_1.CellAppearance = Appearance37
        UltraGridColumn4_1.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.RowSelect
        UltraGridColumn4_1.Header.Caption = "나이"
        UltraGridColumn4_1.Header.VisiblePosition = 4
        UltraGridColumn4_1.RowLayoutColumnInfo.PreferredCellSize = New System.Drawing.Size(47, 0)
        UltraGridColumn5_1.AutoCompleteMode = Infragistics.Win.AutoCompleteMode.None
        UltraGridColumn5_1.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        Appearance38.TextHAlignAsString = "Center"
        Appearance38.TextVAlignAsString = "Middle"
        UltraGridColumn5_1.CellAppearance = Appearance38
        UltraGridColumn5_1.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.RowSelect
        UltraGridColumn5_1.Header.Caption = "성별"
        UltraGridColumn5_1.Header.VisiblePosition = 5
        UltraGridColumn5_1.RowLayoutColumnInfo.PreferredCellSize = New System.Drawing.Size(44, 0)
        UltraGridColumn6_1.AutoCompleteMode = Infragistics.Win.AutoCompleteMode.None
        UltraGridColumn6_1.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        Appearance39.TextVAlignAsString = "Middle"
        UltraGridColumn6_1.CellAppearance = Appearance39
        UltraGridColumn6_1.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.RowSelect
        UltraGridColumn6_1.Header.Caption = "VIP"
        UltraGridColumn6_1.Header.VisiblePosition = 6
        UltraGridColumn6_1.RowLayoutColumnInfo.PreferredCellSize = New System.Drawing.Size(58, 0)
        UltraGridColumn7_1.AutoCompleteMode = Infragistics.Win.AutoCompleteMode.None
        UltraGridColumn7_1.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        Appearance40.TextHAlignAsString = "Left"
        Appearance40.TextVAlignAsString = "Middle"
        UltraGridColumn7_1.CellAppearance = Appearance40
        UltraGridColumn7_1.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.RowSelect
        UltraGridColumn7_1.Header.Caption = "등록일자"
        UltraGridColumn7_1.Header.VisiblePosition = 7
        UltraGridColumn7_1.RowLayoutColumnInfo.PreferredCellSize = New System.Drawing.Size(86, 0)
        UltraGridColumn8_1.AutoCompleteMode = Infragistics.Win.AutoCompleteMode.None
        UltraGridColumn8_1.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        Appearance41.TextHAlignAsString = "Right"
        Appearance41.TextVAlignAsString = "Middle"
        UltraGridColumn8_1.CellAppearance = Appearance41
        UltraGridColumn8_1.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.RowSelect
        UltraGridColumn8_1.Header.Caption = "내원횟수"
        UltraGridColumn8_1.Header.VisiblePosition = 8
        UltraGridColumn8_1.NullText = "0"
        UltraGridColumn8_1.RowLayoutColumnInfo.PreferredCellSize = New System.Drawing.Size(62, 0)
        UltraGridColumn9_1.AutoCompleteMode = Infragistics.Win.AutoCompleteMode.None
        UltraGridColumn9_1.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        Appearance42.TextHAlignAsString = "Right"
        Appearance42.TextVAlignAsString = "Middle"
        UltraGridColumn9_1.CellAppearance = Appearance42
        UltraGridColumn9_1.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.RowSelect
        UltraGridColumn9_1.Header.Caption = "본인부담총액"
        UltraGridColumn9_1.Header.VisiblePosition = 9
        UltraGridColumn9_1.MaskClipMode = Infragistics.Win.UltraWinMaskedEdit.MaskMode.IncludeLiterals
        UltraGridColumn9_1.MaskDataMode = Infragistics.Win.UltraWinMaskedEdit.MaskMode.IncludeLiterals
        UltraGridColumn9_1.MaskDisplayMode = Infragistics.Win.UltraWinMaskedEdit.MaskMode.IncludeLiterals
        UltraGridColumn9_1.NullText = "\0"
        UltraGridColumn9_1.RowLayoutColumnInfo.PreferredCellSize = New System.Drawing.Size(123, 0)
        UltraGridColumn9_1.Style = Infragistics.Win.UltraWinGrid.ColumnStyle.CurrencyNonNegative
        UltraGridColumn10_1.AutoCompleteMode = Infragistics.Win.AutoCompleteMode.None
        UltraGridColumn10_1.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        Appearance43.TextHAlignAsString = "Right"
        Appearance43.TextVAlignAsString = "Middle"
        UltraGridColumn10_1.CellAppearance = Appearance43
        UltraGridColumn10_1.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.RowSelect
        UltraGridColumn10_1.Header.Caption = "청구총액"
        UltraGridColumn10_1.Header.VisiblePosition = 10
        UltraGridColumn10_1.MaskClipMode = Infragistics.Win.UltraWinMaskedEdit.MaskMode.IncludeLiterals
        UltraGridColumn10_1.MaskDataMode = Infragistics.Win.UltraWinMaskedEdit.MaskMode.IncludeLiterals
        UltraGridColumn10_1.MaskDisplayMode = Infragistics.Win.UltraWinMaskedEdit.MaskMode.IncludeLiterals
        UltraGridColumn10_1.NullText = "\0"
        UltraGridColumn10_1.RowLayoutColumnInfo.PreferredCellSize = New System.Drawing.Size(119, 0)
        UltraGridColumn10_1.Style = Infragistics.Win.UltraWinGrid.ColumnStyle.CurrencyNonNegative
        UltraGridColumn11_1.AutoCompleteMode = Infragistics.Win.AutoCompleteMode.None
        UltraGridColumn11_1.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        Appearance44.TextHAlignAsString = "Right"
        Appearance44.TextVAlignAsString = "Middle"
        UltraGridColumn11_1.CellAppearance = Appearance44
        UltraGridColumn11_1.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.RowSelect
        UltraGridColumn11_1.Header.Caption = "비급여총액"
        UltraGridColumn11_1.Header.VisiblePosition = 11
        UltraGridColumn11_1.MaskClipMode = Infragistics.Win.UltraWinMaskedEdit.MaskMode.IncludeLiterals
        UltraGridColumn11_1.MaskDataMode = Infragistics.Win.UltraWinMaskedEdit.MaskMode.IncludeLiterals
        UltraGridColumn11_1.MaskDisplayMode = Infragistics.Win.UltraWinMaskedEdit.MaskMode.IncludeLiterals
        UltraGridColumn11_1.NullText = "\0"
        UltraGridColumn11_1.RowLayoutColumnInfo.PreferredCellSize = New System.Drawing.Size(113, 0)
        UltraGridColumn11_1.Style = Infragistics.Win.UltraWinGrid.ColumnStyle.CurrencyNonNegative
        UltraGridColumn12.AutoCompleteMode = Infragistics.Win.AutoCompleteMode.None
        UltraGridColumn12.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        Appearance45.TextHAlignAsString = "Right"
        Appearance45.TextVAlignAsString = "Middle"
        UltraGridColumn12.CellAppearance = Appearance45
        UltraGridColumn12.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.RowSelect
        UltraGridColumn12.Header.Caption = "진료비총액"
        UltraGridColumn12.Header.VisiblePosition = 12
        UltraGridColumn12.MaskClipMode = Infragistics.Win.UltraWinMaskedEdit.MaskMode.IncludeLiterals
        UltraGridColumn12.MaskDataMode = Infragistics.Win.UltraWinMaskedEdit.MaskMode.IncludeLiterals
        UltraGridColumn12.MaskDisplayMode = Infragistics.Win.UltraWinMaskedEdit.MaskMode.IncludeLiterals
        UltraGridColumn12.NullText = "\0"
        UltraGridColumn12.Style = Infragistics.Win.UltraWinGrid.ColumnStyle.CurrencyNonNegative
        Appearance46.TextHAlignAsString = "Center"
        Appearance46.TextVAlignAsString = "Middle"
        UltraGridColumn13_1.CellAppearance = Appearance46
        UltraGridColumn13_1.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.Edit
        UltraGridColumn13_1.DataType = GetType(Boolean)
        UltraGridColumn13_1.DefaultCellValue = False
        UltraGridColumn13_1.Header.Caption = "선택"
        UltraGridColumn13_1.Header.VisiblePosition = 1
        UltraGridColumn13_1.RowLayoutColumnInfo.PreferredCellSize = New System.Drawing.Size(29, 0)
        UltraGridColumn13_1.Style = Infragistics.Win.UltraWinGrid.ColumnStyle.CheckBox
        UltraGridBand2.Columns.AddRange(New Object() {UltraGridColumn1_1, UltraGridColumn2_1, UltraGridColumn3_1, UltraGridColumn4_1, UltraGridColumn5_1, UltraGridColumn6_1, UltraGridColumn7_1, UltraGridColumn8_1, UltraGridColumn9_1, UltraGridColumn10_1, UltraGridColumn11_1, UltraGridColumn12, UltraGridColumn13_1})
        Appearance47.BackColor = System.Drawing.Color.White
        Appearance47.BackColor2 = System.Drawing.Color.LightSteelBlue
        Appearance47.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        UltraGridBand2.Override.HeaderAppearance = Appearance47
        Appearance48.BackGradientStyle = Infragistics.Win.GradientStyle.None
        UltraGridBand2.Override.HotTrackCellAppearance = Appearance48
        UltraGridBand2.Override.MinRowHeight = 23
        Appearance49.BackColor = System.Drawing.Color.White
        Appearance49.BackColor2 = System.Drawing.Color.LightSteelBlue
        Appearance49.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        UltraGridBand2.Override.RowSelectorAppearance = Appearance49
        Appearance50.BackColor = System.Drawing.Color.LightSteelBlue
        Appearance50.ForeColor = System.Drawing.Color.Black
        UltraGridBand2.Override.SelectedRowAppearance = Appearance50
        UltraGridBand2.RowLayoutStyle = Infragistics.Win.UltraWinGrid.RowLayoutStyle.ColumnLayout
        Appearance51.TextHAlignAsString = "Right"
        Appearance51.TextVAlignAsString = "Middle"
        UltraGridBand2_SummarySettings1.Appearance = Appearance51
        UltraGridBand2_SummarySettings1.DisplayFormat = "{0:C}"
        UltraGridBand2_SummarySettings1.ShowCalculatingText = Infragistics.Win.DefaultableBoolean.[False]
        UltraGridBand2_SummarySettings1.SummaryDisplayArea = Infragistics.Win.UltraWinGrid.SummaryDisplayAreas.Bottom
        Appearance52.ImageHAlign = Infragistics.Win.HAlign.Right
        Appearance52.ImageVAlign = Infragistics.Win.VAlign.Middle
        Appearance52.TextHAlignAsString = "Right"
        Appearance52.TextVAlignAsString = "Middle"
        UltraGridBand2_SummarySettings2.Appearance = Appearance52
        UltraGridBand2_SummarySettings2.DisplayFormat = "{0:C}"
        UltraGridBand2_SummarySettings2.SummaryDisplayArea = Infragistics.Win.UltraWinGrid.SummaryDisplayAreas.Bottom
        Appearance53.ImageHAlign = Infragistics.Win.HAlign.Right
        Appearance53.ImageVAlign = Infragistics.Win.VAlign.Middle
        Appearance53.TextHAlignAsString = "Right"
        Appearance53.TextVAlignAsString = "Middle"
        UltraGridBand2_SummarySettings3.Appearance = Appearance53
        UltraGridBand2_SummarySettings3.DisplayFormat = "{0:C}"
        UltraGridBand2_SummarySettings3.SummaryDisplayArea = Infragistics.Win.UltraWinGrid.SummaryDisplayAreas.Bottom
        Appearance54.TextHAlignAsString = "Right"
        Appearance54.TextVAlignAsString = "Middle"
        UltraGridBand2_SummarySettings4.Appearance = Appearance54
        UltraGridBand2_SummarySettings4.DisplayFormat = "{0:C}"
        UltraGridBand2_SummarySettings4.SummaryDisplayArea = Infragistics.Win.UltraWinGrid.SummaryDisplayAreas.Bottom
        Appearance55.TextHAlignAsString = "Right"
        Appearance55.TextVAlignAsString = "Middle"
        UltraGridBand2_SummarySettings5.Appearance = Appearance55
        UltraGridBand2_SummarySettings5.DisplayFormat = "{0}"
        UltraGridBand2_SummarySettings5.SummaryDisplayArea = Infragistics.Win.UltraWinGrid.SummaryDisplayAreas.Bottom
        UltraGridBand2.Summaries.AddRange(New Infragistics.Win.UltraWinGrid.SummarySettings() {UltraGridBand2_SummarySettings1, UltraGridBand2_SummarySettings2, UltraGridBand2_SummarySettings3, UltraGridBand2_SummarySettings4, UltraGridBand2_SummarySettings5})
        UltraGridBand2.SummaryFooterCaption = ""
        Me.ugrdFamily.DisplayLayout.BandsSerializer.Add(UltraGridBand2)
        Me.ugrdFamily.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.ugrdFamily.DisplayLayout.MaxColScrollRegions = 1
        Me.ugrdFamily.DisplayLayout.MaxRowScrollRegions = 1
        Me.ugrdFamily.DisplayLayout.Override.AllowGroupBy = Infragistics.Win.DefaultableBoolean.[False]
        Me.ugrdFamily.DisplayLayout.Override.AllowGroupMoving = Infragistics.Win.UltraWinGrid.AllowGroupMoving.NotAllowed
        Me.ugrdFamily.DisplayLayout.Override.AllowGroupSwapping = Infragistics.Win.UltraWinGrid.AllowGroupSwapping.NotAllowed
        Me.ugrdFamily.DisplayLayout.Override.AllowRowLayoutColMoving = Infragistics.Win.Layout.GridBagLayoutAllowMoving.NotAllowed
        Me.ugrdFamily.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortSingle
        Me.ugrdFamily.DisplayLayout.Override.RowSelectorWidth = 10
        Me.ugrdFamily.DisplayLayout.Override.SummaryDisplayArea = Infragistics.Win.UltraWinGrid.SummaryDisplayAreas.BottomFixed
        Me.ugrdFamily.DisplayLayout.Override.SummaryFooterCaptionVisible = Infragistics.Win.DefaultableBoolean.[False]
        Appearance56.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Appearance56.ForeColor = System.Drawing.Color.Red
        Me.ugrdFamily.DisplayLayout.Override.SummaryValueAppearance = Appearance56
        Me.ugrdFamily.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToFill
        Me.ugrdFamily.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate
        Me.ugrdFamily.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ugrdFamily.Font = New System.Drawing.Font("굴림", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.ugrdFamily.Location = New System.Drawing.Point(3, 18)
        Me.ugrdFamily.Name = "ugrdFamily"
        Me.ugrdFamily.Size = New System.Drawing.Size(936, 261)
        Me.ugrdFamily.TabIndex = 0
        Me.ugrdFamily.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'OtherPeopleAccountInfoForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(948, 646)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.StatusBar)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "OtherPeopleAccountInfoForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "가족-소개자 수납정보"
        CType(Me.StatusBar, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.dteEnd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dteStart, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.UltraGroupBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraGroupBox2.ResumeLayout(False)
        CType(Me.ugrdSuggest, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UltraGroupBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraGroupBox1.ResumeLayout(False)
        CType(Me.ugrdFamily, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents StatusBar As Infragistics.Win.UltraWinStatusBar.UltraStatusBar
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents UltraLabel1 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents btn집계 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents UltraLabel8 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents dteEnd As Infragistics.Win.UltraWinEditors.UltraDateTimeEditor
    Friend WithEvents dteStart As Infragistics.Win.UltraWinEditors.UltraDateTimeEditor
    Friend WithEvents rdoPeriod As System.Windows.Forms.RadioButton
    Friend WithEvents rdoAll As System.Windows.Forms.RadioButton
    Friend WithEvents btnVIP변경 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btnExcel As Infragistics.Win.Misc.UltraButton
    Friend WithEvents ugrdFamily As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents UltraGroupBox1 As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents UltraGroupBox2 As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents GridExcelExporter As Infragistics.Win.UltraWinGrid.ExcelExport.UltraGridExcelExporter
    Friend WithEvents ugrdSuggest As Infragistics.Win.UltraWinGrid.UltraGrid
End Class
