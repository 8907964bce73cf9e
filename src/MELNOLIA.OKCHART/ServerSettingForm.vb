''' <summary>
''' 서버에 연결할 수 없을 때 서버 이름과 로그인 방식을 다시 묻는 창.
''' </summary>
Public Class ServerSettingForm
    Inherits Form

    Private ReadOnly _messageLabel As New Label With {.Location = New Point(12, 12), .Size = New Size(400, 60)}
    Private ReadOnly _serverNameTB As New TextBox With {.Location = New Point(12, 80), .Size = New Size(400, 21)}
    Private ReadOnly _loginSecureCB As New CheckBox With {.Location = New Point(12, 110), .AutoSize = True, .Text = "Windows 인증 사용"}
    Private ReadOnly _useSaLoginCB As New CheckBox With {.Location = New Point(200, 110), .AutoSize = True, .Text = "sa 로그인 사용"}

    Public Sub New()
        Me.Text = "서버 설정"
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.ClientSize = New Size(424, 180)
        ' Each button's DialogResult closes the dialog with that result, so ShowDialog below
        ' returns OK or Cancel without any click handlers.
        Dim okButton As New Button With {.Text = "확 인", .Location = New Point(256, 145), .DialogResult = DialogResult.OK}
        Dim cancelButton As New Button With {.Text = "취 소", .Location = New Point(337, 145), .DialogResult = DialogResult.Cancel}
        ' Enter triggers OK and Esc triggers Cancel.
        Me.AcceptButton = okButton
        Me.CancelButton = cancelButton
        Me.Controls.AddRange(New Control() {_messageLabel, _serverNameTB, _loginSecureCB, _useSaLoginCB, okButton, cancelButton})
    End Sub

    ''' <summary>
    ''' 확인을 누르면 True를 돌려주고, 입력한 값을 ByRef 인수에 넣는다.
    ''' </summary>
    Public Function ShowServerSetting(ByVal message As String, ByRef serverName As String, ByRef loginSecure As Boolean, ByRef useSaLogin As Boolean) As Boolean
        ' The controls are preloaded with the caller's current values, so the dialog opens showing
        ' them as defaults.
        _messageLabel.Text = message
        _serverNameTB.Text = serverName
        _loginSecureCB.Checked = loginSecure
        _useSaLoginCB.Checked = useSaLogin
        ' Cancel, Esc or closing the window returns False before any ByRef argument is written, so
        ' the caller keeps its previous values.
        If Me.ShowDialog() <> DialogResult.OK Then Return False
        ' The text is returned exactly as typed, without trimming, so an empty box yields an empty
        ' server name.
        serverName = _serverNameTB.Text
        loginSecure = _loginSecureCB.Checked
        useSaLogin = _useSaLoginCB.Checked
        Return True
    End Function
End Class
