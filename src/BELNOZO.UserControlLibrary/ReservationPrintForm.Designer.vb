<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ReservationPrintForm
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
        Dim Appearance12 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance13 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Me.StatusBar = New Infragistics.Win.UltraWinStatusBar.UltraStatusBar
        Me.UltraGroupBox1 = New Infragistics.Win.Misc.UltraGroupBox
        Me.txt예약시각 = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.UltraLabel4 = New Infragistics.Win.Misc.UltraLabel
        Me.txt예약일 = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.UltraLabel3 = New Infragistics.Win.Misc.UltraLabel
        Me.txt이름 = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.UltraLabel1 = New Infragistics.Win.Misc.UltraLabel
        Me.UltraGroupBox2 = New Infragistics.Win.Misc.UltraGroupBox
        Me.btn추가문구저장 = New Infragistics.Win.Misc.UltraButton
        Me.cbk추가문구출력여부 = New System.Windows.Forms.CheckBox
        Me.txt추가문구 = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.cbo출력대상프린터 = New System.Windows.Forms.ComboBox
        Me.btn출력 = New Infragistics.Win.Misc.UltraButton
        Me.UltraGroupBox3 = New Infragistics.Win.Misc.UltraGroupBox
        Me.cbk한의원출력여부 = New System.Windows.Forms.CheckBox
        Me.txt대표자 = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.txt전화번호 = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.txt소재지 = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.UltraLabel7 = New Infragistics.Win.Misc.UltraLabel
        Me.UltraLabel6 = New Infragistics.Win.Misc.UltraLabel
        Me.UltraLabel5 = New Infragistics.Win.Misc.UltraLabel
        Me.txt한의원 = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.UltraLabel2 = New Infragistics.Win.Misc.UltraLabel
        Me.btn닫기 = New Infragistics.Win.Misc.UltraButton
        CType(Me.UltraGroupBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraGroupBox1.SuspendLayout()
        CType(Me.txt예약시각, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txt예약일, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txt이름, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UltraGroupBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraGroupBox2.SuspendLayout()
        CType(Me.txt추가문구, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UltraGroupBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraGroupBox3.SuspendLayout()
        CType(Me.txt대표자, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txt전화번호, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txt소재지, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txt한의원, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'StatusBar
        '
        Me.StatusBar.BorderStyle = Infragistics.Win.UIElementBorderStyle.Default
        Me.StatusBar.BorderStylePanel = Infragistics.Win.UIElementBorderStyle.Default
        Me.StatusBar.ButtonStyle = Infragistics.Win.UIElementButtonStyle.ToolbarItem
        Me.StatusBar.Location = New System.Drawing.Point(0, 405)
        Me.StatusBar.Name = "StatusBar"
        Me.StatusBar.ResizeStyle = Infragistics.Win.UltraWinStatusBar.ResizeStyle.Default
        Me.StatusBar.Size = New System.Drawing.Size(341, 23)
        Me.StatusBar.SizeGripVisible = Infragistics.Win.DefaultableBoolean.[False]
        Me.StatusBar.TabIndex = 6
        Me.StatusBar.ViewStyle = Infragistics.Win.UltraWinStatusBar.ViewStyle.WindowsXP
        '
        'UltraGroupBox1
        '
        Me.UltraGroupBox1.Controls.Add(Me.txt예약시각)
        Me.UltraGroupBox1.Controls.Add(Me.UltraLabel4)
        Me.UltraGroupBox1.Controls.Add(Me.txt예약일)
        Me.UltraGroupBox1.Controls.Add(Me.UltraLabel3)
        Me.UltraGroupBox1.Controls.Add(Me.txt이름)
        Me.UltraGroupBox1.Controls.Add(Me.UltraLabel1)
        Me.UltraGroupBox1.Dock = System.Windows.Forms.DockStyle.Top
        Me.UltraGroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.UltraGroupBox1.Name = "UltraGroupBox1"
        Me.UltraGroupBox1.Size = New System.Drawing.Size(341, 104)
        Me.UltraGroupBox1.TabIndex = 0
        Me.UltraGroupBox1.Text = "예약정보"
        Me.UltraGroupBox1.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2003
        '
        'txt예약시각
        '
        Me.txt예약시각.AlwaysInEditMode = True
        Appearance1.ForeColorDisabled = System.Drawing.Color.Black
        Me.txt예약시각.Appearance = Appearance1
        Me.txt예약시각.Location = New System.Drawing.Point(66, 72)
        Me.txt예약시각.Name = "txt예약시각"
        Me.txt예약시각.Size = New System.Drawing.Size(100, 21)
        Me.txt예약시각.TabIndex = 5
        Me.txt예약시각.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'UltraLabel4
        '
        Me.UltraLabel4.Location = New System.Drawing.Point(9, 76)
        Me.UltraLabel4.Name = "UltraLabel4"
        Me.UltraLabel4.Size = New System.Drawing.Size(55, 14)
        Me.UltraLabel4.TabIndex = 4
        Me.UltraLabel4.Text = "예약시각"
        '
        'txt예약일
        '
        Me.txt예약일.AlwaysInEditMode = True
        Appearance12.ForeColorDisabled = System.Drawing.Color.Black
        Me.txt예약일.Appearance = Appearance12
        Me.txt예약일.Location = New System.Drawing.Point(66, 46)
        Me.txt예약일.Name = "txt예약일"
        Me.txt예약일.Size = New System.Drawing.Size(100, 21)
        Me.txt예약일.TabIndex = 3
        Me.txt예약일.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'UltraLabel3
        '
        Me.UltraLabel3.Location = New System.Drawing.Point(9, 50)
        Me.UltraLabel3.Name = "UltraLabel3"
        Me.UltraLabel3.Size = New System.Drawing.Size(55, 14)
        Me.UltraLabel3.TabIndex = 2
        Me.UltraLabel3.Text = "예약일"
        '
        'txt이름
        '
        Me.txt이름.AlwaysInEditMode = True
        Appearance13.ForeColorDisabled = System.Drawing.Color.Black
        Me.txt이름.Appearance = Appearance13
        Me.txt이름.ImeMode = System.Windows.Forms.ImeMode.Hangul
        Me.txt이름.Location = New System.Drawing.Point(66, 19)
        Me.txt이름.Name = "txt이름"
        Me.txt이름.Size = New System.Drawing.Size(100, 21)
        Me.txt이름.TabIndex = 1
        Me.txt이름.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'UltraLabel1
        '
        Me.UltraLabel1.Location = New System.Drawing.Point(9, 24)
        Me.UltraLabel1.Name = "UltraLabel1"
        Me.UltraLabel1.Size = New System.Drawing.Size(41, 14)
        Me.UltraLabel1.TabIndex = 0
        Me.UltraLabel1.Text = "이  름"
        '
        'UltraGroupBox2
        '
        Me.UltraGroupBox2.Controls.Add(Me.btn추가문구저장)
        Me.UltraGroupBox2.Controls.Add(Me.cbk추가문구출력여부)
        Me.UltraGroupBox2.Controls.Add(Me.txt추가문구)
        Me.UltraGroupBox2.Dock = System.Windows.Forms.DockStyle.Top
        Me.UltraGroupBox2.Location = New System.Drawing.Point(0, 104)
        Me.UltraGroupBox2.Name = "UltraGroupBox2"
        Me.UltraGroupBox2.Size = New System.Drawing.Size(341, 130)
        Me.UltraGroupBox2.TabIndex = 1
        Me.UltraGroupBox2.Text = "추가문구"
        Me.UltraGroupBox2.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2003
        '
        'btn추가문구저장
        '
        Appearance4.TextVAlignAsString = "Bottom"
        Me.btn추가문구저장.Appearance = Appearance4
        Me.btn추가문구저장.ButtonStyle = Infragistics.Win.UIElementButtonStyle.ToolbarItem
        Me.btn추가문구저장.Font = New System.Drawing.Font("굴림", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.btn추가문구저장.Location = New System.Drawing.Point(245, 12)
        Me.btn추가문구저장.Margin = New System.Windows.Forms.Padding(0)
        Me.btn추가문구저장.Name = "btn추가문구저장"
        Me.btn추가문구저장.ShowFocusRect = False
        Me.btn추가문구저장.ShowOutline = False
        Me.btn추가문구저장.Size = New System.Drawing.Size(86, 19)
        Me.btn추가문구저장.TabIndex = 1
        Me.btn추가문구저장.TabStop = False
        Me.btn추가문구저장.Text = "추가문구 저장"
        Me.btn추가문구저장.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'cbk추가문구출력여부
        '
        Me.cbk추가문구출력여부.AutoSize = True
        Me.cbk추가문구출력여부.Location = New System.Drawing.Point(61, 0)
        Me.cbk추가문구출력여부.Name = "cbk추가문구출력여부"
        Me.cbk추가문구출력여부.Size = New System.Drawing.Size(72, 16)
        Me.cbk추가문구출력여부.TabIndex = 0
        Me.cbk추가문구출력여부.TabStop = False
        Me.cbk추가문구출력여부.Text = "출력여부"
        Me.cbk추가문구출력여부.UseVisualStyleBackColor = True
        '
        'txt추가문구
        '
        Me.txt추가문구.AlwaysInEditMode = True
        Me.txt추가문구.Location = New System.Drawing.Point(9, 32)
        Me.txt추가문구.Multiline = True
        Me.txt추가문구.Name = "txt추가문구"
        Me.txt추가문구.Size = New System.Drawing.Size(325, 89)
        Me.txt추가문구.TabIndex = 2
        Me.txt추가문구.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'cbo출력대상프린터
        '
        Me.cbo출력대상프린터.BackColor = System.Drawing.Color.White
        Me.cbo출력대상프린터.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo출력대상프린터.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cbo출력대상프린터.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cbo출력대상프린터.FormattingEnabled = True
        Me.cbo출력대상프린터.Location = New System.Drawing.Point(15, 376)
        Me.cbo출력대상프린터.Name = "cbo출력대상프린터"
        Me.cbo출력대상프린터.Size = New System.Drawing.Size(121, 20)
        Me.cbo출력대상프린터.TabIndex = 3
        Me.cbo출력대상프린터.TabStop = False
        '
        'btn출력
        '
        Appearance7.BackColor = System.Drawing.Color.CornflowerBlue
        Appearance7.BackColor2 = System.Drawing.Color.Blue
        Appearance7.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance7.ForeColor = System.Drawing.Color.Yellow
        Appearance7.TextHAlignAsString = "Center"
        Appearance7.TextTrimming = Infragistics.Win.TextTrimming.None
        Appearance7.TextVAlignAsString = "Middle"
        Me.btn출력.Appearance = Appearance7
        Me.btn출력.ButtonStyle = Infragistics.Win.UIElementButtonStyle.AutoEdit
        Me.btn출력.Font = New System.Drawing.Font("굴림", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.btn출력.Location = New System.Drawing.Point(141, 376)
        Me.btn출력.Name = "btn출력"
        Me.btn출력.ShowFocusRect = False
        Me.btn출력.ShowOutline = False
        Me.btn출력.Size = New System.Drawing.Size(47, 22)
        Me.btn출력.TabIndex = 4
        Me.btn출력.Text = "출력"
        Me.btn출력.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'UltraGroupBox3
        '
        Me.UltraGroupBox3.Controls.Add(Me.cbk한의원출력여부)
        Me.UltraGroupBox3.Controls.Add(Me.txt대표자)
        Me.UltraGroupBox3.Controls.Add(Me.txt전화번호)
        Me.UltraGroupBox3.Controls.Add(Me.txt소재지)
        Me.UltraGroupBox3.Controls.Add(Me.UltraLabel7)
        Me.UltraGroupBox3.Controls.Add(Me.UltraLabel6)
        Me.UltraGroupBox3.Controls.Add(Me.UltraLabel5)
        Me.UltraGroupBox3.Controls.Add(Me.txt한의원)
        Me.UltraGroupBox3.Controls.Add(Me.UltraLabel2)
        Me.UltraGroupBox3.Dock = System.Windows.Forms.DockStyle.Top
        Me.UltraGroupBox3.Location = New System.Drawing.Point(0, 234)
        Me.UltraGroupBox3.Name = "UltraGroupBox3"
        Me.UltraGroupBox3.Size = New System.Drawing.Size(341, 137)
        Me.UltraGroupBox3.TabIndex = 2
        Me.UltraGroupBox3.Text = "한의원정보"
        Me.UltraGroupBox3.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2003
        '
        'cbk한의원출력여부
        '
        Me.cbk한의원출력여부.AutoSize = True
        Me.cbk한의원출력여부.Location = New System.Drawing.Point(73, 1)
        Me.cbk한의원출력여부.Name = "cbk한의원출력여부"
        Me.cbk한의원출력여부.Size = New System.Drawing.Size(72, 16)
        Me.cbk한의원출력여부.TabIndex = 0
        Me.cbk한의원출력여부.TabStop = False
        Me.cbk한의원출력여부.Text = "출력여부"
        Me.cbk한의원출력여부.UseVisualStyleBackColor = True
        '
        'txt대표자
        '
        Me.txt대표자.AlwaysInEditMode = True
        Appearance8.ForeColorDisabled = System.Drawing.Color.Black
        Me.txt대표자.Appearance = Appearance8
        Me.txt대표자.Location = New System.Drawing.Point(66, 100)
        Me.txt대표자.Name = "txt대표자"
        Me.txt대표자.Size = New System.Drawing.Size(100, 21)
        Me.txt대표자.TabIndex = 8
        Me.txt대표자.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'txt전화번호
        '
        Me.txt전화번호.AlwaysInEditMode = True
        Appearance9.ForeColorDisabled = System.Drawing.Color.Black
        Me.txt전화번호.Appearance = Appearance9
        Me.txt전화번호.Location = New System.Drawing.Point(66, 75)
        Me.txt전화번호.Name = "txt전화번호"
        Me.txt전화번호.Size = New System.Drawing.Size(100, 21)
        Me.txt전화번호.TabIndex = 6
        Me.txt전화번호.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'txt소재지
        '
        Me.txt소재지.AlwaysInEditMode = True
        Appearance10.ForeColorDisabled = System.Drawing.Color.Black
        Me.txt소재지.Appearance = Appearance10
        Me.txt소재지.Location = New System.Drawing.Point(66, 50)
        Me.txt소재지.Name = "txt소재지"
        Me.txt소재지.Size = New System.Drawing.Size(263, 21)
        Me.txt소재지.TabIndex = 4
        Me.txt소재지.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'UltraLabel7
        '
        Me.UltraLabel7.Location = New System.Drawing.Point(7, 104)
        Me.UltraLabel7.Name = "UltraLabel7"
        Me.UltraLabel7.Size = New System.Drawing.Size(54, 14)
        Me.UltraLabel7.TabIndex = 7
        Me.UltraLabel7.Text = "대표자"
        '
        'UltraLabel6
        '
        Me.UltraLabel6.Location = New System.Drawing.Point(7, 79)
        Me.UltraLabel6.Name = "UltraLabel6"
        Me.UltraLabel6.Size = New System.Drawing.Size(54, 14)
        Me.UltraLabel6.TabIndex = 5
        Me.UltraLabel6.Text = "전화번호"
        '
        'UltraLabel5
        '
        Me.UltraLabel5.Location = New System.Drawing.Point(9, 54)
        Me.UltraLabel5.Name = "UltraLabel5"
        Me.UltraLabel5.Size = New System.Drawing.Size(43, 14)
        Me.UltraLabel5.TabIndex = 3
        Me.UltraLabel5.Text = "소재지"
        '
        'txt한의원
        '
        Me.txt한의원.AlwaysInEditMode = True
        Appearance11.ForeColorDisabled = System.Drawing.Color.Black
        Me.txt한의원.Appearance = Appearance11
        Me.txt한의원.Location = New System.Drawing.Point(66, 25)
        Me.txt한의원.Name = "txt한의원"
        Me.txt한의원.Size = New System.Drawing.Size(100, 21)
        Me.txt한의원.TabIndex = 2
        Me.txt한의원.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'UltraLabel2
        '
        Me.UltraLabel2.Location = New System.Drawing.Point(9, 32)
        Me.UltraLabel2.Name = "UltraLabel2"
        Me.UltraLabel2.Size = New System.Drawing.Size(43, 14)
        Me.UltraLabel2.TabIndex = 1
        Me.UltraLabel2.Text = "한의원"
        '
        'btn닫기
        '
        Appearance5.TextVAlignAsString = "Top"
        Me.btn닫기.Appearance = Appearance5
        Me.btn닫기.ButtonStyle = Infragistics.Win.UIElementButtonStyle.ToolbarItem
        Me.btn닫기.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btn닫기.Font = New System.Drawing.Font("굴림", 9.0!)
        Me.btn닫기.Location = New System.Drawing.Point(267, 376)
        Me.btn닫기.Margin = New System.Windows.Forms.Padding(0)
        Me.btn닫기.Name = "btn닫기"
        Me.btn닫기.Size = New System.Drawing.Size(70, 22)
        Me.btn닫기.TabIndex = 5
        Me.btn닫기.Text = "닫기"
        Me.btn닫기.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'ReservationPrintForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.CancelButton = Me.btn닫기
        Me.ClientSize = New System.Drawing.Size(341, 428)
        Me.Controls.Add(Me.UltraGroupBox3)
        Me.Controls.Add(Me.btn닫기)
        Me.Controls.Add(Me.btn출력)
        Me.Controls.Add(Me.cbo출력대상프린터)
        Me.Controls.Add(Me.UltraGroupBox2)
        Me.Controls.Add(Me.UltraGroupBox1)
        Me.Controls.Add(Me.StatusBar)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ReservationPrintForm"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "예약 출력"
        Me.TopMost = True
        CType(Me.UltraGroupBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraGroupBox1.ResumeLayout(False)
        Me.UltraGroupBox1.PerformLayout()
        CType(Me.txt예약시각, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txt예약일, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txt이름, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UltraGroupBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraGroupBox2.ResumeLayout(False)
        Me.UltraGroupBox2.PerformLayout()
        CType(Me.txt추가문구, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UltraGroupBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraGroupBox3.ResumeLayout(False)
        Me.UltraGroupBox3.PerformLayout()
        CType(Me.txt대표자, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txt전화번호, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txt소재지, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txt한의원, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents StatusBar As Infragistics.Win.UltraWinStatusBar.UltraStatusBar
    Friend WithEvents UltraGroupBox1 As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents txt이름 As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents UltraLabel1 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txt예약시각 As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents UltraLabel4 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txt예약일 As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents UltraLabel3 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraGroupBox2 As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents txt추가문구 As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents cbo출력대상프린터 As System.Windows.Forms.ComboBox
    Friend WithEvents btn출력 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents UltraGroupBox3 As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents txt대표자 As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents txt전화번호 As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents txt소재지 As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents UltraLabel7 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraLabel6 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraLabel5 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txt한의원 As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents UltraLabel2 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents cbk추가문구출력여부 As System.Windows.Forms.CheckBox
    Friend WithEvents cbk한의원출력여부 As System.Windows.Forms.CheckBox
    Friend WithEvents btn추가문구저장 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btn닫기 As Infragistics.Win.Misc.UltraButton
End Class
