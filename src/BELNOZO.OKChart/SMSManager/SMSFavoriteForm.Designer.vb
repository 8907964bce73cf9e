Namespace SMSManager
    <Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
    Partial Class SMSFavoriteForm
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
            Me.grd문구 = New System.Windows.Forms.DataGridView()
            Me.colTitle = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.colMessage = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.colFileName = New System.Windows.Forms.DataGridViewTextBoxColumn()
            Me.Panel1 = New System.Windows.Forms.Panel()
            Me.btnOK = New System.Windows.Forms.Button()
            Me.btnClose = New System.Windows.Forms.Button()
            CType(Me.grd문구, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.Panel1.SuspendLayout()
            Me.SuspendLayout()
            '
            'grd문구
            '
            Me.grd문구.AllowUserToAddRows = False
            Me.grd문구.AllowUserToDeleteRows = False
            Me.grd문구.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colTitle, Me.colMessage, Me.colFileName})
            Me.grd문구.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
            Me.grd문구.DefaultCellStyle.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
            Me.grd문구.Dock = System.Windows.Forms.DockStyle.Fill
            Me.grd문구.MultiSelect = False
            Me.grd문구.Name = "grd문구"
            Me.grd문구.ReadOnly = True
            Me.grd문구.RowHeadersVisible = False
            Me.grd문구.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
            Me.grd문구.TabIndex = 0
            '
            'colTitle
            '
            Me.colTitle.DataPropertyName = "Title"
            Me.colTitle.HeaderText = "제목"
            Me.colTitle.Name = "colTitle"
            Me.colTitle.Width = 100
            '
            'colMessage
            '
            Me.colMessage.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
            Me.colMessage.DataPropertyName = "Message"
            Me.colMessage.HeaderText = "문구"
            Me.colMessage.Name = "colMessage"
            '
            'colFileName
            '
            Me.colFileName.DataPropertyName = "FileName"
            Me.colFileName.HeaderText = "이미지"
            Me.colFileName.Name = "colFileName"
            Me.colFileName.Width = 90
            '
            'Panel1
            '
            Me.Panel1.Controls.Add(Me.btnOK)
            Me.Panel1.Controls.Add(Me.btnClose)
            Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
            Me.Panel1.Name = "Panel1"
            Me.Panel1.Size = New System.Drawing.Size(484, 40)
            Me.Panel1.TabIndex = 1
            '
            'btnOK
            '
            Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
            Me.btnOK.Location = New System.Drawing.Point(316, 8)
            Me.btnOK.Name = "btnOK"
            Me.btnOK.Size = New System.Drawing.Size(75, 25)
            Me.btnOK.TabIndex = 0
            Me.btnOK.Text = "선택"
            '
            'btnClose
            '
            Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
            Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
            Me.btnClose.Location = New System.Drawing.Point(397, 8)
            Me.btnClose.Name = "btnClose"
            Me.btnClose.Size = New System.Drawing.Size(75, 25)
            Me.btnClose.TabIndex = 1
            Me.btnClose.Text = "닫기"
            '
            'SMSFavoriteForm
            '
            Me.AcceptButton = Me.btnOK
            Me.CancelButton = Me.btnClose
            Me.ClientSize = New System.Drawing.Size(484, 361)
            Me.Controls.Add(Me.grd문구)
            Me.Controls.Add(Me.Panel1)
            Me.MaximizeBox = False
            Me.MinimizeBox = False
            Me.Name = "SMSFavoriteForm"
            Me.ShowInTaskbar = False
            Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
            Me.Text = "문구선택"
            CType(Me.grd문구, System.ComponentModel.ISupportInitialize).EndInit()
            Me.Panel1.ResumeLayout(False)
            Me.ResumeLayout(False)

        End Sub
        Friend WithEvents grd문구 As System.Windows.Forms.DataGridView
        Friend WithEvents colTitle As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents colMessage As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents colFileName As System.Windows.Forms.DataGridViewTextBoxColumn
        Friend WithEvents Panel1 As System.Windows.Forms.Panel
        Friend WithEvents btnOK As System.Windows.Forms.Button
        Friend WithEvents btnClose As System.Windows.Forms.Button
    End Class
End Namespace
