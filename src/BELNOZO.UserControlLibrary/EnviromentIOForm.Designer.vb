<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EnviromentIOForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(EnviromentIOForm))
        Me.UltraStatusBar1 = New Infragistics.Win.UltraWinStatusBar.UltraStatusBar()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.btn닫기 = New Infragistics.Win.Misc.UltraButton()
        Me.EnviromentIOUserControl = New BELNOZO.UserControlLibrary.EnviromentIOUserControl()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'UltraStatusBar1
        '
        Me.UltraStatusBar1.Location = New System.Drawing.Point(0, 497)
        Me.UltraStatusBar1.Name = "UltraStatusBar1"
        Me.UltraStatusBar1.Size = New System.Drawing.Size(469, 23)
        Me.UltraStatusBar1.TabIndex = 0
        Me.UltraStatusBar1.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        Me.UltraStatusBar1.ViewStyle = Infragistics.Win.UltraWinStatusBar.ViewStyle.Office2007
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(469, 58)
        Me.Panel1.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("굴림", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.Label2.Location = New System.Drawing.Point(7, 42)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(300, 12)
        Me.Label2.TabIndex = 26
        Me.Label2.Text = " 컴퓨터를 포맷한 후 사용자 환경설정 읽기를 실행"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("굴림", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.Label1.Location = New System.Drawing.Point(7, 26)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(326, 12)
        Me.Label1.TabIndex = 25
        Me.Label1.Text = " 컴퓨터를 포맷하기 전에 사용자 환경설정 저장을 실행"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("굴림", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.Label3.Location = New System.Drawing.Point(1, 9)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(411, 12)
        Me.Label3.TabIndex = 24
        Me.Label3.Text = "- OK차트 사용자 환경설정을 데이터베이스에 저장/읽기 기능입니다."
        '
        'btn닫기
        '
        Appearance1.FontData.BoldAsString = "True"
        Me.btn닫기.Appearance = Appearance1
        Me.btn닫기.ButtonStyle = Infragistics.Win.UIElementButtonStyle.VisualStudio2005Button
        Me.btn닫기.Location = New System.Drawing.Point(178, 464)
        Me.btn닫기.Name = "btn닫기"
        Me.btn닫기.ShowOutline = False
        Me.btn닫기.Size = New System.Drawing.Size(113, 28)
        Me.btn닫기.TabIndex = 3
        Me.btn닫기.Text = "닫기"
        Me.btn닫기.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'EnviromentIOUserControl
        '
        Me.EnviromentIOUserControl.Location = New System.Drawing.Point(0, 58)
        Me.EnviromentIOUserControl.Name = "EnviromentIOUserControl"
        Me.EnviromentIOUserControl.Size = New System.Drawing.Size(469, 402)
        Me.EnviromentIOUserControl.TabIndex = 1
        '
        'EnviromentIOForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(469, 520)
        Me.Controls.Add(Me.btn닫기)
        Me.Controls.Add(Me.EnviromentIOUserControl)
        Me.Controls.Add(Me.UltraStatusBar1)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "EnviromentIOForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "사용자 환경설정 저장/읽기"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents UltraStatusBar1 As Infragistics.Win.UltraWinStatusBar.UltraStatusBar
    Friend WithEvents EnviromentIOUserControl As BELNOZO.UserControlLibrary.EnviromentIOUserControl
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btn닫기 As Infragistics.Win.Misc.UltraButton
End Class
