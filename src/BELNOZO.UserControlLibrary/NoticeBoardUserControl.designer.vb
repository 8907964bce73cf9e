<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class NoticeBoardUserControl
    Inherits System.Windows.Forms.UserControl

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
        Me.TableLayout = New System.Windows.Forms.TableLayoutPanel()
        Me.txt공지사항 = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btn새로고침 = New Infragistics.Win.Misc.UltraButton()
        Me.btn저장 = New Infragistics.Win.Misc.UltraButton()
        Me.TableLayout.SuspendLayout()
        CType(Me.txt공지사항, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayout
        '
        Me.TableLayout.ColumnCount = 2
        Me.TableLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 79.0!))
        Me.TableLayout.Controls.Add(Me.txt공지사항, 0, 0)
        Me.TableLayout.Controls.Add(Me.Panel1, 1, 0)
        Me.TableLayout.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayout.Location = New System.Drawing.Point(0, 0)
        Me.TableLayout.Name = "TableLayout"
        Me.TableLayout.RowCount = 1
        Me.TableLayout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayout.Size = New System.Drawing.Size(406, 60)
        Me.TableLayout.TabIndex = 0
        '
        'txt공지사항
        '
        Me.txt공지사항.AlwaysInEditMode = True
        Me.txt공지사항.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txt공지사항.ImeMode = System.Windows.Forms.ImeMode.Hangul
        Me.txt공지사항.Location = New System.Drawing.Point(3, 3)
        Me.txt공지사항.Multiline = True
        Me.txt공지사항.Name = "txt공지사항"
        Me.txt공지사항.Scrollbars = System.Windows.Forms.ScrollBars.Vertical
        Me.txt공지사항.Size = New System.Drawing.Size(321, 54)
        Me.txt공지사항.TabIndex = 3
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.btn새로고침)
        Me.Panel1.Controls.Add(Me.btn저장)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(330, 3)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(73, 54)
        Me.Panel1.TabIndex = 4
        '
        'btn새로고침
        '
        Appearance1.TextHAlignAsString = "Center"
        Appearance1.TextTrimming = Infragistics.Win.TextTrimming.EllipsisCharacter
        Appearance1.TextVAlignAsString = "Middle"
        Me.btn새로고침.Appearance = Appearance1
        Me.btn새로고침.ButtonStyle = Infragistics.Win.UIElementButtonStyle.WindowsVistaButton
        Me.btn새로고침.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btn새로고침.Font = New System.Drawing.Font("굴림", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.btn새로고침.Location = New System.Drawing.Point(0, 25)
        Me.btn새로고침.Margin = New System.Windows.Forms.Padding(2)
        Me.btn새로고침.Name = "btn새로고침"
        Me.btn새로고침.ShowFocusRect = False
        Me.btn새로고침.ShowOutline = False
        Me.btn새로고침.Size = New System.Drawing.Size(73, 29)
        Me.btn새로고침.TabIndex = 2
        Me.btn새로고침.Text = "새로고침"
        Me.btn새로고침.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        Me.btn새로고침.WrapText = False
        '
        'btn저장
        '
        Appearance2.TextHAlignAsString = "Center"
        Appearance2.TextTrimming = Infragistics.Win.TextTrimming.EllipsisCharacter
        Appearance2.TextVAlignAsString = "Middle"
        Me.btn저장.Appearance = Appearance2
        Me.btn저장.ButtonStyle = Infragistics.Win.UIElementButtonStyle.WindowsVistaButton
        Me.btn저장.Dock = System.Windows.Forms.DockStyle.Top
        Me.btn저장.Font = New System.Drawing.Font("굴림", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.btn저장.Location = New System.Drawing.Point(0, 0)
        Me.btn저장.Margin = New System.Windows.Forms.Padding(2)
        Me.btn저장.Name = "btn저장"
        Me.btn저장.ShowFocusRect = False
        Me.btn저장.ShowOutline = False
        Me.btn저장.Size = New System.Drawing.Size(73, 25)
        Me.btn저장.TabIndex = 1
        Me.btn저장.Text = "저장"
        Me.btn저장.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        Me.btn저장.WrapText = False
        '
        'NoticeBoardUserControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.Controls.Add(Me.TableLayout)
        Me.Name = "NoticeBoardUserControl"
        Me.Size = New System.Drawing.Size(406, 60)
        Me.TableLayout.ResumeLayout(False)
        Me.TableLayout.PerformLayout()
        CType(Me.txt공지사항, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayout As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btn저장 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents txt공지사항 As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents btn새로고침 As Infragistics.Win.Misc.UltraButton

End Class
