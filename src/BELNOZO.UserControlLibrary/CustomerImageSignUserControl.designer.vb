<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CustomerImageSignUserControl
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
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CustomerImageSignUserControl))
        Me.btn삭제 = New Infragistics.Win.Misc.UltraButton()
        Me.pnMenu = New System.Windows.Forms.Panel()
        Me.btn요청 = New Infragistics.Win.Misc.UltraButton()
        Me.btn확대 = New Infragistics.Win.Misc.UltraButton()
        Me.PictureBox = New System.Windows.Forms.PictureBox()
        Me.pnMenu.SuspendLayout()
        CType(Me.PictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btn삭제
        '
        Me.btn삭제.AcceptsFocus = False
        Appearance2.ForeColor = System.Drawing.Color.Red
        Me.btn삭제.Appearance = Appearance2
        Me.btn삭제.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2010TabItemButton
        Me.btn삭제.Dock = System.Windows.Forms.DockStyle.Right
        Me.btn삭제.Font = New System.Drawing.Font("돋움", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.btn삭제.Location = New System.Drawing.Point(110, 0)
        Me.btn삭제.Name = "btn삭제"
        Me.btn삭제.ShowFocusRect = False
        Me.btn삭제.ShowOutline = False
        Me.btn삭제.Size = New System.Drawing.Size(22, 15)
        Me.btn삭제.TabIndex = 9
        Me.btn삭제.Text = "X"
        Me.btn삭제.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'pnMenu
        '
        Me.pnMenu.BackColor = System.Drawing.Color.Transparent
        Me.pnMenu.Controls.Add(Me.btn요청)
        Me.pnMenu.Controls.Add(Me.btn확대)
        Me.pnMenu.Controls.Add(Me.btn삭제)
        Me.pnMenu.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnMenu.Location = New System.Drawing.Point(0, 74)
        Me.pnMenu.Name = "pnMenu"
        Me.pnMenu.Size = New System.Drawing.Size(132, 15)
        Me.pnMenu.TabIndex = 12
        '
        'btn요청
        '
        Me.btn요청.AcceptsFocus = False
        Appearance3.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Appearance3.BackColor2 = System.Drawing.Color.White
        Me.btn요청.Appearance = Appearance3
        Me.btn요청.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2010TabItemButton
        Me.btn요청.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btn요청.Font = New System.Drawing.Font("돋움", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.btn요청.Location = New System.Drawing.Point(0, 0)
        Me.btn요청.Name = "btn요청"
        Me.btn요청.ShowFocusRect = False
        Me.btn요청.ShowOutline = False
        Me.btn요청.Size = New System.Drawing.Size(88, 15)
        Me.btn요청.TabIndex = 11
        Me.btn요청.Text = "SP"
        Me.btn요청.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        Me.btn요청.Visible = False
        '
        'btn확대
        '
        Me.btn확대.AcceptsFocus = False
        Appearance1.ImageBackground = CType(resources.GetObject("Appearance1.ImageBackground"), System.Drawing.Image)
        Appearance1.ImageBackgroundStyle = Infragistics.Win.ImageBackgroundStyle.Stretched
        Appearance1.ImageHAlign = Infragistics.Win.HAlign.Center
        Appearance1.ImageVAlign = Infragistics.Win.VAlign.Middle
        Me.btn확대.Appearance = Appearance1
        Me.btn확대.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2010TabItemButton
        Me.btn확대.Dock = System.Windows.Forms.DockStyle.Right
        Me.btn확대.Location = New System.Drawing.Point(88, 0)
        Me.btn확대.Name = "btn확대"
        Me.btn확대.ShowFocusRect = False
        Me.btn확대.ShowOutline = False
        Me.btn확대.Size = New System.Drawing.Size(22, 15)
        Me.btn확대.TabIndex = 12
        Me.btn확대.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'PictureBox
        '
        Me.PictureBox.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox.Name = "PictureBox"
        Me.PictureBox.Size = New System.Drawing.Size(132, 74)
        Me.PictureBox.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox.TabIndex = 11
        Me.PictureBox.TabStop = False
        '
        'CustomerImageSignUserControl
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.BackColor = System.Drawing.Color.Transparent
        Me.Controls.Add(Me.PictureBox)
        Me.Controls.Add(Me.pnMenu)
        Me.Name = "CustomerImageSignUserControl"
        Me.Size = New System.Drawing.Size(132, 89)
        Me.pnMenu.ResumeLayout(False)
        CType(Me.PictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents btn삭제 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents pnMenu As System.Windows.Forms.Panel
    Friend WithEvents btn요청 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btn확대 As Infragistics.Win.Misc.UltraButton


End Class
