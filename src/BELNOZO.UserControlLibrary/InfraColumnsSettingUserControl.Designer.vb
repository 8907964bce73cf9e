<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class InfraColumnsSettingUserControl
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
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraGridBand1 As Infragistics.Win.UltraWinGrid.UltraGridBand = New Infragistics.Win.UltraWinGrid.UltraGridBand("Band 0", -1)
        Dim UltraGridColumn1 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("컬럼")
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraGridColumn14 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("보이기")
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance12 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance13 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance14 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance15 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btn취소 = New Infragistics.Win.Misc.UltraButton()
        Me.btn적용 = New Infragistics.Win.Misc.UltraButton()
        Me.ultGridConfig = New Infragistics.Win.UltraWinGrid.UltraGrid()
        Me.Panel1.SuspendLayout()
        CType(Me.ultGridConfig, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.Panel1.Controls.Add(Me.btn취소)
        Me.Panel1.Controls.Add(Me.btn적용)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 190)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(230, 37)
        Me.Panel1.TabIndex = 0
        '
        'btn취소
        '
        Me.btn취소.ButtonStyle = Infragistics.Win.UIElementButtonStyle.FlatBorderless
        Me.btn취소.Location = New System.Drawing.Point(121, 6)
        Me.btn취소.Name = "btn취소"
        Me.btn취소.Size = New System.Drawing.Size(55, 25)
        Me.btn취소.TabIndex = 7
        Me.btn취소.Text = "취소"
        Me.btn취소.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'btn적용
        '
        Me.btn적용.ButtonStyle = Infragistics.Win.UIElementButtonStyle.FlatBorderless
        Me.btn적용.Location = New System.Drawing.Point(57, 6)
        Me.btn적용.Name = "btn적용"
        Me.btn적용.Size = New System.Drawing.Size(55, 25)
        Me.btn적용.TabIndex = 6
        Me.btn적용.Text = "적용"
        Me.btn적용.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'ultGridConfig
        '
        Me.ultGridConfig.DisplayLayout.AddNewBox.BorderStyle = Infragistics.Win.UIElementBorderStyle.None
        Me.ultGridConfig.DisplayLayout.AddNewBox.Prompt = " "
        Me.ultGridConfig.DisplayLayout.AddNewBox.Style = Infragistics.Win.UltraWinGrid.AddNewBoxStyle.Compact
        Appearance3.BackColor = System.Drawing.SystemColors.Window
        Appearance3.BorderColor = System.Drawing.SystemColors.InactiveCaption
        Me.ultGridConfig.DisplayLayout.Appearance = Appearance3
        Me.ultGridConfig.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ResizeAllColumns
        UltraGridBand1.AddButtonCaption = "추가"
        UltraGridColumn1.AutoCompleteMode = Infragistics.Win.AutoCompleteMode.Append
        UltraGridColumn1.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        UltraGridColumn1.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.RowSelect
        Appearance6.TextHAlignAsString = "Center"
        Appearance6.TextVAlignAsString = "Middle"
        UltraGridColumn1.Header.Appearance = Appearance6
        UltraGridColumn1.Header.VisiblePosition = 0
        UltraGridColumn1.Width = 96
        UltraGridColumn14.AutoCompleteMode = Infragistics.Win.AutoCompleteMode.Append
        Appearance7.TextHAlignAsString = "Center"
        Appearance7.TextVAlignAsString = "Middle"
        UltraGridColumn14.Header.Appearance = Appearance7
        UltraGridColumn14.Header.VisiblePosition = 1
        UltraGridColumn14.Style = Infragistics.Win.UltraWinGrid.ColumnStyle.CheckBox
        UltraGridColumn14.Width = 113
        UltraGridBand1.Columns.AddRange(New Object() {UltraGridColumn1, UltraGridColumn14})
        UltraGridBand1.Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.[True]
        UltraGridBand1.Override.RowSelectorHeaderStyle = Infragistics.Win.UltraWinGrid.RowSelectorHeaderStyle.SeparateElement
        UltraGridBand1.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.[True]
        Me.ultGridConfig.DisplayLayout.BandsSerializer.Add(UltraGridBand1)
        Me.ultGridConfig.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.ultGridConfig.DisplayLayout.CaptionVisible = Infragistics.Win.DefaultableBoolean.[False]
        Appearance1.BackColor = System.Drawing.SystemColors.ActiveBorder
        Appearance1.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance1.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance1.BorderColor = System.Drawing.SystemColors.Window
        Me.ultGridConfig.DisplayLayout.GroupByBox.Appearance = Appearance1
        Appearance2.ForeColor = System.Drawing.SystemColors.GrayText
        Me.ultGridConfig.DisplayLayout.GroupByBox.BandLabelAppearance = Appearance2
        Me.ultGridConfig.DisplayLayout.GroupByBox.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Appearance4.BackColor = System.Drawing.SystemColors.ControlLightLight
        Appearance4.BackColor2 = System.Drawing.SystemColors.Control
        Appearance4.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance4.ForeColor = System.Drawing.SystemColors.GrayText
        Me.ultGridConfig.DisplayLayout.GroupByBox.PromptAppearance = Appearance4
        Me.ultGridConfig.DisplayLayout.MaxColScrollRegions = 1
        Me.ultGridConfig.DisplayLayout.MaxRowScrollRegions = 1
        Appearance5.BackColor = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(255, Byte), Integer))
        Appearance5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ultGridConfig.DisplayLayout.Override.ActiveCellAppearance = Appearance5
        Appearance8.BackColor = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(255, Byte), Integer))
        Appearance8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ultGridConfig.DisplayLayout.Override.ActiveRowAppearance = Appearance8
        Me.ultGridConfig.DisplayLayout.Override.BorderStyleCell = Infragistics.Win.UIElementBorderStyle.Dotted
        Me.ultGridConfig.DisplayLayout.Override.BorderStyleRow = Infragistics.Win.UIElementBorderStyle.Dotted
        Appearance9.BackColor = System.Drawing.SystemColors.Window
        Me.ultGridConfig.DisplayLayout.Override.CardAreaAppearance = Appearance9
        Appearance10.BorderColor = System.Drawing.Color.Silver
        Appearance10.TextTrimming = Infragistics.Win.TextTrimming.EllipsisCharacter
        Me.ultGridConfig.DisplayLayout.Override.CellAppearance = Appearance10
        Me.ultGridConfig.DisplayLayout.Override.CellPadding = 0
        Appearance11.BackColor = System.Drawing.SystemColors.Control
        Appearance11.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance11.BackGradientAlignment = Infragistics.Win.GradientAlignment.Element
        Appearance11.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance11.BorderColor = System.Drawing.SystemColors.Window
        Me.ultGridConfig.DisplayLayout.Override.GroupByRowAppearance = Appearance11
        Appearance12.TextHAlignAsString = "Left"
        Me.ultGridConfig.DisplayLayout.Override.HeaderAppearance = Appearance12
        Me.ultGridConfig.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        Me.ultGridConfig.DisplayLayout.Override.HeaderStyle = Infragistics.Win.HeaderStyle.WindowsXPCommand
        Appearance13.BackColor = System.Drawing.SystemColors.Window
        Appearance13.BorderColor = System.Drawing.Color.Silver
        Me.ultGridConfig.DisplayLayout.Override.RowAppearance = Appearance13
        Me.ultGridConfig.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Appearance14.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Appearance14.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ultGridConfig.DisplayLayout.Override.SelectedRowAppearance = Appearance14
        Appearance15.BackColor = System.Drawing.SystemColors.ControlLight
        Me.ultGridConfig.DisplayLayout.Override.TemplateAddRowAppearance = Appearance15
        Me.ultGridConfig.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ultGridConfig.Font = New System.Drawing.Font("굴림", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.ultGridConfig.Location = New System.Drawing.Point(0, 0)
        Me.ultGridConfig.Name = "ultGridConfig"
        Me.ultGridConfig.Size = New System.Drawing.Size(230, 190)
        Me.ultGridConfig.TabIndex = 15
        Me.ultGridConfig.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'InfraColumnsSettingUserControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Controls.Add(Me.ultGridConfig)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "InfraColumnsSettingUserControl"
        Me.Size = New System.Drawing.Size(230, 227)
        Me.Panel1.ResumeLayout(False)
        CType(Me.ultGridConfig, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Protected WithEvents btn취소 As Infragistics.Win.Misc.UltraButton
    Protected WithEvents btn적용 As Infragistics.Win.Misc.UltraButton
    Protected WithEvents ultGridConfig As Infragistics.Win.UltraWinGrid.UltraGrid

End Class
