<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RoadNameAddress2UserControl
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
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RoadNameAddress2UserControl))
        Me.UltraGroupBox1 = New Infragistics.Win.Misc.UltraGroupBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cboRegion = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btn검색 = New Infragistics.Win.Misc.UltraButton()
        Me.txt검색 = New System.Windows.Forms.TextBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lnkTax = New Infragistics.Win.FormattedLinkLabel.UltraFormattedLinkLabel()
        Me.btnClose = New Infragistics.Win.Misc.UltraButton()
        Me.btnOK = New Infragistics.Win.Misc.UltraButton()
        Me.tdgZipCode = New C1.Win.C1TrueDBGrid.C1TrueDBGrid()
        CType(Me.UltraGroupBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraGroupBox1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.tdgZipCode, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'UltraGroupBox1
        '
        Me.UltraGroupBox1.Controls.Add(Me.Label5)
        Me.UltraGroupBox1.Controls.Add(Me.cboRegion)
        Me.UltraGroupBox1.Controls.Add(Me.Label2)
        Me.UltraGroupBox1.Controls.Add(Me.Label1)
        Me.UltraGroupBox1.Controls.Add(Me.btn검색)
        Me.UltraGroupBox1.Controls.Add(Me.txt검색)
        Me.UltraGroupBox1.Dock = System.Windows.Forms.DockStyle.Top
        Me.UltraGroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.UltraGroupBox1.Name = "UltraGroupBox1"
        Me.UltraGroupBox1.Size = New System.Drawing.Size(760, 85)
        Me.UltraGroupBox1.TabIndex = 0
        Me.UltraGroupBox1.Text = "도로명주소 검색"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(260, 25)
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
        Me.cboRegion.Items.AddRange(New Object() {"모두", "강원도", "경기도", "경상남도", "경상북도", "광주광역시", "대구광역시", "대전광역시", "부산광역시", "서울특별시", "울산광역시", "인천광역시", "전라남도", "전라북도", "제주특별자치도", "충청남도", "충청북도", "세종특별자치시"})
        Me.cboRegion.Location = New System.Drawing.Point(293, 21)
        Me.cboRegion.Name = "cboRegion"
        Me.cboRegion.Size = New System.Drawing.Size(109, 20)
        Me.cboRegion.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.Red
        Me.Label2.Location = New System.Drawing.Point(13, 47)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(376, 12)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "방식① 도로명, 읍-면-동 이름, 건물이름  ex) 문래동, 경인로, 신세계"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.Red
        Me.Label1.Location = New System.Drawing.Point(13, 68)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(644, 12)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "방식② 도로명 + 건물번호, 읍-면-동이름 + 지번, 읍-면-동이름 + 건물명 ex) 문래동3가 55, " & _
            "문래동 에이스하이테크시티"
        '
        'btn검색
        '
        Appearance1.TextHAlignAsString = "Center"
        Me.btn검색.Appearance = Appearance1
        Me.btn검색.ButtonStyle = Infragistics.Win.UIElementButtonStyle.WindowsVistaButton
        Me.btn검색.Location = New System.Drawing.Point(408, 19)
        Me.btn검색.Name = "btn검색"
        Me.btn검색.Size = New System.Drawing.Size(54, 24)
        Me.btn검색.TabIndex = 3
        Me.btn검색.Text = "검색"
        Me.btn검색.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'txt검색
        '
        Me.txt검색.ImeMode = System.Windows.Forms.ImeMode.Hangul
        Me.txt검색.Location = New System.Drawing.Point(15, 21)
        Me.txt검색.Name = "txt검색"
        Me.txt검색.Size = New System.Drawing.Size(239, 21)
        Me.txt검색.TabIndex = 0
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.lnkTax)
        Me.Panel1.Controls.Add(Me.btnClose)
        Me.Panel1.Controls.Add(Me.btnOK)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 309)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(760, 68)
        Me.Panel1.TabIndex = 2
        '
        'lnkTax
        '
        Me.lnkTax.Location = New System.Drawing.Point(3, 6)
        Me.lnkTax.Name = "lnkTax"
        Me.lnkTax.Size = New System.Drawing.Size(658, 28)
        Me.lnkTax.TabIndex = 10
        Me.lnkTax.TabStop = True
        Me.lnkTax.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        Me.lnkTax.Value = "① 도로명주소 검색은 행정안전부에서 제공한 <a href=""http://www.juso.go.kr/openIndexPage.do"">새주소" & _
            " 안내시스템</a>을 참조하고 있음<br/>② 현재 도로명주소는 도입 과도기간이므로 아직 미포함된 주소가 있을 수 있음<b" & _
            "r/>"
        '
        'btnClose
        '
        Me.btnClose.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnClose.ButtonStyle = Infragistics.Win.UIElementButtonStyle.WindowsVistaButton
        Me.btnClose.Location = New System.Drawing.Point(383, 38)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(79, 25)
        Me.btnClose.TabIndex = 1
        Me.btnClose.Text = "취소(F9)"
        Me.btnClose.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'btnOK
        '
        Me.btnOK.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnOK.ButtonStyle = Infragistics.Win.UIElementButtonStyle.WindowsVistaButton
        Me.btnOK.Location = New System.Drawing.Point(298, 38)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(79, 25)
        Me.btnOK.TabIndex = 0
        Me.btnOK.Text = "선택(F12)"
        Me.btnOK.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'tdgZipCode
        '
        Me.tdgZipCode.AllowColMove = False
        Me.tdgZipCode.AllowColSelect = False
        Me.tdgZipCode.AllowFilter = False
        Me.tdgZipCode.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tdgZipCode.EditDropDown = False
        Me.tdgZipCode.ExposeCellMode = C1.Win.C1TrueDBGrid.ExposeCellModeEnum.TypeIn
        Me.tdgZipCode.ExtendRightColumn = True
        Me.tdgZipCode.GroupByCaption = "Drag a column header here to group by that column"
        Me.tdgZipCode.Images.Add(CType(resources.GetObject("tdgZipCode.Images"), System.Drawing.Image))
        Me.tdgZipCode.Location = New System.Drawing.Point(0, 85)
        Me.tdgZipCode.MarqueeStyle = C1.Win.C1TrueDBGrid.MarqueeEnum.FixedSingle
        Me.tdgZipCode.MultiSelect = C1.Win.C1TrueDBGrid.MultiSelectEnum.[Single]
        Me.tdgZipCode.Name = "tdgZipCode"
        Me.tdgZipCode.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.tdgZipCode.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.tdgZipCode.PreviewInfo.ZoomFactor = 75.0R
        Me.tdgZipCode.PrintInfo.PageSettings = CType(resources.GetObject("tdgZipCode.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.tdgZipCode.Size = New System.Drawing.Size(760, 224)
        Me.tdgZipCode.SpringMode = True
        Me.tdgZipCode.TabIndex = 1
        Me.tdgZipCode.Text = "C1TrueDBGrid1"
        Me.tdgZipCode.VisualStyle = C1.Win.C1TrueDBGrid.VisualStyle.Office2007Blue
        Me.tdgZipCode.PropBag = resources.GetString("tdgZipCode.PropBag")
        '
        'RoadNameAddress2UserControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.Controls.Add(Me.tdgZipCode)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.UltraGroupBox1)
        Me.Name = "RoadNameAddress2UserControl"
        Me.Size = New System.Drawing.Size(760, 377)
        CType(Me.UltraGroupBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraGroupBox1.ResumeLayout(False)
        Me.UltraGroupBox1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        CType(Me.tdgZipCode, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents UltraGroupBox1 As Infragistics.Win.Misc.UltraGroupBox
    Public WithEvents btn검색 As Infragistics.Win.Misc.UltraButton
    Public WithEvents txt검색 As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Public WithEvents btnClose As Infragistics.Win.Misc.UltraButton
    Public WithEvents btnOK As Infragistics.Win.Misc.UltraButton
    Friend WithEvents tdgZipCode As C1.Win.C1TrueDBGrid.C1TrueDBGrid
    Friend WithEvents cboRegion As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lnkTax As Infragistics.Win.FormattedLinkLabel.UltraFormattedLinkLabel
    Friend WithEvents Label1 As System.Windows.Forms.Label

End Class
