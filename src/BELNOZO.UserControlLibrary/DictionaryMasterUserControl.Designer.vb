<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DictionaryMasterUserControl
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
        Dim Appearance14 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraGridBand2 As Infragistics.Win.UltraWinGrid.UltraGridBand = New Infragistics.Win.UltraWinGrid.UltraGridBand("Band 0", -1)
        Dim UltraGridColumn1 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Value")
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraGridColumn2 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Seq")
        Dim Appearance17 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance18 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraGridColumn3 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Visible")
        Dim Appearance19 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance20 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance16 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance12 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance15 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance13 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Me.ugrdDictionary = New Infragistics.Win.UltraWinGrid.UltraGrid()
        Me.btn저장 = New Infragistics.Win.Misc.UltraButton()
        Me.btn추가 = New Infragistics.Win.Misc.UltraButton()
        Me.btn삭제 = New Infragistics.Win.Misc.UltraButton()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.FlowLayoutPanel = New System.Windows.Forms.FlowLayoutPanel()
        Me.btnUP = New Infragistics.Win.Misc.UltraButton()
        Me.btnDown = New Infragistics.Win.Misc.UltraButton()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel4 = New System.Windows.Forms.Panel()
        CType(Me.ugrdDictionary, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.FlowLayoutPanel.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ugrdDictionary
        '
        Me.ugrdDictionary.DisplayLayout.AddNewBox.BorderStyle = Infragistics.Win.UIElementBorderStyle.None
        Me.ugrdDictionary.DisplayLayout.AddNewBox.Prompt = " "
        Me.ugrdDictionary.DisplayLayout.AddNewBox.Style = Infragistics.Win.UltraWinGrid.AddNewBoxStyle.Compact
        Appearance14.BackColor = System.Drawing.SystemColors.Window
        Appearance14.BorderColor = System.Drawing.SystemColors.InactiveCaption
        Me.ugrdDictionary.DisplayLayout.Appearance = Appearance14
        Me.ugrdDictionary.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ResizeAllColumns
        UltraGridBand2.AddButtonCaption = "추가"
        UltraGridColumn1.AutoCompleteMode = Infragistics.Win.AutoCompleteMode.None
        Appearance7.TextTrimming = Infragistics.Win.TextTrimming.Character
        UltraGridColumn1.CellAppearance = Appearance7
        UltraGridColumn1.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.Edit
        Appearance3.TextHAlignAsString = "Center"
        Appearance3.TextVAlignAsString = "Middle"
        UltraGridColumn1.Header.Appearance = Appearance3
        UltraGridColumn1.Header.Caption = "내용"
        UltraGridColumn1.Header.VisiblePosition = 0
        UltraGridColumn1.Width = 113
        UltraGridColumn2.AutoCompleteMode = Infragistics.Win.AutoCompleteMode.None
        UltraGridColumn2.CellActivation = Infragistics.Win.UltraWinGrid.Activation.Disabled
        Appearance17.TextHAlignAsString = "Right"
        UltraGridColumn2.CellAppearance = Appearance17
        UltraGridColumn2.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.RowSelect
        Appearance18.TextHAlignAsString = "Center"
        Appearance18.TextVAlignAsString = "Middle"
        UltraGridColumn2.Header.Appearance = Appearance18
        UltraGridColumn2.Header.Caption = "순서"
        UltraGridColumn2.Header.VisiblePosition = 1
        UltraGridColumn2.Width = 58
        UltraGridColumn3.AutoCompleteMode = Infragistics.Win.AutoCompleteMode.None
        Appearance19.TextHAlignAsString = "Center"
        Appearance19.TextVAlignAsString = "Middle"
        UltraGridColumn3.Header.Appearance = Appearance19
        UltraGridColumn3.Header.Caption = "보이기"
        UltraGridColumn3.Header.VisiblePosition = 2
        UltraGridColumn3.Style = Infragistics.Win.UltraWinGrid.ColumnStyle.CheckBox
        UltraGridColumn3.Width = 53
        UltraGridBand2.Columns.AddRange(New Object() {UltraGridColumn1, UltraGridColumn2, UltraGridColumn3})
        UltraGridBand2.Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.[True]
        UltraGridBand2.Override.RowSelectorHeaderStyle = Infragistics.Win.UltraWinGrid.RowSelectorHeaderStyle.SeparateElement
        UltraGridBand2.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.[True]
        Me.ugrdDictionary.DisplayLayout.BandsSerializer.Add(UltraGridBand2)
        Me.ugrdDictionary.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.ugrdDictionary.DisplayLayout.CaptionVisible = Infragistics.Win.DefaultableBoolean.[False]
        Appearance16.BackColor = System.Drawing.SystemColors.ActiveBorder
        Appearance16.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance16.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance16.BorderColor = System.Drawing.SystemColors.Window
        Me.ugrdDictionary.DisplayLayout.GroupByBox.Appearance = Appearance16
        Appearance8.ForeColor = System.Drawing.SystemColors.GrayText
        Me.ugrdDictionary.DisplayLayout.GroupByBox.BandLabelAppearance = Appearance8
        Me.ugrdDictionary.DisplayLayout.GroupByBox.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Appearance9.BackColor = System.Drawing.SystemColors.ControlLightLight
        Appearance9.BackColor2 = System.Drawing.SystemColors.Control
        Appearance9.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance9.ForeColor = System.Drawing.SystemColors.GrayText
        Me.ugrdDictionary.DisplayLayout.GroupByBox.PromptAppearance = Appearance9
        Me.ugrdDictionary.DisplayLayout.MaxColScrollRegions = 1
        Me.ugrdDictionary.DisplayLayout.MaxRowScrollRegions = 1
        Appearance1.BackColor = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(255, Byte), Integer))
        Appearance1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ugrdDictionary.DisplayLayout.Override.ActiveCellAppearance = Appearance1
        Appearance10.BackColor = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(255, Byte), Integer))
        Appearance10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ugrdDictionary.DisplayLayout.Override.ActiveRowAppearance = Appearance10
        Me.ugrdDictionary.DisplayLayout.Override.BorderStyleCell = Infragistics.Win.UIElementBorderStyle.Dotted
        Me.ugrdDictionary.DisplayLayout.Override.BorderStyleRow = Infragistics.Win.UIElementBorderStyle.Dotted
        Appearance2.BackColor = System.Drawing.SystemColors.Window
        Me.ugrdDictionary.DisplayLayout.Override.CardAreaAppearance = Appearance2
        Appearance5.BorderColor = System.Drawing.Color.Silver
        Appearance5.TextTrimming = Infragistics.Win.TextTrimming.Word
        Me.ugrdDictionary.DisplayLayout.Override.CellAppearance = Appearance5
        Me.ugrdDictionary.DisplayLayout.Override.CellPadding = 0
        Appearance4.BackColor = System.Drawing.SystemColors.Control
        Appearance4.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance4.BackGradientAlignment = Infragistics.Win.GradientAlignment.Element
        Appearance4.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance4.BorderColor = System.Drawing.SystemColors.Window
        Me.ugrdDictionary.DisplayLayout.Override.GroupByRowAppearance = Appearance4
        Appearance6.TextHAlignAsString = "Left"
        Me.ugrdDictionary.DisplayLayout.Override.HeaderAppearance = Appearance6
        Me.ugrdDictionary.DisplayLayout.Override.HeaderStyle = Infragistics.Win.HeaderStyle.WindowsXPCommand
        Appearance12.BackColor = System.Drawing.SystemColors.Window
        Appearance12.BorderColor = System.Drawing.Color.Silver
        Me.ugrdDictionary.DisplayLayout.Override.RowAppearance = Appearance12
        Me.ugrdDictionary.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.ugrdDictionary.DisplayLayout.Override.RowSelectorWidth = 10
        Appearance15.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Appearance15.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ugrdDictionary.DisplayLayout.Override.SelectedRowAppearance = Appearance15
        Appearance11.BackColor = System.Drawing.SystemColors.ControlLight
        Me.ugrdDictionary.DisplayLayout.Override.TemplateAddRowAppearance = Appearance11
        Me.ugrdDictionary.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToFill
        Me.ugrdDictionary.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ugrdDictionary.Font = New System.Drawing.Font("굴림", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.ugrdDictionary.Location = New System.Drawing.Point(0, 32)
        Me.ugrdDictionary.Name = "ugrdDictionary"
        Me.ugrdDictionary.Size = New System.Drawing.Size(253, 182)
        Me.ugrdDictionary.TabIndex = 1
        Me.ugrdDictionary.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'btn저장
        '
        Me.btn저장.ButtonStyle = Infragistics.Win.UIElementButtonStyle.WindowsVista
        Me.btn저장.Font = New System.Drawing.Font("굴림", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.btn저장.Location = New System.Drawing.Point(48, 3)
        Me.btn저장.Name = "btn저장"
        Me.btn저장.Size = New System.Drawing.Size(39, 23)
        Me.btn저장.TabIndex = 1
        Me.btn저장.Text = "저장"
        Me.btn저장.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'btn추가
        '
        Me.btn추가.ButtonStyle = Infragistics.Win.UIElementButtonStyle.WindowsVista
        Me.btn추가.Font = New System.Drawing.Font("굴림", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.btn추가.Location = New System.Drawing.Point(3, 3)
        Me.btn추가.Name = "btn추가"
        Me.btn추가.Size = New System.Drawing.Size(39, 23)
        Me.btn추가.TabIndex = 0
        Me.btn추가.Text = "추가"
        Me.btn추가.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'btn삭제
        '
        Me.btn삭제.AcceptsFocus = False
        Me.btn삭제.ButtonStyle = Infragistics.Win.UIElementButtonStyle.WindowsVista
        Me.btn삭제.Font = New System.Drawing.Font("굴림", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.btn삭제.Location = New System.Drawing.Point(93, 3)
        Me.btn삭제.Name = "btn삭제"
        Me.btn삭제.Size = New System.Drawing.Size(39, 23)
        Me.btn삭제.TabIndex = 2
        Me.btn삭제.Text = "삭제"
        Me.btn삭제.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.ugrdDictionary)
        Me.Panel1.Controls.Add(Me.FlowLayoutPanel)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(253, 214)
        Me.Panel1.TabIndex = 0
        '
        'FlowLayoutPanel
        '
        Me.FlowLayoutPanel.Controls.Add(Me.btn추가)
        Me.FlowLayoutPanel.Controls.Add(Me.btn저장)
        Me.FlowLayoutPanel.Controls.Add(Me.btn삭제)
        Me.FlowLayoutPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.FlowLayoutPanel.Location = New System.Drawing.Point(0, 0)
        Me.FlowLayoutPanel.Name = "FlowLayoutPanel"
        Me.FlowLayoutPanel.Size = New System.Drawing.Size(253, 32)
        Me.FlowLayoutPanel.TabIndex = 0
        '
        'btnUP
        '
        Me.btnUP.ButtonStyle = Infragistics.Win.UIElementButtonStyle.WindowsVista
        Me.btnUP.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnUP.Font = New System.Drawing.Font("굴림", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.btnUP.Location = New System.Drawing.Point(3, 3)
        Me.btnUP.Name = "btnUP"
        Me.btnUP.Size = New System.Drawing.Size(19, 85)
        Me.btnUP.TabIndex = 0
        Me.btnUP.Text = "↑"
        Me.btnUP.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'btnDown
        '
        Me.btnDown.ButtonStyle = Infragistics.Win.UIElementButtonStyle.WindowsVista
        Me.btnDown.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnDown.Font = New System.Drawing.Font("굴림", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.btnDown.Location = New System.Drawing.Point(3, 94)
        Me.btnDown.Name = "btnDown"
        Me.btnDown.Size = New System.Drawing.Size(19, 85)
        Me.btnDown.TabIndex = 1
        Me.btnDown.Text = "↓"
        Me.btnDown.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.TableLayoutPanel1)
        Me.Panel3.Controls.Add(Me.Panel4)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel3.Location = New System.Drawing.Point(253, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(25, 214)
        Me.Panel3.TabIndex = 1
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.btnUP, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnDown, 0, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 32)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(25, 182)
        Me.TableLayoutPanel1.TabIndex = 1
        '
        'Panel4
        '
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel4.Location = New System.Drawing.Point(0, 0)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(25, 32)
        Me.Panel4.TabIndex = 0
        '
        'DictionaryMasterUserControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel3)
        Me.Name = "DictionaryMasterUserControl"
        Me.Size = New System.Drawing.Size(278, 214)
        CType(Me.ugrdDictionary, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.FlowLayoutPanel.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Protected WithEvents ugrdDictionary As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents btn저장 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btn추가 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btn삭제 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents btnUP As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btnDown As Infragistics.Win.Misc.UltraButton
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents FlowLayoutPanel As System.Windows.Forms.FlowLayoutPanel

End Class
