<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ImageSignUserControl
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
        Me.PictureBox = New System.Windows.Forms.PictureBox()
        Me.btn삭제 = New Infragistics.Win.Misc.UltraButton()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btn요청 = New Infragistics.Win.Misc.UltraButton()
        Me.btn저장 = New Infragistics.Win.Misc.UltraButton()
        CType(Me.PictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'PictureBox
        '
        Me.PictureBox.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox.Location = New System.Drawing.Point(0, 3)
        Me.PictureBox.Name = "PictureBox"
        Me.PictureBox.Size = New System.Drawing.Size(197, 158)
        Me.PictureBox.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox.TabIndex = 0
        Me.PictureBox.TabStop = False
        '
        'btn삭제
        '
        Me.btn삭제.AcceptsFocus = False
        Me.btn삭제.ButtonStyle = CType(14, Infragistics.Win.UIElementButtonStyle)
        Me.btn삭제.Dock = System.Windows.Forms.DockStyle.Right
        Me.btn삭제.Font = New System.Drawing.Font("돋움", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.btn삭제.Location = New System.Drawing.Point(151, 0)
        Me.btn삭제.Name = "btn삭제"
        Me.btn삭제.ShowFocusRect = False
        Me.btn삭제.ShowOutline = False
        Me.btn삭제.Size = New System.Drawing.Size(46, 29)
        Me.btn삭제.TabIndex = 9
        Me.btn삭제.Text = "초기화"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.btn요청)
        Me.Panel1.Controls.Add(Me.btn저장)
        Me.Panel1.Controls.Add(Me.btn삭제)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 162)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(197, 29)
        Me.Panel1.TabIndex = 10
        '
        'btn요청
        '
        Me.btn요청.AcceptsFocus = False
        Me.btn요청.ButtonStyle = CType(14, Infragistics.Win.UIElementButtonStyle)
        Me.btn요청.Dock = System.Windows.Forms.DockStyle.Left
        Me.btn요청.Font = New System.Drawing.Font("돋움", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.btn요청.Location = New System.Drawing.Point(0, 0)
        Me.btn요청.Name = "btn요청"
        Me.btn요청.ShowFocusRect = False
        Me.btn요청.ShowOutline = False
        Me.btn요청.Size = New System.Drawing.Size(97, 29)
        Me.btn요청.TabIndex = 11
        Me.btn요청.Text = "SignPad 서명"
        Me.btn요청.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        Me.btn요청.Visible = False
        '
        'btn저장
        '
        Me.btn저장.AcceptsFocus = False
        Me.btn저장.ButtonStyle = CType(14, Infragistics.Win.UIElementButtonStyle)
        Me.btn저장.Dock = System.Windows.Forms.DockStyle.Right
        Me.btn저장.Font = New System.Drawing.Font("돋움", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.btn저장.Location = New System.Drawing.Point(117, 0)
        Me.btn저장.Name = "btn저장"
        Me.btn저장.ShowFocusRect = False
        Me.btn저장.ShowOutline = False
        Me.btn저장.Size = New System.Drawing.Size(34, 29)
        Me.btn저장.TabIndex = 10
        Me.btn저장.Text = "저장"
        Me.btn저장.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'ImageSignUserControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.Transparent
        Me.Controls.Add(Me.PictureBox)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "ImageSignUserControl"
        Me.Size = New System.Drawing.Size(197, 191)
        CType(Me.PictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents btn삭제 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents btn저장 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btn요청 As Infragistics.Win.Misc.UltraButton
End Class
