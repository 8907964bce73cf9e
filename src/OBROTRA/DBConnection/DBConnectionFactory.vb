Namespace DBConnection
    ''' <summary>
    ''' OK차트 데이터베이스 연결을 만든다. 호스트가 서버와 로그인이 든 연결 문자열로 한 번 만들어
    ''' 라이브러리에 넘기면, GetConnection이 그 서버의 원하는 데이터베이스로 가는 새 연결을 준다.
    ''' </summary>
    Public Class DBConnectionFactory
        Private ReadOnly m_ConnectionString As String

        ''' <param name="connectionString">서버와 로그인 (Initial Catalog는 GetConnection이 바꾼다)</param>
        Public Sub New(ByVal connectionString As String)
            m_ConnectionString = connectionString
        End Sub

        ''' <summary>dbName 데이터베이스로 가는 새 연결 (열지 않은 채로).</summary>
        Public Function GetConnection(ByVal dbName As String) As SqlConnection
            Dim builder As New SqlConnectionStringBuilder(m_ConnectionString) With {.InitialCatalog = dbName}
            Return New SqlConnection(builder.ConnectionString)
        End Function
    End Class
End Namespace
