<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EnviromentIOUserControl
    Inherits System.Windows.Forms.UserControl

    'UserControl은 구성 요소 목록을 정리하는 Dispose를 재정의합니다.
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
        Dim UltraGridBand1 As Infragistics.Win.UltraWinGrid.UltraGridBand = New Infragistics.Win.UltraWinGrid.UltraGridBand("Band 0", -1)
        Dim UltraGridColumn1 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("PK")
        Dim UltraGridColumn2 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("FileRegDte")
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraGridColumn3 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("FileDescription")
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraGridColumn4 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("FileName")
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraGridColumn5 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("FileIO")
        Dim UltraGridColumn6 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("FilePass")
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance12 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance13 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance14 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance15 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance16 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance17 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance18 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance19 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Me.txtUltraTemp = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraGroupBox1 = New Infragistics.Win.Misc.UltraGroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txt암호저장 = New System.Windows.Forms.TextBox()
        Me.btnSMS설정저장 = New Infragistics.Win.Misc.UltraButton()
        Me.btn복용관리설정저장 = New Infragistics.Win.Misc.UltraButton()
        Me.btnReg설정저장 = New Infragistics.Win.Misc.UltraButton()
        Me.txt설명 = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.UltraGroupBox2 = New Infragistics.Win.Misc.UltraGroupBox()
        Me.ugrdFileList = New Infragistics.Win.UltraWinGrid.UltraGrid()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txt암호불러오기 = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.btn삭제 = New Infragistics.Win.Misc.UltraButton()
        Me.btn불러오기 = New Infragistics.Win.Misc.UltraButton()
        CType(Me.txtUltraTemp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UltraGroupBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraGroupBox1.SuspendLayout()
        CType(Me.UltraGroupBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraGroupBox2.SuspendLayout()
        CType(Me.ugrdFileList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtUltraTemp
        '
        Me.txtUltraTemp.Location = New System.Drawing.Point(341, 7)
        Me.txtUltraTemp.Name = "txtUltraTemp"
        Me.txtUltraTemp.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtUltraTemp.Size = New System.Drawing.Size(100, 21)
        Me.txtUltraTemp.TabIndex = 4
        Me.txtUltraTemp.Visible = False
        '
        'UltraGroupBox1
        '
        Me.UltraGroupBox1.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.Etched
        Me.UltraGroupBox1.Controls.Add(Me.Label2)
        Me.UltraGroupBox1.Controls.Add(Me.txt암호저장)
        Me.UltraGroupBox1.Controls.Add(Me.btnSMS설정저장)
        Me.UltraGroupBox1.Controls.Add(Me.btn복용관리설정저장)
        Me.UltraGroupBox1.Controls.Add(Me.btnReg설정저장)
        Me.UltraGroupBox1.Controls.Add(Me.txt설명)
        Me.UltraGroupBox1.Controls.Add(Me.Label1)
        Me.UltraGroupBox1.Dock = System.Windows.Forms.DockStyle.Top
        Me.UltraGroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.UltraGroupBox1.Name = "UltraGroupBox1"
        Me.UltraGroupBox1.Size = New System.Drawing.Size(474, 144)
        Me.UltraGroupBox1.TabIndex = 0
        Me.UltraGroupBox1.Text = "사용자 환경설정 저장"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(15, 93)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(53, 12)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "비밀번호"
        '
        'txt암호저장
        '
        Me.txt암호저장.Location = New System.Drawing.Point(71, 88)
        Me.txt암호저장.MaxLength = 8
        Me.txt암호저장.Name = "txt암호저장"
        Me.txt암호저장.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txt암호저장.Size = New System.Drawing.Size(122, 21)
        Me.txt암호저장.TabIndex = 3
        '
        'btnSMS설정저장
        '
        Me.btnSMS설정저장.ButtonStyle = Infragistics.Win.UIElementButtonStyle.ButtonSoft
        Me.btnSMS설정저장.Font = New System.Drawing.Font("굴림", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.btnSMS설정저장.Location = New System.Drawing.Point(356, 115)
        Me.btnSMS설정저장.Name = "btnSMS설정저장"
        Me.btnSMS설정저장.Size = New System.Drawing.Size(109, 23)
        Me.btnSMS설정저장.TabIndex = 6
        Me.btnSMS설정저장.Text = "SMS설정저장"
        Me.btnSMS설정저장.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'btn복용관리설정저장
        '
        Me.btn복용관리설정저장.ButtonStyle = Infragistics.Win.UIElementButtonStyle.ButtonSoft
        Me.btn복용관리설정저장.Font = New System.Drawing.Font("굴림", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.btn복용관리설정저장.Location = New System.Drawing.Point(244, 115)
        Me.btn복용관리설정저장.Name = "btn복용관리설정저장"
        Me.btn복용관리설정저장.Size = New System.Drawing.Size(109, 23)
        Me.btn복용관리설정저장.TabIndex = 5
        Me.btn복용관리설정저장.Text = "복용관리설정저장"
        Me.btn복용관리설정저장.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'btnReg설정저장
        '
        Me.btnReg설정저장.ButtonStyle = Infragistics.Win.UIElementButtonStyle.ButtonSoft
        Me.btnReg설정저장.Font = New System.Drawing.Font("굴림", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.btnReg설정저장.Location = New System.Drawing.Point(14, 114)
        Me.btnReg설정저장.Name = "btnReg설정저장"
        Me.btnReg설정저장.Size = New System.Drawing.Size(109, 23)
        Me.btnReg설정저장.TabIndex = 4
        Me.btnReg설정저장.Text = "환경설정저장"
        Me.btnReg설정저장.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'txt설명
        '
        Me.txt설명.ImeMode = System.Windows.Forms.ImeMode.Hangul
        Me.txt설명.Location = New System.Drawing.Point(14, 37)
        Me.txt설명.MaxLength = 1000
        Me.txt설명.Multiline = True
        Me.txt설명.Name = "txt설명"
        Me.txt설명.Size = New System.Drawing.Size(451, 46)
        Me.txt설명.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(15, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(29, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "설명"
        '
        'UltraGroupBox2
        '
        Me.UltraGroupBox2.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.Etched
        Me.UltraGroupBox2.Controls.Add(Me.ugrdFileList)
        Me.UltraGroupBox2.Controls.Add(Me.Panel1)
        Me.UltraGroupBox2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UltraGroupBox2.Location = New System.Drawing.Point(0, 144)
        Me.UltraGroupBox2.Name = "UltraGroupBox2"
        Me.UltraGroupBox2.Size = New System.Drawing.Size(474, 300)
        Me.UltraGroupBox2.TabIndex = 1
        Me.UltraGroupBox2.Text = "사용자 환경설정 읽기"
        '
        'ugrdFileList
        '
        Me.ugrdFileList.DisplayLayout.AddNewBox.BorderStyle = Infragistics.Win.UIElementBorderStyle.None
        Me.ugrdFileList.DisplayLayout.AddNewBox.Prompt = " "
        Me.ugrdFileList.DisplayLayout.AddNewBox.Style = Infragistics.Win.UltraWinGrid.AddNewBoxStyle.Compact
        Appearance1.BackColor = System.Drawing.SystemColors.Window
        Appearance1.BorderColor = System.Drawing.SystemColors.InactiveCaption
        Me.ugrdFileList.DisplayLayout.Appearance = Appearance1
        Me.ugrdFileList.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ResizeAllColumns
        UltraGridBand1.AddButtonCaption = "추가"
        UltraGridColumn1.AutoCompleteMode = Infragistics.Win.AutoCompleteMode.Append
        UltraGridColumn1.Header.VisiblePosition = 0
        UltraGridColumn1.Hidden = True
        UltraGridColumn1.Width = 76
        UltraGridColumn2.AutoCompleteMode = Infragistics.Win.AutoCompleteMode.Append
        UltraGridColumn2.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        Appearance2.TextTrimming = Infragistics.Win.TextTrimming.None
        UltraGridColumn2.CellAppearance = Appearance2
        UltraGridColumn2.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.RowSelect
        UltraGridColumn2.Format = "yyyy-MM-dd HH:mm"
        Appearance3.TextHAlignAsString = "Center"
        Appearance3.TextTrimming = Infragistics.Win.TextTrimming.None
        Appearance3.TextVAlignAsString = "Middle"
        UltraGridColumn2.Header.Appearance = Appearance3
        UltraGridColumn2.Header.Caption = "저장시각"
        UltraGridColumn2.Header.VisiblePosition = 1
        UltraGridColumn2.Width = 101
        UltraGridColumn3.AutoCompleteMode = Infragistics.Win.AutoCompleteMode.Append
        UltraGridColumn3.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        UltraGridColumn3.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.RowSelect
        UltraGridColumn3.CellMultiLine = Infragistics.Win.DefaultableBoolean.[True]
        Appearance4.TextHAlignAsString = "Center"
        Appearance4.TextTrimming = Infragistics.Win.TextTrimming.None
        Appearance4.TextVAlignAsString = "Middle"
        UltraGridColumn3.Header.Appearance = Appearance4
        UltraGridColumn3.Header.Caption = "설명"
        UltraGridColumn3.Header.VisiblePosition = 2
        UltraGridColumn3.Width = 192
        UltraGridColumn4.AutoCompleteMode = Infragistics.Win.AutoCompleteMode.Append
        UltraGridColumn4.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        UltraGridColumn4.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.RowSelect
        Appearance5.TextHAlignAsString = "Center"
        Appearance5.TextTrimming = Infragistics.Win.TextTrimming.None
        Appearance5.TextVAlignAsString = "Middle"
        UltraGridColumn4.Header.Appearance = Appearance5
        UltraGridColumn4.Header.Caption = "파일이름"
        UltraGridColumn4.Header.VisiblePosition = 4
        UltraGridColumn4.Width = 92
        UltraGridColumn5.AutoCompleteMode = Infragistics.Win.AutoCompleteMode.Append
        UltraGridColumn5.Header.VisiblePosition = 5
        UltraGridColumn5.Hidden = True
        UltraGridColumn5.Width = 111
        UltraGridColumn6.AutoCompleteMode = Infragistics.Win.AutoCompleteMode.Append
        UltraGridColumn6.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        Appearance6.TextHAlignAsString = "Center"
        Appearance6.TextTrimming = Infragistics.Win.TextTrimming.None
        Appearance6.TextVAlignAsString = "Middle"
        UltraGridColumn6.CellAppearance = Appearance6
        UltraGridColumn6.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.RowSelect
        UltraGridColumn6.EditorComponent = Me.txtUltraTemp
        UltraGridColumn6.Format = "*"
        Appearance7.TextHAlignAsString = "Center"
        Appearance7.TextTrimming = Infragistics.Win.TextTrimming.None
        Appearance7.TextVAlignAsString = "Middle"
        UltraGridColumn6.Header.Appearance = Appearance7
        UltraGridColumn6.Header.Caption = "비밀번호"
        UltraGridColumn6.Header.VisiblePosition = 3
        UltraGridColumn6.Width = 71
        UltraGridBand1.Columns.AddRange(New Object() {UltraGridColumn1, UltraGridColumn2, UltraGridColumn3, UltraGridColumn4, UltraGridColumn5, UltraGridColumn6})
        UltraGridBand1.Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.[True]
        UltraGridBand1.Override.RowSelectorHeaderStyle = Infragistics.Win.UltraWinGrid.RowSelectorHeaderStyle.SeparateElement
        UltraGridBand1.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.[True]
        Me.ugrdFileList.DisplayLayout.BandsSerializer.Add(UltraGridBand1)
        Me.ugrdFileList.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.ugrdFileList.DisplayLayout.CaptionVisible = Infragistics.Win.DefaultableBoolean.[False]
        Appearance8.BackColor = System.Drawing.SystemColors.ActiveBorder
        Appearance8.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance8.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance8.BorderColor = System.Drawing.SystemColors.Window
        Me.ugrdFileList.DisplayLayout.GroupByBox.Appearance = Appearance8
        Appearance9.ForeColor = System.Drawing.SystemColors.GrayText
        Me.ugrdFileList.DisplayLayout.GroupByBox.BandLabelAppearance = Appearance9
        Me.ugrdFileList.DisplayLayout.GroupByBox.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Appearance10.BackColor = System.Drawing.SystemColors.ControlLightLight
        Appearance10.BackColor2 = System.Drawing.SystemColors.Control
        Appearance10.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance10.ForeColor = System.Drawing.SystemColors.GrayText
        Me.ugrdFileList.DisplayLayout.GroupByBox.PromptAppearance = Appearance10
        Me.ugrdFileList.DisplayLayout.MaxColScrollRegions = 1
        Me.ugrdFileList.DisplayLayout.MaxRowScrollRegions = 1
        Appearance11.BackColor = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(255, Byte), Integer))
        Appearance11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ugrdFileList.DisplayLayout.Override.ActiveCellAppearance = Appearance11
        Appearance12.BackColor = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(255, Byte), Integer))
        Appearance12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ugrdFileList.DisplayLayout.Override.ActiveRowAppearance = Appearance12
        Me.ugrdFileList.DisplayLayout.Override.AllowDelete = Infragistics.Win.DefaultableBoolean.[False]
        Me.ugrdFileList.DisplayLayout.Override.BorderStyleCell = Infragistics.Win.UIElementBorderStyle.Dotted
        Me.ugrdFileList.DisplayLayout.Override.BorderStyleRow = Infragistics.Win.UIElementBorderStyle.Dotted
        Appearance13.BackColor = System.Drawing.SystemColors.Window
        Me.ugrdFileList.DisplayLayout.Override.CardAreaAppearance = Appearance13
        Appearance14.BorderColor = System.Drawing.Color.Silver
        Appearance14.TextTrimming = Infragistics.Win.TextTrimming.Word
        Me.ugrdFileList.DisplayLayout.Override.CellAppearance = Appearance14
        Me.ugrdFileList.DisplayLayout.Override.CellPadding = 0
        Appearance15.BackColor = System.Drawing.SystemColors.Control
        Appearance15.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance15.BackGradientAlignment = Infragistics.Win.GradientAlignment.Element
        Appearance15.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance15.BorderColor = System.Drawing.SystemColors.Window
        Me.ugrdFileList.DisplayLayout.Override.GroupByRowAppearance = Appearance15
        Appearance16.TextHAlignAsString = "Left"
        Me.ugrdFileList.DisplayLayout.Override.HeaderAppearance = Appearance16
        Me.ugrdFileList.DisplayLayout.Override.HeaderStyle = Infragistics.Win.HeaderStyle.WindowsXPCommand
        Appearance17.BackColor = System.Drawing.SystemColors.Window
        Appearance17.BorderColor = System.Drawing.Color.Silver
        Me.ugrdFileList.DisplayLayout.Override.RowAppearance = Appearance17
        Me.ugrdFileList.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.ugrdFileList.DisplayLayout.Override.RowSelectorWidth = 10
        Appearance18.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Appearance18.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ugrdFileList.DisplayLayout.Override.SelectedRowAppearance = Appearance18
        Me.ugrdFileList.DisplayLayout.Override.SelectTypeCell = Infragistics.Win.UltraWinGrid.SelectType.Single
        Me.ugrdFileList.DisplayLayout.Override.SelectTypeCol = Infragistics.Win.UltraWinGrid.SelectType.Single
        Me.ugrdFileList.DisplayLayout.Override.SelectTypeGroupByRow = Infragistics.Win.UltraWinGrid.SelectType.Single
        Me.ugrdFileList.DisplayLayout.Override.SelectTypeRow = Infragistics.Win.UltraWinGrid.SelectType.Single
        Appearance19.BackColor = System.Drawing.SystemColors.ControlLight
        Me.ugrdFileList.DisplayLayout.Override.TemplateAddRowAppearance = Appearance19
        Me.ugrdFileList.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToFill
        Me.ugrdFileList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ugrdFileList.Font = New System.Drawing.Font("굴림", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.ugrdFileList.Location = New System.Drawing.Point(3, 71)
        Me.ugrdFileList.Name = "ugrdFileList"
        Me.ugrdFileList.Size = New System.Drawing.Size(468, 226)
        Me.ugrdFileList.TabIndex = 1
        Me.ugrdFileList.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.txtUltraTemp)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.txt암호불러오기)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.btn삭제)
        Me.Panel1.Controls.Add(Me.btn불러오기)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(3, 18)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(468, 53)
        Me.Panel1.TabIndex = 0
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(143, 10)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(53, 12)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "비밀번호"
        '
        'txt암호불러오기
        '
        Me.txt암호불러오기.Location = New System.Drawing.Point(200, 5)
        Me.txt암호불러오기.MaxLength = 8
        Me.txt암호불러오기.Name = "txt암호불러오기"
        Me.txt암호불러오기.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txt암호불러오기.Size = New System.Drawing.Size(122, 21)
        Me.txt암호불러오기.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("굴림", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.Label3.Location = New System.Drawing.Point(9, 35)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(255, 12)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "- 읽기 후에 차트를 다시 실행해야 합니다."
        '
        'btn삭제
        '
        Me.btn삭제.ButtonStyle = Infragistics.Win.UIElementButtonStyle.ButtonSoft
        Me.btn삭제.Font = New System.Drawing.Font("굴림", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.btn삭제.Location = New System.Drawing.Point(75, 5)
        Me.btn삭제.Name = "btn삭제"
        Me.btn삭제.Size = New System.Drawing.Size(62, 23)
        Me.btn삭제.TabIndex = 1
        Me.btn삭제.Text = "삭제"
        Me.btn삭제.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'btn불러오기
        '
        Me.btn불러오기.ButtonStyle = Infragistics.Win.UIElementButtonStyle.ButtonSoft
        Me.btn불러오기.Font = New System.Drawing.Font("굴림", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.btn불러오기.Location = New System.Drawing.Point(7, 5)
        Me.btn불러오기.Name = "btn불러오기"
        Me.btn불러오기.Size = New System.Drawing.Size(62, 23)
        Me.btn불러오기.TabIndex = 0
        Me.btn불러오기.Text = "읽기"
        Me.btn불러오기.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'EnviromentIOUserControl
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.Controls.Add(Me.UltraGroupBox2)
        Me.Controls.Add(Me.UltraGroupBox1)
        Me.Name = "EnviromentIOUserControl"
        Me.Size = New System.Drawing.Size(474, 444)
        CType(Me.txtUltraTemp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UltraGroupBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraGroupBox1.ResumeLayout(False)
        Me.UltraGroupBox1.PerformLayout()
        CType(Me.UltraGroupBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraGroupBox2.ResumeLayout(False)
        CType(Me.ugrdFileList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents UltraGroupBox1 As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents UltraGroupBox2 As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents txt설명 As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnReg설정저장 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Protected WithEvents ugrdFileList As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents btn삭제 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btn불러오기 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btn복용관리설정저장 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btnSMS설정저장 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txt암호저장 As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txt암호불러오기 As System.Windows.Forms.TextBox
    Friend WithEvents txtUltraTemp As Infragistics.Win.UltraWinEditors.UltraTextEditor

End Class
