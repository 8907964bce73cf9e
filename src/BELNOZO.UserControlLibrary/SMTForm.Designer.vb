<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SMTForm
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
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.btn완료 = New Infragistics.Win.Misc.UltraButton
        Me.btn초기화 = New Infragistics.Win.Misc.UltraButton
        Me.PictureBox = New System.Windows.Forms.PictureBox
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.Controls.Add(Me.btn완료)
        Me.Panel1.Controls.Add(Me.btn초기화)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 146)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(247, 24)
        Me.Panel1.TabIndex = 3
        '
        'btn완료
        '
        Me.btn완료.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Button3DFlat
        Me.btn완료.Dock = System.Windows.Forms.DockStyle.Right
        Me.btn완료.Font = New System.Drawing.Font("돋움", 6.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.btn완료.Location = New System.Drawing.Point(167, 0)
        Me.btn완료.Name = "btn완료"
        Me.btn완료.Size = New System.Drawing.Size(34, 24)
        Me.btn완료.TabIndex = 11
        Me.btn완료.Text = "완료"
        '
        'btn초기화
        '
        Me.btn초기화.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Button3DFlat
        Me.btn초기화.Dock = System.Windows.Forms.DockStyle.Right
        Me.btn초기화.Font = New System.Drawing.Font("돋움", 6.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.btn초기화.Location = New System.Drawing.Point(201, 0)
        Me.btn초기화.Name = "btn초기화"
        Me.btn초기화.Size = New System.Drawing.Size(46, 24)
        Me.btn초기화.TabIndex = 10
        Me.btn초기화.Text = "초기화"
        '
        'PictureBox
        '
        Me.PictureBox.BackColor = System.Drawing.Color.White
        Me.PictureBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox.Name = "PictureBox"
        Me.PictureBox.Size = New System.Drawing.Size(247, 146)
        Me.PictureBox.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox.TabIndex = 4
        Me.PictureBox.TabStop = False
        '
        'SMTForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(247, 170)
        Me.Controls.Add(Me.PictureBox)
        Me.Controls.Add(Me.Panel1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SMTForm"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "사인패드에 서명하십시오."
        Me.Panel1.ResumeLayout(False)
        CType(Me.PictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents btn완료 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btn초기화 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents PictureBox As System.Windows.Forms.PictureBox
End Class
