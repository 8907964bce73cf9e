<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SMSNewPatientEnvironmentForm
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
        Dim UltraLabel2Appearance As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SMSNewPatientEnvironmentForm))
        Me.StatusBar = New Infragistics.Win.UltraWinStatusBar.UltraStatusBar
        Me.txtMsg = New System.Windows.Forms.TextBox
        Me.btn문자취소 = New Infragistics.Win.Misc.UltraButton
        Me.btn문자선택 = New Infragistics.Win.Misc.UltraButton
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.chk사용여부 = New System.Windows.Forms.CheckBox
        Me.btnOK = New Infragistics.Win.Misc.UltraButton
        Me.btnClose = New Infragistics.Win.Misc.UltraButton
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Label1 = New System.Windows.Forms.Label
        Me.UltraLabel7 = New Infragistics.Win.Misc.UltraLabel
        Me.cbo시작설정 = New Infragistics.Win.UltraWinEditors.UltraComboEditor
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.cbo시작설정, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'StatusBar
        '
        Me.StatusBar.BorderStyle = Infragistics.Win.UIElementBorderStyle.Rounded4
        Me.StatusBar.BorderStylePanel = Infragistics.Win.UIElementBorderStyle.Rounded4
        Me.StatusBar.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2003
        Me.StatusBar.Location = New System.Drawing.Point(0, 383)
        Me.StatusBar.Name = "StatusBar"
        Me.StatusBar.ResizeStyle = Infragistics.Win.UltraWinStatusBar.ResizeStyle.None
        Me.StatusBar.Size = New System.Drawing.Size(304, 23)
        Me.StatusBar.SizeGripVisible = Infragistics.Win.DefaultableBoolean.[False]
        Me.StatusBar.TabIndex = 7
        Me.StatusBar.ViewStyle = Infragistics.Win.UltraWinStatusBar.ViewStyle.Office2007
        '
        'txtMsg
        '
        Me.txtMsg.BackColor = System.Drawing.Color.LightCyan
        Me.txtMsg.Font = New System.Drawing.Font("굴림", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.txtMsg.ImeMode = System.Windows.Forms.ImeMode.Hangul
        Me.txtMsg.Location = New System.Drawing.Point(40, 58)
        Me.txtMsg.Multiline = True
        Me.txtMsg.Name = "txtMsg"
        Me.txtMsg.Size = New System.Drawing.Size(221, 134)
        Me.txtMsg.TabIndex = 4
        '
        'btn문자취소
        '
        Appearance1.ForeColor = System.Drawing.Color.DarkRed
        Me.btn문자취소.Appearance = Appearance1
        Me.btn문자취소.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2003
        Me.btn문자취소.Font = New System.Drawing.Font("굴림", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btn문자취소.Location = New System.Drawing.Point(241, 29)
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
        Me.btn문자선택.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2003
        Me.btn문자선택.Font = New System.Drawing.Font("굴림", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.btn문자선택.Location = New System.Drawing.Point(183, 29)
        Me.btn문자선택.Name = "btn문자선택"
        Me.btn문자선택.Size = New System.Drawing.Size(59, 23)
        Me.btn문자선택.TabIndex = 2
        Me.btn문자선택.Text = "문구선택"
        Me.btn문자선택.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.chk사용여부)
        Me.Panel1.Controls.Add(Me.txtMsg)
        Me.Panel1.Controls.Add(Me.btn문자취소)
        Me.Panel1.Controls.Add(Me.btn문자선택)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(304, 207)
        Me.Panel1.TabIndex = 4
        '
        'chk사용여부
        '
        Me.chk사용여부.AutoSize = True
        Me.chk사용여부.Location = New System.Drawing.Point(40, 12)
        Me.chk사용여부.Name = "chk사용여부"
        Me.chk사용여부.Size = New System.Drawing.Size(140, 16)
        Me.chk사용여부.TabIndex = 0
        Me.chk사용여부.Text = "신환문자 보내기 사용"
        Me.chk사용여부.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2003
        Me.btnOK.Location = New System.Drawing.Point(60, 140)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 24)
        Me.btnOK.TabIndex = 5
        Me.btnOK.Text = "확인"
        Me.btnOK.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'btnClose
        '
        Me.btnClose.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2003
        Me.btnClose.Location = New System.Drawing.Point(141, 140)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 24)
        Me.btnClose.TabIndex = 6
        Me.btnClose.Text = "취소"
        Me.btnClose.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.UltraLabel7)
        Me.Panel2.Controls.Add(Me.cbo시작설정)
        Me.Panel2.Controls.Add(Me.btnOK)
        Me.Panel2.Controls.Add(Me.btnClose)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 207)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(304, 176)
        Me.Panel2.TabIndex = 8
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("굴림", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(40, 31)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(217, 72)
        Me.Label1.TabIndex = 46
        Me.Label1.Text = "- 신환문자는 LMS(장문)으로만 전송됨" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & _
            "- 전송시간이 오후 9시 이후인 경우에는" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "  오후 9시에 전송됨" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & _
            Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "- 광고안내표시 사용 권장"
        '
        'UltraLabel7
        '
        Appearance2.TextHAlignAsString = "Center"
        Appearance2.TextVAlignAsString = "Middle"
        Me.UltraLabel7.Appearance = Appearance2
        Me.UltraLabel7.BorderStyleInner = Infragistics.Win.UIElementBorderStyle.RoundedSoft
        Me.UltraLabel7.BorderStyleOuter = Infragistics.Win.UIElementBorderStyle.Solid
        Me.UltraLabel7.Location = New System.Drawing.Point(32, 5)
        Me.UltraLabel7.Name = "UltraLabel7"
        Me.UltraLabel7.Size = New System.Drawing.Size(71, 21)
        Me.UltraLabel7.TabIndex = 44
        Me.UltraLabel7.Text = "전송시간"
        Me.UltraLabel7.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'cbo시작설정
        '
        UltraLabel2Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cbo시작설정.Appearance = UltraLabel2Appearance
        Me.cbo시작설정.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cbo시작설정.DropDownStyle = Infragistics.Win.DropDownStyle.DropDownList
        Me.cbo시작설정.Location = New System.Drawing.Point(107, 4)
        Me.cbo시작설정.Name = "cbo시작설정"
        Me.cbo시작설정.Size = New System.Drawing.Size(98, 21)
        Me.cbo시작설정.TabIndex = 43
        Me.cbo시작설정.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'SMSNewPatientEnvironmentForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(304, 406)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.StatusBar)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SMSNewPatientEnvironmentForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "신환문자 환경설정"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.cbo시작설정, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents StatusBar As Infragistics.Win.UltraWinStatusBar.UltraStatusBar
    Friend WithEvents txtMsg As System.Windows.Forms.TextBox
    Friend WithEvents btn문자취소 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btn문자선택 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents chk사용여부 As System.Windows.Forms.CheckBox
    Friend WithEvents btnOK As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btnClose As Infragistics.Win.Misc.UltraButton
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents UltraLabel7 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents cbo시작설정 As Infragistics.Win.UltraWinEditors.UltraComboEditor
End Class
