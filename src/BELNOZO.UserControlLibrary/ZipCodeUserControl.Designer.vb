<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ZipCodeUserControl
    Inherits System.Windows.Forms.UserControl

    'UserControl은 구성 요소 목록을 정리하는 데 Dispose를 재정의합니다.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ZipCodeUserControl))
        Me.UltraGroupBox1 = New Infragistics.Win.Misc.UltraGroupBox()
        Me.btn검색 = New Infragistics.Win.Misc.UltraButton()
        Me.txt검색 = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.UltraGroupBox2 = New Infragistics.Win.Misc.UltraGroupBox()
        Me.tdgZipCode = New C1.Win.C1TrueDBGrid.C1TrueDBGrid()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btnClose = New Infragistics.Win.Misc.UltraButton()
        Me.btnOK = New Infragistics.Win.Misc.UltraButton()
        CType(Me.UltraGroupBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraGroupBox1.SuspendLayout()
        CType(Me.UltraGroupBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraGroupBox2.SuspendLayout()
        CType(Me.tdgZipCode, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'UltraGroupBox1
        '
        Me.UltraGroupBox1.Controls.Add(Me.btn검색)
        Me.UltraGroupBox1.Controls.Add(Me.txt검색)
        Me.UltraGroupBox1.Controls.Add(Me.Label1)
        Me.UltraGroupBox1.Dock = System.Windows.Forms.DockStyle.Top
        Me.UltraGroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.UltraGroupBox1.Name = "UltraGroupBox1"
        Me.UltraGroupBox1.Size = New System.Drawing.Size(441, 56)
        Me.UltraGroupBox1.TabIndex = 0
        Me.UltraGroupBox1.Text = "지번주소 검색"
        '
        'btn검색
        '
        Me.btn검색.ButtonStyle = Infragistics.Win.UIElementButtonStyle.WindowsVistaButton
        Me.btn검색.Location = New System.Drawing.Point(304, 22)
        Me.btn검색.Name = "btn검색"
        Me.btn검색.Size = New System.Drawing.Size(39, 24)
        Me.btn검색.TabIndex = 7
        Me.btn검색.Text = "검색"
        Me.btn검색.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'txt검색
        '
        Me.txt검색.ImeMode = System.Windows.Forms.ImeMode.Hangul
        Me.txt검색.Location = New System.Drawing.Point(219, 24)
        Me.txt검색.Name = "txt검색"
        Me.txt검색.Size = New System.Drawing.Size(82, 21)
        Me.txt검색.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(23, 29)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(185, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "검색할 읍/면/동을 입력하십시오."
        '
        'UltraGroupBox2
        '
        Me.UltraGroupBox2.Controls.Add(Me.tdgZipCode)
        Me.UltraGroupBox2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UltraGroupBox2.Location = New System.Drawing.Point(0, 56)
        Me.UltraGroupBox2.Name = "UltraGroupBox2"
        Me.UltraGroupBox2.Size = New System.Drawing.Size(441, 283)
        Me.UltraGroupBox2.TabIndex = 1
        Me.UltraGroupBox2.Text = "검색 결과"
        '
        'tdgZipCode
        '
        Me.tdgZipCode.AllowColMove = False
        Me.tdgZipCode.AllowColSelect = False
        Me.tdgZipCode.AllowFilter = False
        Me.tdgZipCode.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tdgZipCode.EditDropDown = False
        Me.tdgZipCode.ExposeCellMode = C1.Win.C1TrueDBGrid.ExposeCellModeEnum.ManualEdit
        Me.tdgZipCode.ExtendRightColumn = True
        Me.tdgZipCode.GroupByCaption = "Drag a column header here to group by that column"
        Me.tdgZipCode.Images.Add(CType(resources.GetObject("tdgZipCode.Images"), System.Drawing.Image))
        Me.tdgZipCode.Location = New System.Drawing.Point(3, 18)
        Me.tdgZipCode.MarqueeStyle = C1.Win.C1TrueDBGrid.MarqueeEnum.FloatingEditor
        Me.tdgZipCode.MultiSelect = C1.Win.C1TrueDBGrid.MultiSelectEnum.Extended
        Me.tdgZipCode.Name = "tdgZipCode"
        Me.tdgZipCode.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.tdgZipCode.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.tdgZipCode.PreviewInfo.ZoomFactor = 75.0R
        Me.tdgZipCode.PrintInfo.PageSettings = CType(resources.GetObject("tdgZipCode.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.tdgZipCode.Size = New System.Drawing.Size(435, 262)
        Me.tdgZipCode.SpringMode = True
        Me.tdgZipCode.TabIndex = 5
        Me.tdgZipCode.Text = "C1TrueDBGrid1"
        Me.tdgZipCode.VisualStyle = C1.Win.C1TrueDBGrid.VisualStyle.Office2007Blue
        Me.tdgZipCode.PropBag = resources.GetString("tdgZipCode.PropBag")
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.btnClose)
        Me.Panel1.Controls.Add(Me.btnOK)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 339)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(441, 36)
        Me.Panel1.TabIndex = 2
        '
        'btnClose
        '
        Me.btnClose.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnClose.ButtonStyle = Infragistics.Win.UIElementButtonStyle.WindowsVistaButton
        Me.btnClose.Location = New System.Drawing.Point(223, 5)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(79, 25)
        Me.btnClose.TabIndex = 5
        Me.btnClose.Text = "취소(F9)"
        Me.btnClose.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'btnOK
        '
        Me.btnOK.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnOK.ButtonStyle = Infragistics.Win.UIElementButtonStyle.WindowsVistaButton
        Me.btnOK.Location = New System.Drawing.Point(138, 5)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(79, 25)
        Me.btnOK.TabIndex = 4
        Me.btnOK.Text = "선택(F12)"
        Me.btnOK.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'ZipCodeUserControl
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.Controls.Add(Me.UltraGroupBox2)
        Me.Controls.Add(Me.UltraGroupBox1)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "ZipCodeUserControl"
        Me.Size = New System.Drawing.Size(441, 375)
        CType(Me.UltraGroupBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraGroupBox1.ResumeLayout(False)
        Me.UltraGroupBox1.PerformLayout()
        CType(Me.UltraGroupBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraGroupBox2.ResumeLayout(False)
        CType(Me.tdgZipCode, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents UltraGroupBox1 As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents UltraGroupBox2 As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents tdgZipCode As C1.Win.C1TrueDBGrid.C1TrueDBGrid
    Public WithEvents btn검색 As Infragistics.Win.Misc.UltraButton
    Public WithEvents txt검색 As System.Windows.Forms.TextBox
    Public WithEvents btnClose As Infragistics.Win.Misc.UltraButton
    Public WithEvents btnOK As Infragistics.Win.Misc.UltraButton

End Class
