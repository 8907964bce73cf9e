<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class VIPChangeForm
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
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(VIPChangeForm))
        Me.btn취소 = New Infragistics.Win.Misc.UltraButton
        Me.btn변경 = New Infragistics.Win.Misc.UltraButton
        Me.UltraFormattedLinkLabel1 = New Infragistics.Win.FormattedLinkLabel.UltraFormattedLinkLabel
        Me.cbo바꿀내용 = New Infragistics.Win.UltraWinEditors.UltraComboEditor
        CType(Me.cbo바꿀내용, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btn취소
        '
        Me.btn취소.ButtonStyle = Infragistics.Win.UIElementButtonStyle.WindowsVistaButton
        Me.btn취소.Location = New System.Drawing.Point(183, 111)
        Me.btn취소.Name = "btn취소"
        Me.btn취소.Size = New System.Drawing.Size(90, 25)
        Me.btn취소.TabIndex = 3
        Me.btn취소.Text = "취소"
        Me.btn취소.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'btn변경
        '
        Me.btn변경.ButtonStyle = Infragistics.Win.UIElementButtonStyle.WindowsVistaButton
        Me.btn변경.Location = New System.Drawing.Point(84, 111)
        Me.btn변경.Name = "btn변경"
        Me.btn변경.Size = New System.Drawing.Size(90, 25)
        Me.btn변경.TabIndex = 2
        Me.btn변경.Text = "변경"
        Me.btn변경.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'UltraFormattedLinkLabel1
        '
        Appearance1.TextHAlignAsString = "Left"
        Appearance1.TextVAlignAsString = "Middle"
        Me.UltraFormattedLinkLabel1.Appearance = Appearance1
        Me.UltraFormattedLinkLabel1.BorderStyle = Infragistics.Win.UIElementBorderStyle.None
        Me.UltraFormattedLinkLabel1.Location = New System.Drawing.Point(25, 36)
        Me.UltraFormattedLinkLabel1.Name = "UltraFormattedLinkLabel1"
        Me.UltraFormattedLinkLabel1.Size = New System.Drawing.Size(298, 24)
        Me.UltraFormattedLinkLabel1.TabIndex = 0
        Me.UltraFormattedLinkLabel1.TabStop = True
        Me.UltraFormattedLinkLabel1.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        Me.UltraFormattedLinkLabel1.Value = "<span style=""font-weight:bold; font-size:+1pt;""><span style=""color:#3366ff;"">※ VIP" & _
            "</span> 변경할 내용을 입력 또는 선택하십시오.</span><br/>"
        '
        'cbo바꿀내용
        '
        Me.cbo바꿀내용.Location = New System.Drawing.Point(44, 70)
        Me.cbo바꿀내용.Name = "cbo바꿀내용"
        Me.cbo바꿀내용.Size = New System.Drawing.Size(208, 21)
        Me.cbo바꿀내용.TabIndex = 4
        Me.cbo바꿀내용.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'VIPChangeForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(357, 159)
        Me.Controls.Add(Me.cbo바꿀내용)
        Me.Controls.Add(Me.UltraFormattedLinkLabel1)
        Me.Controls.Add(Me.btn취소)
        Me.Controls.Add(Me.btn변경)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "VIPChangeForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "[OK차트]VIP변경"
        CType(Me.cbo바꿀내용, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Protected WithEvents btn취소 As Infragistics.Win.Misc.UltraButton
    Protected WithEvents btn변경 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents UltraFormattedLinkLabel1 As Infragistics.Win.FormattedLinkLabel.UltraFormattedLinkLabel
    Friend WithEvents cbo바꿀내용 As Infragistics.Win.UltraWinEditors.UltraComboEditor
End Class
