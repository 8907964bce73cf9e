<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SMSDeliveryEnvironmentForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SMSDeliveryEnvironmentForm))
        Me.StatusBar = New Infragistics.Win.UltraWinStatusBar.UltraStatusBar()
        Me.lblTitle = New Infragistics.Win.Misc.UltraLabel()
        Me.txtMsg = New System.Windows.Forms.TextBox()
        Me.btn문자취소 = New Infragistics.Win.Misc.UltraButton()
        Me.btn문자선택 = New Infragistics.Win.Misc.UltraButton()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.chk사용여부 = New System.Windows.Forms.CheckBox()
        Me.btnOK = New Infragistics.Win.Misc.UltraButton()
        Me.btnClose = New Infragistics.Win.Misc.UltraButton()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'StatusBar
        '
        Me.StatusBar.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.StatusBar.BorderStylePanel = Infragistics.Win.UIElementBorderStyle.Solid
        Me.StatusBar.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2003Button
        Me.StatusBar.Location = New System.Drawing.Point(0, 268)
        Me.StatusBar.Name = "StatusBar"
        Me.StatusBar.ResizeStyle = Infragistics.Win.UltraWinStatusBar.ResizeStyle.Default
        Me.StatusBar.Size = New System.Drawing.Size(273, 23)
        Me.StatusBar.SizeGripVisible = Infragistics.Win.DefaultableBoolean.[False]
        Me.StatusBar.TabIndex = 3
        Me.StatusBar.ViewStyle = Infragistics.Win.UltraWinStatusBar.ViewStyle.Office2007
        '
        'lblTitle
        '
        Appearance1.BackColor = System.Drawing.Color.AliceBlue
        Appearance1.BackColor2 = System.Drawing.Color.White
        Appearance1.BackGradientStyle = Infragistics.Win.GradientStyle.ForwardDiagonal
        Appearance1.TextHAlignAsString = "Center"
        Appearance1.TextVAlignAsString = "Middle"
        Me.lblTitle.Appearance = Appearance1
        Me.lblTitle.BorderStyleInner = Infragistics.Win.UIElementBorderStyle.Etched
        Me.lblTitle.BorderStyleOuter = Infragistics.Win.UIElementBorderStyle.[Single]
        Me.lblTitle.Location = New System.Drawing.Point(25, 42)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(107, 24)
        Me.lblTitle.TabIndex = 1
        Me.lblTitle.Text = "배송 문자 문구"
        Me.lblTitle.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'txtMsg
        '
        Me.txtMsg.BackColor = System.Drawing.Color.LightCyan
        Me.txtMsg.Font = New System.Drawing.Font("굴림", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.txtMsg.ImeMode = System.Windows.Forms.ImeMode.Hangul
        Me.txtMsg.Location = New System.Drawing.Point(25, 72)
        Me.txtMsg.Multiline = True
        Me.txtMsg.Name = "txtMsg"
        Me.txtMsg.Size = New System.Drawing.Size(221, 134)
        Me.txtMsg.TabIndex = 4
        '
        'btn문자취소
        '
        Appearance2.ForeColor = System.Drawing.Color.DarkRed
        Me.btn문자취소.Appearance = Appearance2
        Me.btn문자취소.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2003Button
        Me.btn문자취소.Font = New System.Drawing.Font("굴림", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btn문자취소.Location = New System.Drawing.Point(224, 43)
        Me.btn문자취소.Margin = New System.Windows.Forms.Padding(0)
        Me.btn문자취소.Name = "btn문자취소"
        Me.btn문자취소.Size = New System.Drawing.Size(19, 23)
        Me.btn문자취소.TabIndex = 3
        Me.btn문자취소.TabStop = False
        Me.btn문자취소.Text = "X"
        Me.btn문자취소.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'btn문자선택
        '
        Me.btn문자선택.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2003Button
        Me.btn문자선택.Font = New System.Drawing.Font("굴림", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.btn문자선택.Location = New System.Drawing.Point(166, 43)
        Me.btn문자선택.Name = "btn문자선택"
        Me.btn문자선택.Size = New System.Drawing.Size(59, 23)
        Me.btn문자선택.TabIndex = 2
        Me.btn문자선택.Text = "문구선택"
        Me.btn문자선택.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(23, 209)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(221, 12)
        Me.Label15.TabIndex = 5
        Me.Label15.Text = "설정한 문구는 LMS(장문)로 전송합니다"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.chk사용여부)
        Me.Panel1.Controls.Add(Me.lblTitle)
        Me.Panel1.Controls.Add(Me.Label15)
        Me.Panel1.Controls.Add(Me.txtMsg)
        Me.Panel1.Controls.Add(Me.btn문자취소)
        Me.Panel1.Controls.Add(Me.btn문자선택)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(273, 231)
        Me.Panel1.TabIndex = 0
        '
        'chk사용여부
        '
        Me.chk사용여부.AutoSize = True
        Me.chk사용여부.Location = New System.Drawing.Point(25, 14)
        Me.chk사용여부.Name = "chk사용여부"
        Me.chk사용여부.Size = New System.Drawing.Size(132, 16)
        Me.chk사용여부.TabIndex = 0
        Me.chk사용여부.Text = "배송 문자 사용 여부"
        Me.chk사용여부.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2003Button
        Me.btnOK.Location = New System.Drawing.Point(57, 237)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 24)
        Me.btnOK.TabIndex = 1
        Me.btnOK.Text = "확인"
        Me.btnOK.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'btnClose
        '
        Me.btnClose.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2003Button
        Me.btnClose.Location = New System.Drawing.Point(140, 237)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 24)
        Me.btnClose.TabIndex = 2
        Me.btnClose.Text = "취소"
        Me.btnClose.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'SMSDeliveryEnvironmentForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(273, 291)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.StatusBar)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SMSDeliveryEnvironmentForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "배송 문자 설정"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents StatusBar As Infragistics.Win.UltraWinStatusBar.UltraStatusBar
    Friend WithEvents lblTitle As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtMsg As System.Windows.Forms.TextBox
    Friend WithEvents btn문자취소 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btn문자선택 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents btnOK As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btnClose As Infragistics.Win.Misc.UltraButton
    Friend WithEvents chk사용여부 As System.Windows.Forms.CheckBox
End Class
