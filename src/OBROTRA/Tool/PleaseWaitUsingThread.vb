Imports System.Threading

Namespace Tool
    ''' <summary>
    ''' 긴 작업 동안 "잠시 기다려 주십시오" 창을 자기 스레드에서 띄운다. 호출한 스레드는 작업을 계속하고,
    ''' 끝나면 TerminateUsingThread로 창을 닫는다.
    ''' </summary>
    Public Class PleaseWaitUsingThread
        ''' <summary>
        ''' m_Thread stays Nothing on the Mono path, and TerminateUsingThread uses that to choose
        ''' how to close.
        ''' </summary>
        Private m_Thread As Thread
        Private m_Form As Form
        ''' <summary>
        ''' Set when the form is shown or its thread ends; it is never reset, so after the first
        ''' show later waits on it return at once.
        ''' </summary>
        Private ReadOnly m_Shown As New ManualResetEvent(False)

        ''' <param name="message">안내문 (&lt;br/&gt;은 줄바꿈)</param>
        ''' <param name="fontSize">글자 크기 (pt)</param>
        ''' <param name="topMost">다른 창 위에 둘지</param>
        ''' <param name="timeout">이 시간(ms)이 지나면 창이 스스로 닫힌다</param>
        Public Sub ShowWaitDialogUsingThread(ByVal message As String, ByVal fontSize As Single, ByVal topMost As Boolean, ByVal timeout As Integer)
            ' Mono의 Windows Forms(libgdiplus, X11 드라이버)는 두 UI 스레드를 함께 쓰면 죽을 수 있어, 거기서는 호출한 스레드에서 창을 띄워 한 번 그린다.
            If Type.GetType("Mono.Runtime") IsNot Nothing Then
                ' On Mono the form belongs to the caller's thread, and Refresh paints it once
                ' because that thread goes on with its work instead of pumping messages.
                m_Form = CreateWaitForm(message, fontSize, topMost, timeout)
                m_Form.Show()
                m_Form.Refresh()
                Return
            End If
            ' Windows Forms needs an STA thread, and as a background thread it does not keep the
            ' process alive.
            m_Thread = New Thread(Sub() RunWaitForm(message, fontSize, topMost, timeout)) With {.IsBackground = True, .Name = "PleaseWait"}
            m_Thread.SetApartmentState(ApartmentState.STA)
            m_Thread.Start()
            ' Waits up to 5 seconds for the form to appear before the caller's work starts, then
            ' returns either way.
            m_Shown.WaitOne(5000)
        End Sub

        Private Sub RunWaitForm(ByVal message As String, ByVal fontSize As Single, ByVal topMost As Boolean, ByVal timeout As Integer)
            m_Form = CreateWaitForm(message, fontSize, topMost, timeout)
            AddHandler m_Form.Shown, Sub() m_Shown.Set()
            Try
                ' Application.Run gives the form its own message loop on this thread and returns
                ' once the form closes, by timer or by TerminateUsingThread.
                Application.Run(m_Form)
            Finally
                ' Setting the event in Finally also releases the waiters when the form fails
                ' before Shown.
                m_Shown.Set()
            End Try
        End Sub

        Private Shared Function CreateWaitForm(ByVal message As String, ByVal fontSize As Single, ByVal topMost As Boolean, ByVal timeout As Integer) As Form
            Dim waitForm As New Form With {.FormBorderStyle = FormBorderStyle.FixedSingle, .ControlBox = False, .Text = "OKChart",
                                           .ShowInTaskbar = False, .StartPosition = FormStartPosition.CenterScreen, .TopMost = topMost,
                                           .AutoSize = True, .AutoSizeMode = AutoSizeMode.GrowAndShrink, .Padding = New Padding(24, 20, 24, 20),
                                           .Font = New Font("굴림", fontSize), .Cursor = Cursors.WaitCursor}
            waitForm.Controls.Add(New Label With {.Text = OKChart.Tool.OKChartCustomMsgBox.PromptLines(message), .AutoSize = True,
                                                  .MinimumSize = New Size(280, 0), .TextAlign = ContentAlignment.MiddleCenter})
            ' The interval must be positive, so a timeout of zero or less closes the form at the
            ' first tick.
            Dim closeTimer As New System.Windows.Forms.Timer With {.Interval = Math.Max(1, timeout)}
            AddHandler closeTimer.Tick, Sub() waitForm.Close()
            ' Starting the timer on Shown makes the timeout count from when the form appears.
            AddHandler waitForm.Shown, Sub() closeTimer.Start()
            AddHandler waitForm.FormClosed, Sub() closeTimer.Dispose()
            Return waitForm
        End Function

        Public Sub TerminateUsingThread()
            If m_Thread Is Nothing Then
                If m_Form IsNot Nothing Then m_Form.Dispose()
                m_Form = Nothing
                Return
            End If
            ' Waiting for Shown makes sure m_Form is assigned and has a handle before it is closed
            ' from this thread.
            m_Shown.WaitOne(5000)
            Try
                ' Close is posted to the form's own thread, which ends Application.Run there; the
                ' catch covers a handle destroyed between the check and the call.
                If m_Form IsNot Nothing AndAlso m_Form.IsHandleCreated Then m_Form.BeginInvoke(New MethodInvoker(AddressOf m_Form.Close))
            Catch ex As InvalidOperationException
                ' 창이 그사이 스스로 닫혔다
            End Try
            ' The join waits at most 5 seconds for the form's thread to end before the reference
            ' is dropped.
            m_Thread.Join(5000)
            m_Thread = Nothing
        End Sub
    End Class
End Namespace
