<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SignzoominForm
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
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btn완료 = New Infragistics.Win.Misc.UltraButton()
        Me.btn삭제 = New Infragistics.Win.Misc.UltraButton()
        Me.PictureBox = New System.Windows.Forms.PictureBox()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.Controls.Add(Me.btn완료)
        Me.Panel1.Controls.Add(Me.btn삭제)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 146)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(247, 24)
        Me.Panel1.TabIndex = 3
        '
        'btn완료
        '
        Me.btn완료.ButtonStyle = Infragistics.Win.UIElementButtonStyle.ButtonSoft
        Me.btn완료.Dock = System.Windows.Forms.DockStyle.Right
        Me.btn완료.Font = New System.Drawing.Font("돋움", 6.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.btn완료.Location = New System.Drawing.Point(167, 0)
        Me.btn완료.Name = "btn완료"
        Me.btn완료.Size = New System.Drawing.Size(34, 24)
        Me.btn완료.TabIndex = 11
        Me.btn완료.Text = "완료"
        '
        'btn삭제
        '
        Me.btn삭제.ButtonStyle = Infragistics.Win.UIElementButtonStyle.ButtonSoft
        Me.btn삭제.Dock = System.Windows.Forms.DockStyle.Right
        Me.btn삭제.Font = New System.Drawing.Font("돋움", 6.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.btn삭제.Location = New System.Drawing.Point(201, 0)
        Me.btn삭제.Name = "btn삭제"
        Me.btn삭제.Size = New System.Drawing.Size(46, 24)
        Me.btn삭제.TabIndex = 10
        Me.btn삭제.Text = "초기화"
        '
        'PictureBox
        '
        Me.PictureBox.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox.Name = "PictureBox"
        Me.PictureBox.Size = New System.Drawing.Size(247, 146)
        Me.PictureBox.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox.TabIndex = 12
        Me.PictureBox.TabStop = False
        '
        'SignzoominForm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(247, 170)
        Me.Controls.Add(Me.PictureBox)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SignzoominForm"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "서명"
        Me.TopMost = True
        Me.Panel1.ResumeLayout(False)
        CType(Me.PictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents btn완료 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btn삭제 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents PictureBox As System.Windows.Forms.PictureBox
End Class
