<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GenDrugAmountForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(GenDrugAmountForm))
        Me.pnTop = New System.Windows.Forms.Panel()
        Me.UltraStatusBar1 = New Infragistics.Win.UltraWinStatusBar.UltraStatusBar()
        Me.GenDrugAmountUserControl = New BELNOZO.UserControlLibrary.GenDrugAmountUserControl()
        Me.SuspendLayout()
        '
        'pnTop
        '
        Me.pnTop.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.pnTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnTop.Location = New System.Drawing.Point(0, 0)
        Me.pnTop.Name = "pnTop"
        Me.pnTop.Size = New System.Drawing.Size(439, 6)
        Me.pnTop.TabIndex = 1
        '
        'UltraStatusBar1
        '
        Me.UltraStatusBar1.Location = New System.Drawing.Point(0, 320)
        Me.UltraStatusBar1.Name = "UltraStatusBar1"
        Me.UltraStatusBar1.Size = New System.Drawing.Size(439, 23)
        Me.UltraStatusBar1.TabIndex = 3
        Me.UltraStatusBar1.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        Me.UltraStatusBar1.ViewStyle = Infragistics.Win.UltraWinStatusBar.ViewStyle.Office2007
        '
        'GenDrugAmountUserControl
        '
        Me.GenDrugAmountUserControl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GenDrugAmountUserControl.Location = New System.Drawing.Point(0, 6)
        Me.GenDrugAmountUserControl.Name = "GenDrugAmountUserControl"
        Me.GenDrugAmountUserControl.Size = New System.Drawing.Size(439, 314)
        Me.GenDrugAmountUserControl.TabIndex = 2
        '
        'GenDrugAmountForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(439, 343)
        Me.Controls.Add(Me.GenDrugAmountUserControl)
        Me.Controls.Add(Me.pnTop)
        Me.Controls.Add(Me.UltraStatusBar1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "GenDrugAmountForm"
        Me.Text = "첩수, 용량, 일수, 총팩수"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnTop As System.Windows.Forms.Panel
    Friend WithEvents GenDrugAmountUserControl As BELNOZO.UserControlLibrary.GenDrugAmountUserControl
    Friend WithEvents UltraStatusBar1 As Infragistics.Win.UltraWinStatusBar.UltraStatusBar
End Class
