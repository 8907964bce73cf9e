<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GrpMsgUserControl
    Inherits System.Windows.Forms.UserControl

    'UserControl은 구성 요소 목록을 정리하는 데 사용하는 Dispose를 재정의합니다.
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
        Me.components = New System.ComponentModel.Container
        Me._UserControlGrpMsg_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.ToolbarsManager = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._UserControlGrpMsg_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._UserControlGrpMsg_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me._UserControlGrpMsg_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
        Me.ddbtnMsg = New Infragistics.Win.Misc.UltraDropDownButton
        CType(Me.ToolbarsManager, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        '_UserControlGrpMsg_Toolbars_Dock_Area_Right
        '
        Me._UserControlGrpMsg_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._UserControlGrpMsg_Toolbars_Dock_Area_Right.BackColor = System.Drawing.SystemColors.Control
        Me._UserControlGrpMsg_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._UserControlGrpMsg_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._UserControlGrpMsg_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(71, 0)
        Me._UserControlGrpMsg_Toolbars_Dock_Area_Right.Name = "_UserControlGrpMsg_Toolbars_Dock_Area_Right"
        Me._UserControlGrpMsg_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 24)
        Me._UserControlGrpMsg_Toolbars_Dock_Area_Right.ToolbarsManager = Me.ToolbarsManager
        '
        'ToolbarsManager
        '
        Me.ToolbarsManager.DesignerFlags = 0
        Me.ToolbarsManager.DockWithinContainer = Me
        Me.ToolbarsManager.ShowFullMenusDelay = 500
        '
        '_UserControlGrpMsg_Toolbars_Dock_Area_Left
        '
        Me._UserControlGrpMsg_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._UserControlGrpMsg_Toolbars_Dock_Area_Left.BackColor = System.Drawing.SystemColors.Control
        Me._UserControlGrpMsg_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._UserControlGrpMsg_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._UserControlGrpMsg_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 0)
        Me._UserControlGrpMsg_Toolbars_Dock_Area_Left.Name = "_UserControlGrpMsg_Toolbars_Dock_Area_Left"
        Me._UserControlGrpMsg_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 24)
        Me._UserControlGrpMsg_Toolbars_Dock_Area_Left.ToolbarsManager = Me.ToolbarsManager
        '
        '_UserControlGrpMsg_Toolbars_Dock_Area_Bottom
        '
        Me._UserControlGrpMsg_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._UserControlGrpMsg_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.SystemColors.Control
        Me._UserControlGrpMsg_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._UserControlGrpMsg_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._UserControlGrpMsg_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 24)
        Me._UserControlGrpMsg_Toolbars_Dock_Area_Bottom.Name = "_UserControlGrpMsg_Toolbars_Dock_Area_Bottom"
        Me._UserControlGrpMsg_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(71, 0)
        Me._UserControlGrpMsg_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.ToolbarsManager
        '
        '_UserControlGrpMsg_Toolbars_Dock_Area_Top
        '
        Me._UserControlGrpMsg_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._UserControlGrpMsg_Toolbars_Dock_Area_Top.BackColor = System.Drawing.SystemColors.Control
        Me._UserControlGrpMsg_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._UserControlGrpMsg_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._UserControlGrpMsg_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._UserControlGrpMsg_Toolbars_Dock_Area_Top.Name = "_UserControlGrpMsg_Toolbars_Dock_Area_Top"
        Me._UserControlGrpMsg_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(71, 0)
        Me._UserControlGrpMsg_Toolbars_Dock_Area_Top.ToolbarsManager = Me.ToolbarsManager
        '
        'ddbtnMsg
        '
        Me.ddbtnMsg.ButtonStyle = Infragistics.Win.UIElementButtonStyle.FlatBorderless
        Me.ddbtnMsg.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ddbtnMsg.Location = New System.Drawing.Point(0, 0)
        Me.ddbtnMsg.Name = "ddbtnMsg"
        Me.ddbtnMsg.ShowFocusRect = False
        Me.ddbtnMsg.ShowOutline = False
        Me.ddbtnMsg.Size = New System.Drawing.Size(71, 24)
        Me.ddbtnMsg.Style = Infragistics.Win.Misc.SplitButtonDisplayStyle.DropDownButtonOnLeft
        Me.ddbtnMsg.TabIndex = 4
        Me.ddbtnMsg.Text = "묶음문자"
        Me.ddbtnMsg.UseFlatMode = Infragistics.Win.DefaultableBoolean.[False]
        Me.ddbtnMsg.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        Me.ddbtnMsg.WrapText = False
        '
        'GrpMsgUserControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.ddbtnMsg)
        Me.Controls.Add(Me._UserControlGrpMsg_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._UserControlGrpMsg_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._UserControlGrpMsg_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me._UserControlGrpMsg_Toolbars_Dock_Area_Bottom)
        Me.Name = "GrpMsgUserControl"
        Me.Size = New System.Drawing.Size(71, 24)
        CType(Me.ToolbarsManager, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ToolbarsManager As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents _UserControlGrpMsg_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _UserControlGrpMsg_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _UserControlGrpMsg_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _UserControlGrpMsg_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Public WithEvents ddbtnMsg As Infragistics.Win.Misc.UltraDropDownButton
End Class
