<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RoadNameAddressUserControl
    Inherits System.Windows.Forms.UserControl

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

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ValueListItem1 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim ValueListItem2 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim ValueListItem3 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RoadNameAddressUserControl))
        Me.UltraGroupBox1 = New Infragistics.Win.Misc.UltraGroupBox()
        Me.os선택 = New Infragistics.Win.UltraWinEditors.UltraOptionSet()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cboRegion = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.btn검색 = New Infragistics.Win.Misc.UltraButton()
        Me.txt검색 = New System.Windows.Forms.TextBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lnkTax = New Infragistics.Win.FormattedLinkLabel.UltraFormattedLinkLabel()
        Me.btnClose = New Infragistics.Win.Misc.UltraButton()
        Me.btnOK = New Infragistics.Win.Misc.UltraButton()
        Me.pnFlow = New System.Windows.Forms.Panel()
        Me.btnPage1 = New Infragistics.Win.Misc.UltraButton()
        Me.btnPage2 = New Infragistics.Win.Misc.UltraButton()
        Me.btnPage3 = New Infragistics.Win.Misc.UltraButton()
        Me.btnPage4 = New Infragistics.Win.Misc.UltraButton()
        Me.btnPage5 = New Infragistics.Win.Misc.UltraButton()
        Me.uflManager = New Infragistics.Win.Misc.UltraFlowLayoutManager(Me.components)
        Me.tdgZipCode = New C1.Win.C1TrueDBGrid.C1TrueDBGrid()
        Me.Panel2 = New System.Windows.Forms.Panel()
        CType(Me.UltraGroupBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraGroupBox1.SuspendLayout()
        CType(Me.os선택, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.pnFlow.SuspendLayout()
        CType(Me.uflManager, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tdgZipCode, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'UltraGroupBox1
        '
        Me.UltraGroupBox1.Controls.Add(Me.os선택)
        Me.UltraGroupBox1.Controls.Add(Me.Label5)
        Me.UltraGroupBox1.Controls.Add(Me.cboRegion)
        Me.UltraGroupBox1.Controls.Add(Me.Label2)
        Me.UltraGroupBox1.Controls.Add(Me.btn검색)
        Me.UltraGroupBox1.Controls.Add(Me.txt검색)
        Me.UltraGroupBox1.Dock = System.Windows.Forms.DockStyle.Top
        Me.UltraGroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.UltraGroupBox1.Name = "UltraGroupBox1"
        Me.UltraGroupBox1.Size = New System.Drawing.Size(760, 78)
        Me.UltraGroupBox1.TabIndex = 0
        Me.UltraGroupBox1.Text = "도로명주소 검색"
        '
        'os선택
        '
        Appearance1.FontData.BoldAsString = "True"
        Me.os선택.Appearance = Appearance1
        Me.os선택.BorderStyle = Infragistics.Win.UIElementBorderStyle.None
        ValueListItem1.DataValue = "1"
        ValueListItem1.DisplayText = "도로명+건물번호"
        ValueListItem2.DataValue = "0"
        ValueListItem2.DisplayText = "동(읍면)+지번"
        ValueListItem3.DataValue = "2"
        ValueListItem3.DisplayText = "동(읍면)+건물명"
        Me.os선택.Items.AddRange(New Infragistics.Win.ValueListItem() {ValueListItem1, ValueListItem2, ValueListItem3})
        Me.os선택.ItemSpacingHorizontal = 10
        Me.os선택.Location = New System.Drawing.Point(365, 26)
        Me.os선택.Name = "os선택"
        Me.os선택.Size = New System.Drawing.Size(387, 18)
        Me.os선택.TabIndex = 9
        Me.os선택.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(16, 28)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(29, 12)
        Me.Label5.TabIndex = 1
        Me.Label5.Text = "지역"
        '
        'cboRegion
        '
        Me.cboRegion.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRegion.DropDownWidth = 116
        Me.cboRegion.FormattingEnabled = True
        Me.cboRegion.Items.AddRange(New Object() {"모두", "강원특별자치도", "경기도", "경상남도", "경상북도", "광주광역시", "대구광역시", "대전광역시", "부산광역시", "서울특별시", "울산광역시", "인천광역시", "전라남도", "전북특별자치도", "제주특별자치도", "충청남도", "충청북도", "세종특별자치시"})
        Me.cboRegion.Location = New System.Drawing.Point(49, 24)
        Me.cboRegion.Name = "cboRegion"
        Me.cboRegion.Size = New System.Drawing.Size(109, 20)
        Me.cboRegion.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.Red
        Me.Label2.Location = New System.Drawing.Point(16, 55)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(356, 12)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "ex) 한빛로 120 [도로명+건물번호],    새솔동 12 [동(읍면)+지번]" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'btn검색
        '
        Appearance2.TextHAlignAsString = "Left"
        Me.btn검색.Appearance = Appearance2
        Me.btn검색.ButtonStyle = CType(20, Infragistics.Win.UIElementButtonStyle)
        Me.btn검색.Location = New System.Drawing.Point(315, 22)
        Me.btn검색.Name = "btn검색"
        Me.btn검색.Size = New System.Drawing.Size(41, 24)
        Me.btn검색.TabIndex = 3
        Me.btn검색.Text = "검색"
        Me.btn검색.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'txt검색
        '
        Me.txt검색.ImeMode = System.Windows.Forms.ImeMode.Hangul
        Me.txt검색.Location = New System.Drawing.Point(163, 24)
        Me.txt검색.Name = "txt검색"
        Me.txt검색.Size = New System.Drawing.Size(148, 21)
        Me.txt검색.TabIndex = 0
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.lnkTax)
        Me.Panel1.Controls.Add(Me.btnClose)
        Me.Panel1.Controls.Add(Me.btnOK)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 325)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(760, 52)
        Me.Panel1.TabIndex = 2
        '
        'lnkTax
        '
        Me.lnkTax.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.lnkTax.Location = New System.Drawing.Point(5, 5)
        Me.lnkTax.Name = "lnkTax"
        Me.lnkTax.Size = New System.Drawing.Size(658, 14)
        Me.lnkTax.TabIndex = 11
        Me.lnkTax.TabStop = True
        Me.lnkTax.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        Me.lnkTax.Value = "◎ 도로명주소 검색은 행정안전부에서 제공한 <a href=""http://www.juso.go.kr/openIndexPage.do"">새주소 안내시스템</a>을 참조하고 있음<br/>"
        '
        'btnClose
        '
        Me.btnClose.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnClose.ButtonStyle = CType(20, Infragistics.Win.UIElementButtonStyle)
        Me.btnClose.Location = New System.Drawing.Point(383, 21)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(79, 25)
        Me.btnClose.TabIndex = 1
        Me.btnClose.Text = "취소(F9)"
        Me.btnClose.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'btnOK
        '
        Me.btnOK.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnOK.ButtonStyle = CType(20, Infragistics.Win.UIElementButtonStyle)
        Me.btnOK.Location = New System.Drawing.Point(298, 21)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(79, 25)
        Me.btnOK.TabIndex = 0
        Me.btnOK.Text = "선택(F12)"
        Me.btnOK.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'pnFlow
        '
        Me.pnFlow.Controls.Add(Me.btnPage1)
        Me.pnFlow.Controls.Add(Me.btnPage2)
        Me.pnFlow.Controls.Add(Me.btnPage3)
        Me.pnFlow.Controls.Add(Me.btnPage4)
        Me.pnFlow.Controls.Add(Me.btnPage5)
        Me.pnFlow.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnFlow.Location = New System.Drawing.Point(0, 225)
        Me.pnFlow.Name = "pnFlow"
        Me.pnFlow.Size = New System.Drawing.Size(760, 22)
        Me.pnFlow.TabIndex = 12
        Me.pnFlow.Visible = False
        '
        'btnPage1
        '
        Me.btnPage1.ButtonStyle = CType(20, Infragistics.Win.UIElementButtonStyle)
        Me.btnPage1.Location = New System.Drawing.Point(310, 1)
        Me.btnPage1.Name = "btnPage1"
        Me.btnPage1.ShowFocusRect = False
        Me.btnPage1.ShowOutline = False
        Me.btnPage1.Size = New System.Drawing.Size(20, 20)
        Me.btnPage1.TabIndex = 15
        Me.btnPage1.Text = "1"
        Me.btnPage1.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        Me.btnPage1.Visible = False
        '
        'btnPage2
        '
        Me.btnPage2.ButtonStyle = CType(20, Infragistics.Win.UIElementButtonStyle)
        Me.btnPage2.Location = New System.Drawing.Point(340, 1)
        Me.btnPage2.Name = "btnPage2"
        Me.btnPage2.ShowFocusRect = False
        Me.btnPage2.ShowOutline = False
        Me.btnPage2.Size = New System.Drawing.Size(20, 20)
        Me.btnPage2.TabIndex = 14
        Me.btnPage2.Text = "2"
        Me.btnPage2.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        Me.btnPage2.Visible = False
        '
        'btnPage3
        '
        Me.btnPage3.ButtonStyle = CType(20, Infragistics.Win.UIElementButtonStyle)
        Me.btnPage3.Location = New System.Drawing.Point(370, 1)
        Me.btnPage3.Name = "btnPage3"
        Me.btnPage3.ShowFocusRect = False
        Me.btnPage3.ShowOutline = False
        Me.btnPage3.Size = New System.Drawing.Size(20, 20)
        Me.btnPage3.TabIndex = 13
        Me.btnPage3.Text = "3"
        Me.btnPage3.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        Me.btnPage3.Visible = False
        '
        'btnPage4
        '
        Me.btnPage4.ButtonStyle = CType(20, Infragistics.Win.UIElementButtonStyle)
        Me.btnPage4.Location = New System.Drawing.Point(400, 1)
        Me.btnPage4.Name = "btnPage4"
        Me.btnPage4.ShowFocusRect = False
        Me.btnPage4.ShowOutline = False
        Me.btnPage4.Size = New System.Drawing.Size(20, 20)
        Me.btnPage4.TabIndex = 13
        Me.btnPage4.Text = "4"
        Me.btnPage4.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        Me.btnPage4.Visible = False
        '
        'btnPage5
        '
        Me.btnPage5.ButtonStyle = CType(20, Infragistics.Win.UIElementButtonStyle)
        Me.btnPage5.Location = New System.Drawing.Point(430, 1)
        Me.btnPage5.Name = "btnPage5"
        Me.btnPage5.ShowFocusRect = False
        Me.btnPage5.ShowOutline = False
        Me.btnPage5.Size = New System.Drawing.Size(20, 20)
        Me.btnPage5.TabIndex = 0
        Me.btnPage5.Text = "5"
        Me.btnPage5.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        Me.btnPage5.Visible = False
        '
        'uflManager
        '
        Me.uflManager.ContainerControl = Me.pnFlow
        Me.uflManager.HorizontalAlignment = Infragistics.Win.Layout.DefaultableFlowLayoutAlignment.Center
        Me.uflManager.HorizontalGap = 10
        Me.uflManager.VerticalAlignment = Infragistics.Win.Layout.DefaultableFlowLayoutAlignment.Center
        Me.uflManager.VerticalGap = 1
        '
        'tdgZipCode
        '
        Me.tdgZipCode.AllowColMove = False
        Me.tdgZipCode.AllowColSelect = False
        Me.tdgZipCode.AllowFilter = False
        Me.tdgZipCode.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tdgZipCode.EditDropDown = False
        Me.tdgZipCode.ExposeCellMode = CType(2, C1.Win.C1TrueDBGrid.ExposeCellModeEnum)
        Me.tdgZipCode.ExtendRightColumn = True
        Me.tdgZipCode.GroupByCaption = "Drag a column header here to group by that column"
        Me.tdgZipCode.Images.Add(CType(resources.GetObject("tdgZipCode.Images"), System.Drawing.Image))
        Me.tdgZipCode.Location = New System.Drawing.Point(0, 0)
        Me.tdgZipCode.MarqueeStyle = C1.Win.C1TrueDBGrid.MarqueeEnum.HighlightRow
        Me.tdgZipCode.MultiSelect = C1.Win.C1TrueDBGrid.MultiSelectEnum.Simple
        Me.tdgZipCode.Name = "tdgZipCode"
        Me.tdgZipCode.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.tdgZipCode.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.tdgZipCode.PreviewInfo.ZoomFactor = 75.0R
        Me.tdgZipCode.PrintInfo.MeasurementDevice = C1.Win.C1TrueDBGrid.PrintInfo.MeasurementDeviceEnum.Printer
        Me.tdgZipCode.PrintInfo.MeasurementPrinterName = Nothing
        Me.tdgZipCode.RowHeight = 20
        Me.tdgZipCode.Size = New System.Drawing.Size(760, 225)
        Me.tdgZipCode.SpringMode = True
        Me.tdgZipCode.TabIndex = 1
        Me.tdgZipCode.Text = "C1TrueDBGrid1"
        Me.tdgZipCode.UseCompatibleTextRendering = False
        Me.tdgZipCode.VisualStyle = C1.Win.C1TrueDBGrid.VisualStyle.Office2007Blue
        Me.tdgZipCode.PropBag = resources.GetString("tdgZipCode.PropBag")
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.tdgZipCode)
        Me.Panel2.Controls.Add(Me.pnFlow)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 78)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(760, 247)
        Me.Panel2.TabIndex = 3
        '
        'RoadNameAddressUserControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.UltraGroupBox1)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "RoadNameAddressUserControl"
        Me.Size = New System.Drawing.Size(760, 377)
        CType(Me.UltraGroupBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraGroupBox1.ResumeLayout(False)
        Me.UltraGroupBox1.PerformLayout()
        CType(Me.os선택, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.pnFlow.ResumeLayout(False)
        CType(Me.uflManager, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tdgZipCode, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents UltraGroupBox1 As Infragistics.Win.Misc.UltraGroupBox
    Public WithEvents btn검색 As Infragistics.Win.Misc.UltraButton
    Public WithEvents txt검색 As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Public WithEvents btnClose As Infragistics.Win.Misc.UltraButton
    Public WithEvents btnOK As Infragistics.Win.Misc.UltraButton
    Friend WithEvents cboRegion As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents os선택 As Infragistics.Win.UltraWinEditors.UltraOptionSet
    Friend WithEvents lnkTax As Infragistics.Win.FormattedLinkLabel.UltraFormattedLinkLabel
    Friend WithEvents uflManager As Infragistics.Win.Misc.UltraFlowLayoutManager
    Friend WithEvents pnFlow As System.Windows.Forms.Panel
    Friend WithEvents btnPage1 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btnPage2 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btnPage3 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btnPage4 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btnPage5 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents tdgZipCode As C1.Win.C1TrueDBGrid.C1TrueDBGrid
    Friend WithEvents Panel2 As System.Windows.Forms.Panel

End Class
