Namespace SMSManagerUtill
    <Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
    Partial Class ImageDetailForm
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
            Me.picImage = New System.Windows.Forms.PictureBox()
            Me.btnClose = New System.Windows.Forms.Button()
            CType(Me.picImage, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.SuspendLayout()
            '
            'picImage
            '
            Me.picImage.Dock = System.Windows.Forms.DockStyle.Fill
            Me.picImage.Name = "picImage"
            Me.picImage.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
            Me.picImage.TabIndex = 0
            Me.picImage.TabStop = False
            '
            'btnClose
            '
            Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
            Me.btnClose.Dock = System.Windows.Forms.DockStyle.Bottom
            Me.btnClose.Name = "btnClose"
            Me.btnClose.Size = New System.Drawing.Size(484, 30)
            Me.btnClose.TabIndex = 1
            Me.btnClose.Text = "닫기"
            '
            'ImageDetailForm
            '
            Me.CancelButton = Me.btnClose
            Me.ClientSize = New System.Drawing.Size(484, 511)
            Me.Controls.Add(Me.picImage)
            Me.Controls.Add(Me.btnClose)
            Me.MinimizeBox = False
            Me.Name = "ImageDetailForm"
            Me.ShowInTaskbar = False
            Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
            Me.Text = "이미지 보기"
            CType(Me.picImage, System.ComponentModel.ISupportInitialize).EndInit()
            Me.ResumeLayout(False)

        End Sub
        Friend WithEvents picImage As System.Windows.Forms.PictureBox
        Friend WithEvents btnClose As System.Windows.Forms.Button
    End Class
End Namespace
