Namespace Tool
    ''' <summary>
    ''' Enter로 다음 입력 칸으로 옮겨 가게 하는 키 처리기. 컨트롤의 KeyDown/PreviewKeyDown에 건다.
    ''' </summary>
    Public Module KeyBoardHandler
        ''' <summary>Enter를 Tab처럼: 포커스를 탭 순서의 다음 컨트롤로 옮기고 키는 삼킨다 (Shift+Enter는 앞으로).</summary>
        Public Sub CtrlKeyDownReturn2Tab(ByVal sender As Object, ByVal e As KeyEventArgs)
            If e.KeyCode <> Keys.Enter Then Return
            Dim ctl As Control = TryCast(sender, Control)
            If ctl Is Nothing Then Return
            Dim container As Control = If(CType(ctl.FindForm(), Control), ctl.Parent)
            If container IsNot Nothing Then container.SelectNextControl(ctl, Not e.Shift, True, True, True)
            e.Handled = True
            e.SuppressKeyPress = True
        End Sub

        ''' <summary>버튼에서도 Enter가 KeyDown까지 오도록 Enter를 입력 키로 표시한다.</summary>
        Public Sub PreviewKeyDownButtonEnterInput(ByVal sender As Object, ByVal e As PreviewKeyDownEventArgs)
            If e.KeyCode = Keys.Enter Then e.IsInputKey = True
        End Sub
    End Module
End Namespace
