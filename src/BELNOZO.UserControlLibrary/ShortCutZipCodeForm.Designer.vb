<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ShortCutZipCodeForm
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
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ShortCutZipCodeForm))
    Me.Panel1 = New System.Windows.Forms.Panel
    Me.Label1 = New System.Windows.Forms.Label
    Me.UltraGroupBox1 = New Infragistics.Win.Misc.UltraGroupBox
    Me.btn추가 = New Infragistics.Win.Misc.UltraButton
    Me.txt주소 = New System.Windows.Forms.TextBox
    Me.txt우편번호 = New System.Windows.Forms.TextBox
    Me.Label4 = New System.Windows.Forms.Label
    Me.Label3 = New System.Windows.Forms.Label
    Me.txt단축주소이름 = New System.Windows.Forms.TextBox
    Me.Label2 = New System.Windows.Forms.Label
    Me.Panel2 = New System.Windows.Forms.Panel
    Me.tdgZipCode = New C1.Win.C1TrueDBGrid.C1TrueDBGrid
    Me.Panel4 = New System.Windows.Forms.Panel
    Me.btnOK = New Infragistics.Win.Misc.UltraButton
    Me.Panel3 = New System.Windows.Forms.Panel
    Me.btn삭제 = New Infragistics.Win.Misc.UltraButton
    Me.Label5 = New System.Windows.Forms.Label
    Me.Panel1.SuspendLayout()
    CType(Me.UltraGroupBox1, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.UltraGroupBox1.SuspendLayout()
    Me.Panel2.SuspendLayout()
    CType(Me.tdgZipCode, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.Panel4.SuspendLayout()
    Me.Panel3.SuspendLayout()
    Me.SuspendLayout()
    '
    'Panel1
    '
    Me.Panel1.Controls.Add(Me.Label1)
    Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
    Me.Panel1.Location = New System.Drawing.Point(0, 0)
    Me.Panel1.Name = "Panel1"
    Me.Panel1.Size = New System.Drawing.Size(453, 36)
    Me.Panel1.TabIndex = 0
    '
    'Label1
    '
    Me.Label1.AutoSize = True
    Me.Label1.Location = New System.Drawing.Point(12, 6)
    Me.Label1.Margin = New System.Windows.Forms.Padding(0, 3, 0, 3)
    Me.Label1.Name = "Label1"
    Me.Label1.Size = New System.Drawing.Size(398, 24)
    Me.Label1.TabIndex = 0
    Me.Label1.Text = "신환등록, 환자수정시 주소검색란에 단축주소이름을 입력하고 Enter 키를" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "누르면 정의된 우편번호, 주소" & _
        "가 입력됩니다."
    '
    'UltraGroupBox1
    '
    Me.UltraGroupBox1.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.Office2003Control
    Me.UltraGroupBox1.Controls.Add(Me.btn추가)
    Me.UltraGroupBox1.Controls.Add(Me.txt주소)
    Me.UltraGroupBox1.Controls.Add(Me.txt우편번호)
    Me.UltraGroupBox1.Controls.Add(Me.Label4)
    Me.UltraGroupBox1.Controls.Add(Me.Label3)
    Me.UltraGroupBox1.Controls.Add(Me.txt단축주소이름)
    Me.UltraGroupBox1.Controls.Add(Me.Label2)
    Me.UltraGroupBox1.Dock = System.Windows.Forms.DockStyle.Top
    Me.UltraGroupBox1.Location = New System.Drawing.Point(0, 36)
    Me.UltraGroupBox1.Name = "UltraGroupBox1"
    Me.UltraGroupBox1.Size = New System.Drawing.Size(453, 103)
    Me.UltraGroupBox1.TabIndex = 1
    Me.UltraGroupBox1.Text = "단축주소 추가"
    '
    'btn추가
    '
    Me.btn추가.ButtonStyle = Infragistics.Win.UIElementButtonStyle.OfficeXP2003ToolbarButton
    Me.btn추가.Location = New System.Drawing.Point(402, 73)
    Me.btn추가.Name = "btn추가"
    Me.btn추가.Size = New System.Drawing.Size(39, 24)
    Me.btn추가.TabIndex = 6
    Me.btn추가.Text = "추가"
    Me.btn추가.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
    '
    'txt주소
    '
    Me.txt주소.ImeMode = System.Windows.Forms.ImeMode.Hangul
    Me.txt주소.Location = New System.Drawing.Point(96, 74)
    Me.txt주소.MaxLength = 200
    Me.txt주소.Name = "txt주소"
    Me.txt주소.Size = New System.Drawing.Size(300, 21)
    Me.txt주소.TabIndex = 5
    '
    'txt우편번호
    '
    Me.txt우편번호.ImeMode = System.Windows.Forms.ImeMode.Hangul
    Me.txt우편번호.Location = New System.Drawing.Point(96, 48)
    Me.txt우편번호.MaxLength = 20
    Me.txt우편번호.Name = "txt우편번호"
    Me.txt우편번호.Size = New System.Drawing.Size(129, 21)
    Me.txt우편번호.TabIndex = 3
    '
    'Label4
    '
    Me.Label4.AutoSize = True
    Me.Label4.Location = New System.Drawing.Point(54, 78)
    Me.Label4.Name = "Label4"
    Me.Label4.Size = New System.Drawing.Size(29, 12)
    Me.Label4.TabIndex = 4
    Me.Label4.Text = "주소"
    '
    'Label3
    '
    Me.Label3.AutoSize = True
    Me.Label3.Location = New System.Drawing.Point(32, 52)
    Me.Label3.Name = "Label3"
    Me.Label3.Size = New System.Drawing.Size(53, 12)
    Me.Label3.TabIndex = 2
    Me.Label3.Text = "우편번호"
    '
    'txt단축주소이름
    '
    Me.txt단축주소이름.BackColor = System.Drawing.Color.LemonChiffon
    Me.txt단축주소이름.ImeMode = System.Windows.Forms.ImeMode.Hangul
    Me.txt단축주소이름.Location = New System.Drawing.Point(96, 21)
    Me.txt단축주소이름.MaxLength = 20
    Me.txt단축주소이름.Name = "txt단축주소이름"
    Me.txt단축주소이름.Size = New System.Drawing.Size(129, 21)
    Me.txt단축주소이름.TabIndex = 1
    '
    'Label2
    '
    Me.Label2.AutoSize = True
    Me.Label2.Location = New System.Drawing.Point(9, 25)
    Me.Label2.Name = "Label2"
    Me.Label2.Size = New System.Drawing.Size(77, 12)
    Me.Label2.TabIndex = 0
    Me.Label2.Text = "단축주소이름"
    '
    'Panel2
    '
    Me.Panel2.Controls.Add(Me.tdgZipCode)
    Me.Panel2.Controls.Add(Me.Panel4)
    Me.Panel2.Controls.Add(Me.Panel3)
    Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
    Me.Panel2.Location = New System.Drawing.Point(0, 139)
    Me.Panel2.Name = "Panel2"
    Me.Panel2.Size = New System.Drawing.Size(453, 207)
    Me.Panel2.TabIndex = 2
    '
    'tdgZipCode
    '
    Me.tdgZipCode.AllowColMove = False
    Me.tdgZipCode.AllowColSelect = False
    Me.tdgZipCode.AllowFilter = False
    Me.tdgZipCode.Dock = System.Windows.Forms.DockStyle.Fill
    Me.tdgZipCode.EditDropDown = False
    Me.tdgZipCode.ExposeCellMode = C1.Win.C1TrueDBGrid.ExposeCellModeEnum.FocusOrSelected
    Me.tdgZipCode.ExtendRightColumn = True
    Me.tdgZipCode.GroupByCaption = "Drag a column header here to group by that column"
    Me.tdgZipCode.Images.Add(CType(resources.GetObject("tdgZipCode.Images"), System.Drawing.Image))
    Me.tdgZipCode.Location = New System.Drawing.Point(0, 30)
    Me.tdgZipCode.MarqueeStyle = C1.Win.C1TrueDBGrid.MarqueeEnum.HighlightRow
    Me.tdgZipCode.MultiSelect = C1.Win.C1TrueDBGrid.MultiSelectEnum.Simple
    Me.tdgZipCode.Name = "tdgZipCode"
    Me.tdgZipCode.PreviewInfo.Location = New System.Drawing.Point(0, 0)
    Me.tdgZipCode.PreviewInfo.Size = New System.Drawing.Size(0, 0)
    Me.tdgZipCode.PreviewInfo.ZoomFactor = 75
    Me.tdgZipCode.PrintInfo.PageSettings = CType(resources.GetObject("tdgZipCode.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
    Me.tdgZipCode.Size = New System.Drawing.Size(453, 144)
    Me.tdgZipCode.SpringMode = True
    Me.tdgZipCode.TabIndex = 1
    Me.tdgZipCode.Text = "C1TrueDBGrid1"
    Me.tdgZipCode.VisualStyle = C1.Win.C1TrueDBGrid.VisualStyle.Office2003
    Me.tdgZipCode.PropBag = resources.GetString("tdgZipCode.PropBag")
    '
    'Panel4
    '
    Me.Panel4.Controls.Add(Me.btnOK)
    Me.Panel4.Dock = System.Windows.Forms.DockStyle.Bottom
    Me.Panel4.Location = New System.Drawing.Point(0, 174)
    Me.Panel4.Name = "Panel4"
    Me.Panel4.Size = New System.Drawing.Size(453, 33)
    Me.Panel4.TabIndex = 2
    '
    'btnOK
    '
    Me.btnOK.Anchor = System.Windows.Forms.AnchorStyles.Bottom
    Me.btnOK.ButtonStyle = Infragistics.Win.UIElementButtonStyle.OfficeXP2003ToolbarButton
    Me.btnOK.Location = New System.Drawing.Point(191, 5)
    Me.btnOK.Name = "btnOK"
    Me.btnOK.Size = New System.Drawing.Size(71, 24)
    Me.btnOK.TabIndex = 0
    Me.btnOK.Text = "닫기(F12)"
    Me.btnOK.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
    '
    'Panel3
    '
    Me.Panel3.Controls.Add(Me.btn삭제)
    Me.Panel3.Controls.Add(Me.Label5)
    Me.Panel3.Dock = System.Windows.Forms.DockStyle.Top
    Me.Panel3.Location = New System.Drawing.Point(0, 0)
    Me.Panel3.Name = "Panel3"
    Me.Panel3.Size = New System.Drawing.Size(453, 30)
    Me.Panel3.TabIndex = 0
    '
    'btn삭제
    '
    Me.btn삭제.ButtonStyle = Infragistics.Win.UIElementButtonStyle.OfficeXP2003ToolbarButton
    Me.btn삭제.Location = New System.Drawing.Point(402, 3)
    Me.btn삭제.Name = "btn삭제"
    Me.btn삭제.Size = New System.Drawing.Size(39, 24)
    Me.btn삭제.TabIndex = 1
    Me.btn삭제.Text = "삭제"
    Me.btn삭제.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
    '
    'Label5
    '
    Me.Label5.AutoSize = True
    Me.Label5.Location = New System.Drawing.Point(12, 7)
    Me.Label5.Margin = New System.Windows.Forms.Padding(0, 3, 0, 3)
    Me.Label5.Name = "Label5"
    Me.Label5.Size = New System.Drawing.Size(109, 12)
    Me.Label5.TabIndex = 0
    Me.Label5.Text = "기존 단축주소 목록"
    '
    'ShortCutZipCodeForm
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
    Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(238, Byte), Integer))
    Me.ClientSize = New System.Drawing.Size(453, 346)
    Me.Controls.Add(Me.Panel2)
    Me.Controls.Add(Me.UltraGroupBox1)
    Me.Controls.Add(Me.Panel1)
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
    Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.Name = "ShortCutZipCodeForm"
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
    Me.Text = "단축주소 관리"
    Me.Panel1.ResumeLayout(False)
    Me.Panel1.PerformLayout()
    CType(Me.UltraGroupBox1, System.ComponentModel.ISupportInitialize).EndInit()
    Me.UltraGroupBox1.ResumeLayout(False)
    Me.UltraGroupBox1.PerformLayout()
    Me.Panel2.ResumeLayout(False)
    CType(Me.tdgZipCode, System.ComponentModel.ISupportInitialize).EndInit()
    Me.Panel4.ResumeLayout(False)
    Me.Panel3.ResumeLayout(False)
    Me.Panel3.PerformLayout()
    Me.ResumeLayout(False)

End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents UltraGroupBox1 As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents txt단축주소이름 As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txt주소 As System.Windows.Forms.TextBox
    Friend WithEvents txt우편번호 As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents btn추가 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents tdgZipCode As C1.Win.C1TrueDBGrid.C1TrueDBGrid
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Public WithEvents btnOK As Infragistics.Win.Misc.UltraButton
    Public WithEvents btn삭제 As Infragistics.Win.Misc.UltraButton
End Class
