Imports System.Text.RegularExpressions

Namespace OKChart.Tool
    ''' <summary>
    ''' OK차트 메시지 박스. MsgBox처럼 MsgBoxStyle의 버튼, 아이콘, 기본 버튼을 따르고, 안내문의
    ''' &lt;br/&gt;을 줄바꿈으로 보여준다 (태그가 없는 안내문은 자기 줄바꿈 그대로).
    ''' </summary>
    Public Module OKChartCustomMsgBox
        ''' <summary>
        ''' 알림 수준. 같은 값에 여러 이름이 있다. 버튼 스타일에 아이콘이 없을 때 수준의 아이콘을 쓴다.
        ''' </summary>
        Public Enum NoticeLevel As Integer
            ''' <summary>
            ''' A level only matters when Buttons has no icon bits; the Normal names (0) show no
            ''' icon, and names sharing a value are interchangeable.
            ''' </summary>
            Normal = 0
            Level0 = 0
            NOTIVELEVEL_0 = 0
            Information = 1
            Info = 1
            Minor = 1
            NOTIVELEVEL_1 = 1
            Warning = 2
            Warninig = 2
            Servere = 3
            EXCEPTION = 3
            Assert = 3
        End Enum

        Public Function OKChartMsgBox(ByVal Prompt As String, Optional ByVal Buttons As MsgBoxStyle = MsgBoxStyle.OkOnly, Optional ByVal Title As String = "OKChart", Optional ByVal Level As NoticeLevel = NoticeLevel.Normal) As MsgBoxResult
            Dim captions As String() = {"확인"}
            Dim results As DialogResult() = {DialogResult.OK}
            ' The low three bits pick the button set (OkOnly 0 through RetryCancel 5); any value
            ' without a case keeps the single OK button.
            Select Case Buttons And 7
                Case MsgBoxStyle.OkCancel : captions = {"확인", "취소"} : results = {DialogResult.OK, DialogResult.Cancel}
                Case MsgBoxStyle.AbortRetryIgnore : captions = {"중단", "다시 시도", "무시"} : results = {DialogResult.Abort, DialogResult.Retry, DialogResult.Ignore}
                Case MsgBoxStyle.YesNoCancel : captions = {"예", "아니요", "취소"} : results = {DialogResult.Yes, DialogResult.No, DialogResult.Cancel}
                Case MsgBoxStyle.YesNo : captions = {"예", "아니요"} : results = {DialogResult.Yes, DialogResult.No}
                Case MsgBoxStyle.RetryCancel : captions = {"다시 시도", "취소"} : results = {DialogResult.Retry, DialogResult.Cancel}
            End Select

            Dim icon As Icon = Nothing
            ' The icon bits are Critical 16, Question 32, Exclamation 48 and Information 64; Level
            ' is consulted only when none of them is set.
            Select Case Buttons And &H70
                Case MsgBoxStyle.Critical : icon = SystemIcons.Error
                Case MsgBoxStyle.Question : icon = SystemIcons.Question
                Case MsgBoxStyle.Exclamation : icon = SystemIcons.Warning
                Case MsgBoxStyle.Information : icon = SystemIcons.Information
                Case Else
                    Select Case Level
                        Case NoticeLevel.Information : icon = SystemIcons.Information
                        Case NoticeLevel.Warning : icon = SystemIcons.Warning
                        Case NoticeLevel.Servere : icon = SystemIcons.Error
                    End Select
            End Select

            ' An empty title falls back to "OKChart", and either MsgBoxSetForeground or
            ' SystemModal makes the form TopMost.
            Using frm As New Form With {.Text = If(String.IsNullOrEmpty(Title), "OKChart", Title),
                                        .FormBorderStyle = FormBorderStyle.FixedDialog, .MinimizeBox = False, .MaximizeBox = False,
                                        .ShowInTaskbar = False, .StartPosition = FormStartPosition.CenterScreen,
                                        .AutoSize = True, .AutoSizeMode = AutoSizeMode.GrowAndShrink, .Padding = New Padding(12),
                                        .Font = New Font("굴림", 9.0F),
                                        .TopMost = (Buttons And (MsgBoxStyle.MsgBoxSetForeground Or MsgBoxStyle.SystemModal)) <> 0}
                ' Two by two grid: icon at top left, prompt at top right, and the button row
                ' spanning both columns below.
                Dim layout As New TableLayoutPanel With {.AutoSize = True, .ColumnCount = 2, .RowCount = 2}
                If icon IsNot Nothing Then layout.Controls.Add(New PictureBox With {.Image = icon.ToBitmap(), .Size = New Size(32, 32), .Margin = New Padding(0, 0, 12, 0)}, 0, 0)
                ' A maximum width of 640 with height 0 makes long prompts wrap and the label grow
                ' downward.
                layout.Controls.Add(New Label With {.Text = PromptLines(Prompt), .AutoSize = True, .MaximumSize = New Size(640, 0), .Margin = New Padding(0, 8, 0, 16)}, 1, 0)
                Dim buttonPanel As New FlowLayoutPanel With {.AutoSize = True, .FlowDirection = FlowDirection.RightToLeft, .Dock = DockStyle.Fill}
                layout.Controls.Add(buttonPanel, 0, 1)
                layout.SetColumnSpan(buttonPanel, 2)
                frm.Controls.Add(layout)

                Dim btns As New List(Of Button)
                For i As Integer = 0 To captions.Length - 1
                    btns.Add(New Button With {.Text = captions(i), .DialogResult = results(i), .Size = New Size(88, 28)})
                Next
                ' The panel flows right to left, so adding the buttons last first puts them in
                ' caption order from left to right.
                For i As Integer = btns.Count - 1 To 0 Step -1
                    buttonPanel.Controls.Add(btns(i))
                Next

                ' DefaultButton2 (&H100) and DefaultButton3 (&H200) give indexes 1 and 2, clamped
                ' to the last button: YesNo with DefaultButton3 gives (512 \ 256) = 2, clamped to
                ' 1, which is "아니요".
                Dim defaultIndex As Integer = Math.Min((Buttons And &H300) \ &H100, btns.Count - 1)
                frm.AcceptButton = btns(defaultIndex)
                ' Esc와 닫기(X)는 취소/아니요, 그런 버튼이 없으면 하나뿐인 버튼의 결과
                Dim cancelButton As Button = btns.Find(Function(b) b.DialogResult = DialogResult.Cancel)
                ' A YesNo box has no Cancel button, so its No button answers Esc and the close
                ' box.
                If cancelButton Is Nothing Then cancelButton = btns.Find(Function(b) b.DialogResult = DialogResult.No)
                If cancelButton Is Nothing AndAlso btns.Count = 1 Then cancelButton = btns(0)
                frm.CancelButton = cancelButton
                ' Focus is set once the form is visible, so the default button starts focused
                ' instead of the first button in tab order.
                AddHandler frm.Shown, Sub() btns(defaultIndex).Focus()

                ' Closing a modal form with the close box returns Cancel, which is mapped to the
                ' cancel button's own result, so a YesNo box closed that way returns No.
                Dim result As DialogResult = frm.ShowDialog()
                If result = DialogResult.Cancel AndAlso cancelButton IsNot Nothing Then result = cancelButton.DialogResult
                ' The cast holds because DialogResult and MsgBoxResult share numbers from OK 1 to
                ' No 7.
                Return CType(result, MsgBoxResult)
            End Using
        End Function

        ''' <summary>
        ''' 태그가 있는 안내문은 HTML처럼 읽는다: 소스의 줄바꿈과 공백은 한 칸, &lt;br/&gt;은 줄바꿈,
        ''' 다른 태그는 빼고 글자만 남긴다.
        ''' </summary>
        Friend Function PromptLines(ByVal Prompt As String) As String
            ' A Nothing prompt shows an empty label.
            If Prompt Is Nothing Then Return ""
            ' Only prompts with a br, span, b, font or p tag are reworked; any other prompt is
            ' shown with its own line breaks.
            If Not Regex.IsMatch(Prompt, "<\s*/?\s*(br|span|b|font|p)\b", RegexOptions.IgnoreCase) Then Return Prompt
            ' Breaks become ChrW(1), which \s does not match, so collapsing whitespace keeps them:
            ' "가<br/>  나" & vbCrLf & "다" ends as "가" and "나 다" on two lines.
            Dim text As String = Regex.Replace(Prompt, "<\s*br\s*/?\s*>", ChrW(1), RegexOptions.IgnoreCase)
            text = Regex.Replace(Regex.Replace(text, "<[^>]*>", ""), "\s+", " ")
            ' Decoding after the tags are gone keeps a decoded "&lt;" from being removed as a tag;
            ' "&edsp;" becomes a space first.
            text = System.Net.WebUtility.HtmlDecode(text.Replace("&edsp;", " "))
            Dim lines As String() = text.Split(ChrW(1))
            For i As Integer = 0 To lines.Length - 1
                ' Trimming drops the spaces left next to each break by the whitespace collapsing.
                lines(i) = lines(i).Trim()
            Next
            Return String.Join(vbCrLf, lines)
        End Function
    End Module
End Namespace
