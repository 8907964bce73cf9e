<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class InfraGridColumsButtonUserControl
    Inherits System.Windows.Forms.UserControl

    'UserControl은 Dispose를 재정의하여 구성 요소 목록을 정리합니다.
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
        Me.components = New System.ComponentModel.Container()
        Me.btn컬럼설정 = New Infragistics.Win.Misc.UltraButton()
        Me.ultpopupContainer = New Infragistics.Win.Misc.UltraPopupControlContainer(Me.components)
        Me.InfraColumnsSettingUserControl = New BELNOZO.UserControlLibrary.InfraColumnsSettingUserControl()
        Me.SuspendLayout()
        '
        'btn컬럼설정
        '
        Me.btn컬럼설정.ButtonStyle = Infragistics.Win.UIElementButtonStyle.VisualStudio2005Button
        Me.btn컬럼설정.Dock = System.Windows.Forms.DockStyle.Top
        Me.btn컬럼설정.Location = New System.Drawing.Point(0, 0)
        Me.btn컬럼설정.Name = "btn컬럼설정"
        Me.btn컬럼설정.Size = New System.Drawing.Size(64, 24)
        Me.btn컬럼설정.TabIndex = 0
        Me.btn컬럼설정.Text = "컬럼설정"
        Me.btn컬럼설정.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'ultpopupContainer
        '
        Me.ultpopupContainer.PopupControl = Me.InfraColumnsSettingUserControl
        '
        'InfraColumnsSettingUserControl
        '
        Me.InfraColumnsSettingUserControl.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.InfraColumnsSettingUserControl.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.InfraColumnsSettingUserControl.Location = New System.Drawing.Point(4, 29)
        Me.InfraColumnsSettingUserControl.Name = "InfraColumnsSettingUserControl"
        Me.InfraColumnsSettingUserControl.Size = New System.Drawing.Size(243, 229)
        Me.InfraColumnsSettingUserControl.TabIndex = 1
        Me.InfraColumnsSettingUserControl.TargetGrid = Nothing
        Me.InfraColumnsSettingUserControl.Visible = False
        '
        'InfraGridColumsButtonUserControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.Controls.Add(Me.InfraColumnsSettingUserControl)
        Me.Controls.Add(Me.btn컬럼설정)
        Me.Name = "InfraGridColumsButtonUserControl"
        Me.Size = New System.Drawing.Size(64, 25)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btn컬럼설정 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents ultpopupContainer As Infragistics.Win.Misc.UltraPopupControlContainer
    Friend WithEvents InfraColumnsSettingUserControl As InfraColumnsSettingUserControl

End Class
