' Shows a warning tooltip under an assigned control while Caps Lock is on. Handlers are attached
' through WithEvents once pCapsLockControl is set. On Enter and KeyDown the key state is checked
' again, showing or hiding the tooltip, and on Leave it is always hidden.
Imports System.Windows

Public Class CapsLockControlComponent
    ''' <summary>
    ''' A single ToolTip is reused for every show and hide on the assigned control.
    ''' </summary>
    Dim tt As New System.Windows.Forms.ToolTip
    Private WithEvents CapsLockControl As System.Windows.Forms.Control

    ''' <summary>
    ''' Assigning a new control moves the WithEvents handlers to it; if nothing is assigned, no
    ''' checks run.
    ''' </summary>
    Public Property pCapsLockControl As System.Windows.Forms.Control
        Get
            Return CapsLockControl
        End Get
        Set(value As System.Windows.Forms.Control)
            CapsLockControl = value
        End Set
    End Property

    Public Property pToolTipTitle As String = "<Caps Lock>이 켜져 있습니다."
    Public Property pToolTipMsg As String = "<Caps Lock>이 켜져 있으면 비밀번호를 올바르게 입력하지 못할 수 있습니다." + vbNewLine + vbNewLine +
             "비밀번호를 입력하기 전에 <Caps Lock>을 꺼야 합니다."

    ''' <summary>
    ''' Checking on each key press lets toggling Caps Lock while typing update the tooltip.
    ''' </summary>
    Private Sub CapsLockTextbox_KeyDown(sender As Object, e As KeyEventArgs) Handles CapsLockControl.KeyDown
        Call CapsLockCheck()
    End Sub

    Private Sub CapsLockTextbox_Enter(sender As Object, e As EventArgs) Handles CapsLockControl.Enter
        Call CapsLockCheck()
    End Sub

    Private Sub CapsLockTextbox_Leave(sender As Object, e As EventArgs) Handles CapsLockControl.Leave
        tt.Hide(CapsLockControl)
    End Sub

    Private Sub CapsLockCheck()
        If System.Windows.Forms.Control.IsKeyLocked(Forms.Keys.CapsLock) Then
            '<Caps Lock>이 켜져 있으면 툴팁 표시
            tt.ToolTipTitle = Me.pToolTipTitle
            tt.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Warning
            tt.IsBalloon = False
            tt.AutoPopDelay = 5000
            tt.InitialDelay = 1000
            tt.ReshowDelay = 500
            ' The tooltip is placed 5 pixels right and just above the control's bottom edge, and
            ' it disappears after 2000 ms.
            tt.Show(Me.pToolTipMsg, CapsLockControl, 5, CapsLockControl.Height - 5, 2000)
        Else
            tt.Hide(CapsLockControl)
        End If


    End Sub
End Class
