<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ESignAutoSetupForm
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
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ESignAutoSetupForm))
        Me.UltraGroupBox1 = New Infragistics.Win.Misc.UltraGroupBox()
        Me.btn연결 = New Infragistics.Win.Misc.UltraButton()
        Me.txtDB = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btn서명할진료내역생성 = New Infragistics.Win.Misc.UltraButton()
        Me.UltraFormattedLinkLabel2 = New Infragistics.Win.FormattedLinkLabel.UltraFormattedLinkLabel()
        Me.ProgressBar = New Infragistics.Win.UltraWinProgressBar.UltraProgressBar()
        CType(Me.UltraGroupBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraGroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'UltraGroupBox1
        '
        Me.UltraGroupBox1.Controls.Add(Me.btn연결)
        Me.UltraGroupBox1.Controls.Add(Me.txtDB)
        Me.UltraGroupBox1.Controls.Add(Me.Label1)
        Appearance1.FontData.BoldAsString = "True"
        Me.UltraGroupBox1.HeaderAppearance = Appearance1
        Me.UltraGroupBox1.Location = New System.Drawing.Point(7, 7)
        Me.UltraGroupBox1.Name = "UltraGroupBox1"
        Me.UltraGroupBox1.Size = New System.Drawing.Size(504, 60)
        Me.UltraGroupBox1.TabIndex = 0
        Me.UltraGroupBox1.Text = "DB연결"
        '
        'btn연결
        '
        Me.btn연결.ButtonStyle = Infragistics.Win.UIElementButtonStyle.AppCommandButton
        Me.btn연결.Location = New System.Drawing.Point(395, 26)
        Me.btn연결.Name = "btn연결"
        Me.btn연결.ShowOutline = False
        Me.btn연결.Size = New System.Drawing.Size(94, 23)
        Me.btn연결.TabIndex = 5
        Me.btn연결.Text = "연결"
        '
        'txtDB
        '
        Me.txtDB.Location = New System.Drawing.Point(129, 27)
        Me.txtDB.Name = "txtDB"
        Me.txtDB.Size = New System.Drawing.Size(258, 21)
        Me.txtDB.TabIndex = 1
        Me.txtDB.Text = "(local)\okchart"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(16, 30)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(105, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "데이터베이스 서버"
        '
        'btn서명할진료내역생성
        '
        Appearance2.BackColor = System.Drawing.Color.CornflowerBlue
        Appearance2.BackColor2 = System.Drawing.Color.Blue
        Appearance2.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance2.ForeColor = System.Drawing.Color.Yellow
        Appearance2.TextTrimming = Infragistics.Win.TextTrimming.EllipsisCharacter
        Appearance2.TextVAlignAsString = "Top"
        Me.btn서명할진료내역생성.Appearance = Appearance2
        Me.btn서명할진료내역생성.ButtonStyle = Infragistics.Win.UIElementButtonStyle.VistaButton
        Me.btn서명할진료내역생성.Location = New System.Drawing.Point(401, 71)
        Me.btn서명할진료내역생성.Name = "btn서명할진료내역생성"
        Me.btn서명할진료내역생성.Size = New System.Drawing.Size(95, 25)
        Me.btn서명할진료내역생성.TabIndex = 8
        Me.btn서명할진료내역생성.Text = "설치"
        Me.btn서명할진료내역생성.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'UltraFormattedLinkLabel2
        '
        Me.UltraFormattedLinkLabel2.Location = New System.Drawing.Point(7, 77)
        Me.UltraFormattedLinkLabel2.Name = "UltraFormattedLinkLabel2"
        Me.UltraFormattedLinkLabel2.Size = New System.Drawing.Size(304, 20)
        Me.UltraFormattedLinkLabel2.TabIndex = 19
        Me.UltraFormattedLinkLabel2.TabStop = True
        Me.UltraFormattedLinkLabel2.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        Me.UltraFormattedLinkLabel2.Value = "※ 데이터베이스 서버를 연결 후 설치해야함.&edsp;"
        '
        'ProgressBar
        '
        Me.ProgressBar.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.ProgressBar.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ProgressBar.Location = New System.Drawing.Point(0, 102)
        Me.ProgressBar.Name = "ProgressBar"
        Me.ProgressBar.Size = New System.Drawing.Size(513, 23)
        Me.ProgressBar.Step = 1
        Me.ProgressBar.TabIndex = 20
        Me.ProgressBar.Text = "[Formatted]"
        Me.ProgressBar.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'ESignAutoSetupForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(513, 125)
        Me.Controls.Add(Me.ProgressBar)
        Me.Controls.Add(Me.UltraFormattedLinkLabel2)
        Me.Controls.Add(Me.btn서명할진료내역생성)
        Me.Controls.Add(Me.UltraGroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ESignAutoSetupForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "전자서명 자동설치(시점확인 포함)"
        CType(Me.UltraGroupBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraGroupBox1.ResumeLayout(False)
        Me.UltraGroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents UltraGroupBox1 As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtDB As System.Windows.Forms.TextBox
    Friend WithEvents btn연결 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btn서명할진료내역생성 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents UltraFormattedLinkLabel2 As Infragistics.Win.FormattedLinkLabel.UltraFormattedLinkLabel
    Friend WithEvents ProgressBar As Infragistics.Win.UltraWinProgressBar.UltraProgressBar

End Class
