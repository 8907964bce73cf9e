''' <summary>
''' MainForm_Load가 초기화하는 동안 보여주는 시작 화면.
''' </summary>
Public Class SplashScreen
    Inherits Form

    Public Sub New()
        Me.FormBorderStyle = FormBorderStyle.None
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.ShowInTaskbar = False
        Me.Size = New Size(360, 120)
        Me.BackColor = Color.White
        Dim title As New Label With {.Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleCenter,
            .Font = New Font(Me.Font.FontFamily, 12, FontStyle.Bold),
            .Text = "OK차트 DB관리툴" & vbCrLf & "ver. " & Application.ProductVersion}
        Me.Controls.Add(title)
    End Sub

    ''' <summary>
    ''' 호출한 쪽이 초기화를 마칠 때까지 메시지를 처리하지 않으므로, 보여주자마자 그린다.
    ''' </summary>
    Public Shadows Sub Show()
        MyBase.Show()
        Me.Refresh()
    End Sub
End Class
