Imports OBROTRA.AdapterManager

''' <summary>
''' DAO들의 데이터베이스 창구. SetDBMakeConnection으로 받은 연결로 명령을 실행한다 (닫혀 있으면 열고,
''' 끝나면 다시 닫는다).
''' </summary>
Public Class DataBaseLibrary
    Private m_Connection As SqlConnection

    Public Sub SetDBMakeConnection(ByVal connection As SqlConnection)
        m_Connection = connection
    End Sub

    ''' <summary>
    ''' SELECT의 결과를 tableName 이름의 테이블 하나로 담은 DataSet. updatable이면 열 정보와 키까지 읽고,
    ''' keyColumn을 기본키로 새 행이 -1, -2, ...를 받게 하며, 이 테이블을 다시 쓸 어댑터 매니저를 am에
    ''' 돌려준다. 실패하면 errMsg에 오류를 넣고 예외를 던진다.
    ''' </summary>
    Public Function MakeDataSet(ByVal updatable As Boolean, ByVal cmd As SqlCommand, ByVal keyColumn As String, ByVal tableName As String,
                                Optional ByRef am As SQLUpdatableAdapterManager = Nothing, Optional ByRef errMsg As String = "") As DataSet
        Dim ds As New DataSet()
        cmd.Connection = m_Connection
        Try
            Using adapter As New SqlDataAdapter(cmd)
                If updatable Then adapter.MissingSchemaAction = MissingSchemaAction.AddWithKey
                adapter.Fill(ds, If(tableName, ""))
            End Using
        Catch ex As Exception
            errMsg = ex.Message
            Throw
        End Try
        Dim table As DataTable = ds.Tables(0)
        If updatable Then
            Dim key As DataColumn = table.Columns(keyColumn)
            table.PrimaryKey = {key}
            key.AutoIncrement = True
            key.AutoIncrementSeed = -1
            key.AutoIncrementStep = -1
            am = New SQLUpdatableAdapterManager(cmd, table.TableName, key.ColumnName)
        End If
        Return ds
    End Function

    ''' <summary>첫 행 첫 열 (행이 없으면 Nothing). 실패하면 errMsg에 오류를 넣는다.</summary>
    Public Sub GetScalarItem(ByVal cmd As SqlCommand, ByRef result As Object, Optional ByRef errMsg As String = "")
        Try
            result = Run(cmd, True)
        Catch ex As Exception
            errMsg = ex.Message
        End Try
    End Sub

    ''' <summary>명령(여러 문장 가능)을 실행한다. 성공하면 "", 실패하면 오류 글.</summary>
    Public Function ExecNonQuery(ByVal cmd As SqlCommand) As String
        Try
            Run(cmd, False)
            Return ""
        Catch ex As Exception
            Return ex.Message
        End Try
    End Function

    Private Function Run(ByVal cmd As SqlCommand, ByVal scalar As Boolean) As Object
        cmd.Connection = m_Connection
        Dim wasClosed As Boolean = m_Connection.State = ConnectionState.Closed
        If wasClosed Then m_Connection.Open()
        Try
            Return If(scalar, cmd.ExecuteScalar(), CObj(cmd.ExecuteNonQuery()))
        Finally
            If wasClosed Then m_Connection.Close()
        End Try
    End Function
End Class
