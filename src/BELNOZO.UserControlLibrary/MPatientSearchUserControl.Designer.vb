<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class MPatientSearchUserControl
    Inherits System.Windows.Forms.UserControl

    'UserControl은 Dispose를 재정의하여 구성 요소 목록을 정리합니다.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraGridBand1 As Infragistics.Win.UltraWinGrid.UltraGridBand = New Infragistics.Win.UltraWinGrid.UltraGridBand("Band 0", -1)
        Dim UltraGridColumn1 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("Customer_PK")
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraGridColumn2 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("name")
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraGridColumn3 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("sn")
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraGridColumn4 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("sex")
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraGridColumn5 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("birth")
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
        Me.ugrd환자목록 = New Infragistics.Win.UltraWinGrid.UltraGrid()
        CType(Me.ugrd환자목록, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ugrd환자목록
        '
        Appearance1.BackColor = System.Drawing.SystemColors.Window
        Me.ugrd환자목록.DisplayLayout.Appearance = Appearance1
        Me.ugrd환자목록.DisplayLayout.AddNewBox.BorderStyle = Infragistics.Win.UIElementBorderStyle.None
        Me.ugrd환자목록.DisplayLayout.AddNewBox.Prompt = " "
        Me.ugrd환자목록.DisplayLayout.AddNewBox.Style = Infragistics.Win.UltraWinGrid.AddNewBoxStyle.Compact
        UltraGridBand1.AddButtonCaption = "추가"
        UltraGridColumn1.AutoCompleteMode = Infragistics.Win.AutoCompleteMode.None
        UltraGridColumn1.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        Appearance2.TextHAlignAsString = "Center"
        Appearance2.TextTrimming = Infragistics.Win.TextTrimming.None
        Appearance2.TextVAlignAsString = "Middle"
        UltraGridColumn1.CellAppearance = Appearance2
        UltraGridColumn1.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.RowSelect
        Appearance3.TextHAlignAsString = "Center"
        Appearance3.TextTrimming = Infragistics.Win.TextTrimming.None
        Appearance3.TextVAlignAsString = "Middle"
        UltraGridColumn1.Header.Appearance = Appearance3
        UltraGridColumn1.Header.VisiblePosition = 0
        UltraGridColumn1.Hidden = True
        UltraGridColumn1.Width = 16
        UltraGridColumn2.AutoCompleteMode = Infragistics.Win.AutoCompleteMode.None
        UltraGridColumn2.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        Appearance4.TextHAlignAsString = "Center"
        Appearance4.TextTrimming = Infragistics.Win.TextTrimming.None
        Appearance4.TextVAlignAsString = "Middle"
        UltraGridColumn2.CellAppearance = Appearance4
        UltraGridColumn2.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.RowSelect
        Appearance5.TextHAlignAsString = "Center"
        Appearance5.TextTrimming = Infragistics.Win.TextTrimming.None
        Appearance5.TextVAlignAsString = "Middle"
        UltraGridColumn2.Header.Appearance = Appearance5
        UltraGridColumn2.Header.Caption = "이름"
        UltraGridColumn2.Header.VisiblePosition = 1
        UltraGridColumn2.RowLayoutColumnInfo.PreferredCellSize = New System.Drawing.Size(87, 0)
        UltraGridColumn2.Width = 67
        UltraGridColumn3.AutoCompleteMode = Infragistics.Win.AutoCompleteMode.None
        UltraGridColumn3.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        Appearance6.TextHAlignAsString = "Center"
        Appearance6.TextTrimming = Infragistics.Win.TextTrimming.None
        Appearance6.TextVAlignAsString = "Middle"
        UltraGridColumn3.CellAppearance = Appearance6
        UltraGridColumn3.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.RowSelect
        Appearance7.TextHAlignAsString = "Center"
        Appearance7.TextTrimming = Infragistics.Win.TextTrimming.None
        Appearance7.TextVAlignAsString = "Middle"
        UltraGridColumn3.Header.Appearance = Appearance7
        UltraGridColumn3.Header.Caption = "차트번호"
        UltraGridColumn3.Header.VisiblePosition = 2
        UltraGridColumn3.Width = 65
        UltraGridColumn4.AutoCompleteMode = Infragistics.Win.AutoCompleteMode.None
        UltraGridColumn4.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        Appearance8.TextHAlignAsString = "Center"
        Appearance8.TextTrimming = Infragistics.Win.TextTrimming.None
        Appearance8.TextVAlignAsString = "Middle"
        UltraGridColumn4.CellAppearance = Appearance8
        UltraGridColumn4.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.RowSelect
        Appearance9.TextHAlignAsString = "Center"
        Appearance9.TextTrimming = Infragistics.Win.TextTrimming.None
        Appearance9.TextVAlignAsString = "Middle"
        UltraGridColumn4.Header.Appearance = Appearance9
        UltraGridColumn4.Header.Caption = "성별"
        UltraGridColumn4.Header.VisiblePosition = 3
        UltraGridColumn4.Width = 35
        UltraGridColumn5.AutoCompleteMode = Infragistics.Win.AutoCompleteMode.None
        UltraGridColumn5.CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        Appearance10.TextHAlignAsString = "Left"
        Appearance10.TextTrimming = Infragistics.Win.TextTrimming.None
        Appearance10.TextVAlignAsString = "Middle"
        UltraGridColumn5.CellAppearance = Appearance10
        UltraGridColumn5.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.RowSelect
        Appearance11.TextHAlignAsString = "Center"
        Appearance11.TextTrimming = Infragistics.Win.TextTrimming.None
        Appearance11.TextVAlignAsString = "Middle"
        UltraGridColumn5.Header.Appearance = Appearance11
        UltraGridColumn5.Header.Caption = "생일"
        UltraGridColumn5.Header.VisiblePosition = 4
        UltraGridColumn5.Width = 97
        UltraGridBand1.Columns.AddRange(New Object() {UltraGridColumn1, UltraGridColumn2, UltraGridColumn3, UltraGridColumn4, UltraGridColumn5})
        UltraGridBand1.Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.[True]
        UltraGridBand1.Override.RowSelectorHeaderStyle = Infragistics.Win.UltraWinGrid.RowSelectorHeaderStyle.SeparateElement
        UltraGridBand1.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.[True]
        Me.ugrd환자목록.DisplayLayout.BandsSerializer.Add(UltraGridBand1)
        Me.ugrd환자목록.DisplayLayout.CaptionVisible = Infragistics.Win.DefaultableBoolean.[False]
        Appearance13.BackColor = System.Drawing.SystemColors.ActiveBorder
        Appearance13.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance13.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance13.BorderColor = System.Drawing.SystemColors.Window
        Me.ugrd환자목록.DisplayLayout.GroupByBox.Appearance = Appearance13
        Appearance22.ForeColor = System.Drawing.SystemColors.GrayText
        Me.ugrd환자목록.DisplayLayout.GroupByBox.BandLabelAppearance = Appearance22
        Me.ugrd환자목록.DisplayLayout.GroupByBox.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Appearance12.BackColor = System.Drawing.SystemColors.ControlLightLight
        Appearance12.BackColor2 = System.Drawing.SystemColors.Control
        Appearance12.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance12.ForeColor = System.Drawing.SystemColors.GrayText
        Me.ugrd환자목록.DisplayLayout.GroupByBox.PromptAppearance = Appearance12
        Me.ugrd환자목록.DisplayLayout.MaxColScrollRegions = 1
        Me.ugrd환자목록.DisplayLayout.MaxRowScrollRegions = 1
        Appearance15.BackColor = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(255, Byte), Integer))
        Appearance15.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ugrd환자목록.DisplayLayout.Override.ActiveCellAppearance = Appearance15
        Appearance14.BackColor = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(255, Byte), Integer))
        Appearance14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ugrd환자목록.DisplayLayout.Override.ActiveRowAppearance = Appearance14
        Me.ugrd환자목록.DisplayLayout.Override.AllowDelete = Infragistics.Win.DefaultableBoolean.[False]
        Me.ugrd환자목록.DisplayLayout.Override.BorderStyleCell = Infragistics.Win.UIElementBorderStyle.Solid
        Me.ugrd환자목록.DisplayLayout.Override.BorderStyleRow = Infragistics.Win.UIElementBorderStyle.Solid
        Appearance18.BackColor = System.Drawing.SystemColors.Window
        Me.ugrd환자목록.DisplayLayout.Override.CardAreaAppearance = Appearance18
        Me.ugrd환자목록.DisplayLayout.Override.CellPadding = 5
        Appearance17.BackColor = System.Drawing.SystemColors.Control
        Appearance17.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance17.BackGradientAlignment = Infragistics.Win.GradientAlignment.Element
        Appearance17.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance17.BorderColor = System.Drawing.SystemColors.Window
        Me.ugrd환자목록.DisplayLayout.Override.GroupByRowAppearance = Appearance17
        Appearance19.TextHAlignAsString = "Left"
        Me.ugrd환자목록.DisplayLayout.Override.HeaderAppearance = Appearance19
        Me.ugrd환자목록.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortSingle
        Me.ugrd환자목록.DisplayLayout.Override.HeaderStyle = Infragistics.Win.HeaderStyle.WindowsVista
        Appearance20.BackColor = System.Drawing.SystemColors.Window
        Appearance20.BorderColor = System.Drawing.Color.Silver
        Me.ugrd환자목록.DisplayLayout.Override.RowAppearance = Appearance20
        Me.ugrd환자목록.DisplayLayout.Override.RowSelectorNumberStyle = Infragistics.Win.UltraWinGrid.RowSelectorNumberStyle.RowIndex
        Me.ugrd환자목록.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.[True]
        Me.ugrd환자목록.DisplayLayout.Override.RowSelectorWidth = 5
        Appearance21.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Appearance21.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ugrd환자목록.DisplayLayout.Override.SelectedRowAppearance = Appearance21
        Appearance16.BackColor = System.Drawing.SystemColors.ControlLight
        Me.ugrd환자목록.DisplayLayout.Override.TemplateAddRowAppearance = Appearance16
        Me.ugrd환자목록.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToFill
        Me.ugrd환자목록.DisplayLayout.ViewStyle = Infragistics.Win.UltraWinGrid.ViewStyle.SingleBand
        Me.ugrd환자목록.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ugrd환자목록.Font = New System.Drawing.Font("굴림", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.ugrd환자목록.Location = New System.Drawing.Point(0, 0)
        Me.ugrd환자목록.Name = "ugrd환자목록"
        Me.ugrd환자목록.Size = New System.Drawing.Size(300, 163)
        Me.ugrd환자목록.TabIndex = 2
        Me.ugrd환자목록.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'MPatientSearchUserControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Controls.Add(Me.ugrd환자목록)
        Me.Name = "MPatientSearchUserControl"
        Me.Size = New System.Drawing.Size(300, 163)
        CType(Me.ugrd환자목록, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Protected WithEvents ugrd환자목록 As Infragistics.Win.UltraWinGrid.UltraGrid
End Class
