Imports System.Runtime.CompilerServices

Namespace Tool
    ''' <summary>폼 위치 도구.</summary>
    Public Module WinCtrlPosition
        ''' <summary>폼을 작업 영역의 ratio 크기로 맞추고 화면 가운데에 둔다.</summary>
        <Extension()>
        Public Sub CenterScreen(ByVal form As Form, ByVal ratio As Single)
            ' WorkingArea is the screen holding the form, minus the taskbar.
            Dim area As Rectangle = Screen.FromControl(form).WorkingArea
            form.StartPosition = FormStartPosition.Manual
            ' For example, a 1920 × 1040 area with ratio 0.8 gives a form of 1536 × 832.
            form.Size = New Size(CInt(area.Width * ratio), CInt(area.Height * ratio))
            ' Continuing that example, left = (1920 − 1536) \ 2 = 192 and top = (1040 − 832) \ 2 =
            ' 104. The form's actual Width and Height are read back, so any size limits on the
            ' form are respected.
            form.Location = New Point(area.Left + (area.Width - form.Width) \ 2, area.Top + (area.Height - form.Height) \ 2)
        End Sub
    End Module
End Namespace
