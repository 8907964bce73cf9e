<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ZipCodeForm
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
        Dim UltraTab1 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab2 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ZipCodeForm))
        Me.UltraTabPageControl2 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.RoadNameAddressUserControl = New BELNOZO.UserControlLibrary.RoadNameAddressUserControl
        Me.UltraTabPageControl1 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.ZipCodeUserControl = New BELNOZO.UserControlLibrary.ZipCodeUserControl
        Me.TabControl = New Infragistics.Win.UltraWinTabControl.UltraTabControl
        Me.UltraTabSharedControlsPage1 = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
        Me.UltraTabPageControl2.SuspendLayout()
        Me.UltraTabPageControl1.SuspendLayout()
        CType(Me.TabControl, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl.SuspendLayout()
        Me.SuspendLayout()
        '
        'UltraTabPageControl2
        '
        Me.UltraTabPageControl2.Controls.Add(Me.RoadNameAddressUserControl)
        Me.UltraTabPageControl2.Location = New System.Drawing.Point(2, 21)
        Me.UltraTabPageControl2.Name = "UltraTabPageControl2"
        Me.UltraTabPageControl2.Size = New System.Drawing.Size(762, 452)
        '
        'RoadNameAddressUserControl
        '
        Me.RoadNameAddressUserControl.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.RoadNameAddressUserControl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RoadNameAddressUserControl.Location = New System.Drawing.Point(0, 0)
        Me.RoadNameAddressUserControl.Name = "RoadNameAddressUserControl"
        Me.RoadNameAddressUserControl.Size = New System.Drawing.Size(762, 452)
        Me.RoadNameAddressUserControl.TabIndex = 0
        '
        'UltraTabPageControl1
        '
        Me.UltraTabPageControl1.Controls.Add(Me.ZipCodeUserControl)
        Me.UltraTabPageControl1.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl1.Name = "UltraTabPageControl1"
        Me.UltraTabPageControl1.Size = New System.Drawing.Size(762, 452)
        '
        'ZipCodeUserControl
        '
        Me.ZipCodeUserControl.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.ZipCodeUserControl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ZipCodeUserControl.Location = New System.Drawing.Point(0, 0)
        Me.ZipCodeUserControl.Name = "ZipCodeUserControl"
        Me.ZipCodeUserControl.Size = New System.Drawing.Size(762, 452)
        Me.ZipCodeUserControl.TabIndex = 0
        '
        'TabControl
        '
        Me.TabControl.AllowTabClosing = False
        Me.TabControl.Controls.Add(Me.UltraTabSharedControlsPage1)
        Me.TabControl.Controls.Add(Me.UltraTabPageControl1)
        Me.TabControl.Controls.Add(Me.UltraTabPageControl2)
        Me.TabControl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl.Location = New System.Drawing.Point(0, 0)
        Me.TabControl.Name = "TabControl"
        Me.TabControl.SharedControlsPage = Me.UltraTabSharedControlsPage1
        Me.TabControl.ShowTabListButton = Infragistics.Win.DefaultableBoolean.[False]
        Me.TabControl.Size = New System.Drawing.Size(766, 475)
        Me.TabControl.TabIndex = 0
        UltraTab1.TabPage = Me.UltraTabPageControl2
        UltraTab1.Text = "도로명주소 검색"
        UltraTab2.TabPage = Me.UltraTabPageControl1
        UltraTab2.Text = "지번주소 검색"
        UltraTab2.Visible = False
        Me.TabControl.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {UltraTab1, UltraTab2})
        Me.TabControl.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        Me.TabControl.ViewStyle = Infragistics.Win.UltraWinTabControl.ViewStyle.Office2003
        '
        'UltraTabSharedControlsPage1
        '
        Me.UltraTabSharedControlsPage1.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabSharedControlsPage1.Name = "UltraTabSharedControlsPage1"
        Me.UltraTabSharedControlsPage1.Size = New System.Drawing.Size(762, 452)
        '
        'ZipCodeForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(766, 475)
        Me.Controls.Add(Me.TabControl)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ZipCodeForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "우편번호 검색"
        Me.UltraTabPageControl2.ResumeLayout(False)
        Me.UltraTabPageControl1.ResumeLayout(False)
        CType(Me.TabControl, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents TabControl As Infragistics.Win.UltraWinTabControl.UltraTabControl
    Friend WithEvents UltraTabSharedControlsPage1 As Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
    Friend WithEvents UltraTabPageControl1 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents UltraTabPageControl2 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents ZipCodeUserControl As BELNOZO.UserControlLibrary.ZipCodeUserControl
    Friend WithEvents RoadNameAddressUserControl As BELNOZO.UserControlLibrary.RoadNameAddressUserControl
End Class
