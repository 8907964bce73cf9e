Namespace Global.MELNOLIA.OKCHART.SQLServerLists

    ''' <summary>
    ''' OKAdmin의 서버찾기: SelectServerListsForm을 띄우고 사용자가 고른 서버와 인스턴스를 돌려준다.
    ''' 이 창에는 로그인 입력이 없으므로 로그인 인수는 그대로 둔다.
    ''' </summary>
    Public Class SQLServerLists

        ''' <summary>
        ''' 서버로 지정하면 True, 취소하면 False.
        ''' </summary>
        Public Function GetServerInfo(ByRef serverName As String, ByRef instanceName As String, ByRef loginID As String, ByRef loginPwd As String, ByRef useIntegratedSecurity As Boolean) As Boolean
            Using f As New Global.MELNOLIA.ELNOREN.SQLServerLists.SelectServerListsForm
                If f.ShowDialog() <> DialogResult.OK Then Return False
                serverName = f.ServerListsDT.ServerName
                instanceName = f.ServerListsDT.ServerInstance
                Return True
            End Using
        End Function
    End Class
End Namespace
