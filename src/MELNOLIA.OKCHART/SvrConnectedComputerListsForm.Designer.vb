<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SvrConnectedComputerListsForm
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
        Dim Appearance14 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Me.uxRefreshUB = New Infragistics.Win.Misc.UltraButton()
        Me.uxOKButt = New System.Windows.Forms.Button()
        Me.UltraLabel1 = New Infragistics.Win.Misc.UltraLabel()
        Me.uxComListLB = New System.Windows.Forms.ListBox()
        Me.UltraLabel2 = New Infragistics.Win.Misc.UltraLabel()
        Me.uxAllowingConnComputerCountUTE = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraFormattedTextEditor1 = New Infragistics.Win.FormattedLinkLabel.UltraFormattedTextEditor()
        CType(Me.uxAllowingConnComputerCountUTE, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'uxRefreshUB
        '
        Me.uxRefreshUB.Location = New System.Drawing.Point(26, 28)
        Me.uxRefreshUB.Name = "uxRefreshUB"
        Me.uxRefreshUB.Size = New System.Drawing.Size(83, 24)
        Me.uxRefreshUB.TabIndex = 1
        Me.uxRefreshUB.Text = "Refresh"
        '
        'uxOKButt
        '
        Me.uxOKButt.Location = New System.Drawing.Point(368, 311)
        Me.uxOKButt.Name = "uxOKButt"
        Me.uxOKButt.Size = New System.Drawing.Size(87, 25)
        Me.uxOKButt.TabIndex = 6
        Me.uxOKButt.Text = "확 인"
        Me.uxOKButt.UseVisualStyleBackColor = True
        '
        'UltraLabel1
        '
        Me.UltraLabel1.Location = New System.Drawing.Point(26, 305)
        Me.UltraLabel1.Name = "UltraLabel1"
        Me.UltraLabel1.Size = New System.Drawing.Size(182, 31)
        Me.UltraLabel1.TabIndex = 8
        Me.UltraLabel1.Text = "연결된 컴퓨터 이름"
        Me.UltraLabel1.Visible = False
        '
        'uxComListLB
        '
        Me.uxComListLB.FormattingEnabled = True
        Me.uxComListLB.ItemHeight = 12
        Me.uxComListLB.Location = New System.Drawing.Point(26, 55)
        Me.uxComListLB.Name = "uxComListLB"
        Me.uxComListLB.ScrollAlwaysVisible = True
        Me.uxComListLB.Size = New System.Drawing.Size(429, 232)
        Me.uxComListLB.TabIndex = 9
        '
        'UltraLabel2
        '
        Me.UltraLabel2.AutoSize = True
        Me.UltraLabel2.Location = New System.Drawing.Point(299, 32)
        Me.UltraLabel2.Name = "UltraLabel2"
        Me.UltraLabel2.Size = New System.Drawing.Size(107, 16)
        Me.UltraLabel2.TabIndex = 10
        Me.UltraLabel2.Text = "동시접속 사용 수 :"
        '
        'uxAllowingConnComputerCountUTE
        '
        Appearance14.TextHAlignAsString = "Right"
        Me.uxAllowingConnComputerCountUTE.Appearance = Appearance14
        Me.uxAllowingConnComputerCountUTE.Location = New System.Drawing.Point(409, 28)
        Me.uxAllowingConnComputerCountUTE.Name = "uxAllowingConnComputerCountUTE"
        Me.uxAllowingConnComputerCountUTE.Size = New System.Drawing.Size(46, 21)
        Me.uxAllowingConnComputerCountUTE.TabIndex = 11
        Me.uxAllowingConnComputerCountUTE.Text = "0"
        '
        'UltraFormattedTextEditor1
        '
        Me.UltraFormattedTextEditor1.Location = New System.Drawing.Point(164, 293)
        Me.UltraFormattedTextEditor1.Name = "UltraFormattedTextEditor1"
        Me.UltraFormattedTextEditor1.Size = New System.Drawing.Size(164, 55)
        Me.UltraFormattedTextEditor1.TabIndex = 12
        Me.UltraFormattedTextEditor1.Value = ""
        Me.UltraFormattedTextEditor1.Visible = False
        '
        'SvrConnectedComputerListsForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(476, 350)
        Me.Controls.Add(Me.UltraFormattedTextEditor1)
        Me.Controls.Add(Me.uxAllowingConnComputerCountUTE)
        Me.Controls.Add(Me.UltraLabel2)
        Me.Controls.Add(Me.uxComListLB)
        Me.Controls.Add(Me.UltraLabel1)
        Me.Controls.Add(Me.uxOKButt)
        Me.Controls.Add(Me.uxRefreshUB)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SvrConnectedComputerListsForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "연결된 컴퓨터 목록"
        CType(Me.uxAllowingConnComputerCountUTE, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents uxRefreshUB As Infragistics.Win.Misc.UltraButton
    Friend WithEvents uxOKButt As System.Windows.Forms.Button
    Friend WithEvents UltraLabel1 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents uxComListLB As System.Windows.Forms.ListBox
    Friend WithEvents UltraLabel2 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents uxAllowingConnComputerCountUTE As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents UltraFormattedTextEditor1 As Infragistics.Win.FormattedLinkLabel.UltraFormattedTextEditor
End Class
