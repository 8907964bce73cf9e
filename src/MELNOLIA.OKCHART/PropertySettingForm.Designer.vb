<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PropertySettingForm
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
        Me.UltraGroupBox1 = New Infragistics.Win.Misc.UltraGroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.uxResetExtentionToZipUB = New Infragistics.Win.Misc.UltraButton()
        Me.uxBackupFileExtentionNameTB = New System.Windows.Forms.TextBox()
        Me.uxSaveUB = New Infragistics.Win.Misc.UltraButton()
        Me.uxCancelUB = New Infragistics.Win.Misc.UltraButton()
        CType(Me.UltraGroupBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraGroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'UltraGroupBox1
        '
        Me.UltraGroupBox1.Controls.Add(Me.Label1)
        Me.UltraGroupBox1.Controls.Add(Me.uxResetExtentionToZipUB)
        Me.UltraGroupBox1.Controls.Add(Me.uxBackupFileExtentionNameTB)
        Me.UltraGroupBox1.Location = New System.Drawing.Point(59, 55)
        Me.UltraGroupBox1.Name = "UltraGroupBox1"
        Me.UltraGroupBox1.Size = New System.Drawing.Size(345, 71)
        Me.UltraGroupBox1.TabIndex = 0
        Me.UltraGroupBox1.Text = "백업파일 확장자명 지정"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("굴림", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.Label1.Location = New System.Drawing.Point(59, 32)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(14, 16)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "."
        '
        'uxResetExtentionToZipUB
        '
        Me.uxResetExtentionToZipUB.Location = New System.Drawing.Point(155, 30)
        Me.uxResetExtentionToZipUB.Name = "uxResetExtentionToZipUB"
        Me.uxResetExtentionToZipUB.Size = New System.Drawing.Size(125, 24)
        Me.uxResetExtentionToZipUB.TabIndex = 2
        Me.uxResetExtentionToZipUB.Text = "원래대로(.config)"
        '
        'uxBackupFileExtentionNameTB
        '
        Me.uxBackupFileExtentionNameTB.Location = New System.Drawing.Point(73, 30)
        Me.uxBackupFileExtentionNameTB.Name = "uxBackupFileExtentionNameTB"
        Me.uxBackupFileExtentionNameTB.Size = New System.Drawing.Size(76, 21)
        Me.uxBackupFileExtentionNameTB.TabIndex = 0
        Me.uxBackupFileExtentionNameTB.Text = "config"
        '
        'uxSaveUB
        '
        Me.uxSaveUB.Location = New System.Drawing.Point(300, 168)
        Me.uxSaveUB.Name = "uxSaveUB"
        Me.uxSaveUB.Size = New System.Drawing.Size(84, 25)
        Me.uxSaveUB.TabIndex = 3
        Me.uxSaveUB.Text = "확 인"
        '
        'uxCancelUB
        '
        Me.uxCancelUB.Location = New System.Drawing.Point(198, 168)
        Me.uxCancelUB.Name = "uxCancelUB"
        Me.uxCancelUB.Size = New System.Drawing.Size(84, 25)
        Me.uxCancelUB.TabIndex = 4
        Me.uxCancelUB.Text = " 취 소"
        '
        'PropertySettingForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(448, 231)
        Me.Controls.Add(Me.uxCancelUB)
        Me.Controls.Add(Me.uxSaveUB)
        Me.Controls.Add(Me.UltraGroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "PropertySettingForm"
        Me.Text = "환경설정"
        CType(Me.UltraGroupBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraGroupBox1.ResumeLayout(False)
        Me.UltraGroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents UltraGroupBox1 As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents uxBackupFileExtentionNameTB As System.Windows.Forms.TextBox
    Friend WithEvents uxResetExtentionToZipUB As Infragistics.Win.Misc.UltraButton
    Friend WithEvents uxSaveUB As Infragistics.Win.Misc.UltraButton
    Friend WithEvents uxCancelUB As Infragistics.Win.Misc.UltraButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
