<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class OKChannelMirrorForm
    Inherits System.Windows.Forms.Form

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

    Private components As System.ComponentModel.IContainer
    Friend WithEvents DesktopAlert As Infragistics.Win.Misc.UltraDesktopAlert

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Me.DesktopAlert = New Infragistics.Win.Misc.UltraDesktopAlert(Me.components)
        CType(Me.DesktopAlert, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DesktopAlert
        '
        Me.DesktopAlert.AllowMove = Infragistics.Win.DefaultableBoolean.[True]
        Appearance1.ImageBackgroundStyle = Infragistics.Win.ImageBackgroundStyle.Stretched
        Me.DesktopAlert.Appearance = Appearance1
        Me.DesktopAlert.AutoClose = Infragistics.Win.DefaultableBoolean.[False]
        Appearance2.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance2.ImageHAlign = Infragistics.Win.HAlign.Center
        Appearance2.ImageVAlign = Infragistics.Win.VAlign.Middle
        Appearance2.TextHAlignAsString = "Center"
        Appearance2.TextVAlignAsString = "Middle"
        Me.DesktopAlert.ButtonAppearance = Appearance2
        Me.DesktopAlert.ButtonStyle = Infragistics.Win.UIElementButtonStyle.WindowsXPCommandButton
        Appearance3.ImageBackgroundStyle = Infragistics.Win.ImageBackgroundStyle.Centered
        Me.DesktopAlert.CaptionAreaAppearance = Appearance3
        Me.DesktopAlert.CloseButtonVisible = Infragistics.Win.DefaultableBoolean.[False]
        Me.DesktopAlert.DropDownButtonVisible = Infragistics.Win.DefaultableBoolean.[False]
        Me.DesktopAlert.FixedSize = New System.Drawing.Size(240, 180)
        Appearance4.FontData.SizeInPoints = 8.0!
        Appearance4.ImageHAlign = Infragistics.Win.HAlign.Center
        Appearance4.ImageVAlign = Infragistics.Win.VAlign.Middle
        Appearance4.TextHAlignAsString = "Center"
        Appearance4.TextVAlignAsString = "Middle"
        Me.DesktopAlert.FooterTextAppearance = Appearance4
        Me.DesktopAlert.ImageSize = New System.Drawing.Size(0, 0)
        Me.DesktopAlert.MainImageAreaBorderColor = System.Drawing.Color.Black
        Me.DesktopAlert.MultipleWindowDisplayStyle = Infragistics.Win.Misc.MultipleWindowDisplayStyle.Compact
        Me.DesktopAlert.Opacity = 1.0!
        Me.DesktopAlert.Style = Infragistics.Win.Misc.DesktopAlertStyle.VisualStudio
        Me.DesktopAlert.TreatCaptionAsLink = Infragistics.Win.DefaultableBoolean.[False]
        Me.DesktopAlert.TreatFooterTextAsLink = Infragistics.Win.DefaultableBoolean.[False]
        Me.DesktopAlert.TreatTextAsLink = Infragistics.Win.DefaultableBoolean.[False]
        Me.DesktopAlert.UseFlatMode = Infragistics.Win.DefaultableBoolean.[False]
        Me.DesktopAlert.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'OKChannelMirrorForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(10, 10)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "OKChannelMirrorForm"
        Me.Opacity = 0.0R
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "OKChannelMirrorForm"
        CType(Me.DesktopAlert, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
