Namespace Tool.UserSetting
    ''' <summary>
    ''' 데이터베이스의 설정 테이블 (HS_Key, HS_Value; 보통 T_HOSPSETUP)에 든 키-값 설정을 읽고 쓴다.
    ''' 참/거짓은 '1'/'0'으로 저장한다.
    ''' </summary>
    Public Class DatabaseUserSetting
        ''' <summary>
        ''' The connection is shared with the caller, not owned by this class. Execute opens it only
        ''' when it is closed and then puts it back to closed.
        ''' </summary>
        Private ReadOnly m_Connection As SqlConnection
        Private ReadOnly m_Table As String

        Public Sub New(ByVal connection As SqlConnection, ByVal tableName As String)
            m_Connection = connection
            ' The table name is wrapped in square brackets, with each ']' doubled, so it stays one
            ' quoted identifier inside the concatenated SQL. For example, "a]b" becomes "[a]]b]".
            ' Key and value are always sent as parameters.
            m_Table = "[" & tableName.Replace("]", "]]") & "]"
        End Sub

        ''' <summary>key의 값 (키가 없으면 defaultValue).</summary>
        Public Sub GetSetting(ByVal key As String, ByRef value As String, ByVal defaultValue As String)
            ' ExecuteScalar gives Nothing when no row matches and DBNull when HS_Value is NULL;
            ' both cases fall back to defaultValue.
            Dim stored As Object = Execute("SELECT HS_Value FROM " & m_Table & " WHERE HS_Key = @Key", key, Nothing, True)
            value = If(stored Is Nothing OrElse IsDBNull(stored), defaultValue, stored.ToString())
        End Sub

        ''' <summary>key의 참/거짓 ('1', 'True'는 참, '0', 'False'는 거짓, 없거나 다른 값이면 defaultValue).</summary>
        Public Sub GetSetting(ByVal key As String, ByRef value As Boolean, ByVal defaultValue As Boolean)
            Dim text As String = Nothing
            ' Passing Nothing as the default sends a missing key to Case Else, which uses this
            ' overload's own defaultValue.
            GetSetting(key, text, Nothing)
            ' The text is trimmed and upper-cased, so " true " reads as True, while "", "yes" or
            ' "2" all give defaultValue.
            Select Case If(text, "").Trim().ToUpperInvariant()
                Case "1", "TRUE" : value = True
                Case "0", "FALSE" : value = False
                Case Else : value = defaultValue
            End Select
        End Sub

        Public Sub SaveSetting(ByVal key As String, ByVal value As Boolean)
            ' The '1'/'0' written here is what the Boolean GetSetting reads back.
            SaveSetting(key, If(value, "1", "0"))
        End Sub

        Public Sub SaveSetting(ByVal key As String, ByVal value As Integer)
            SaveSetting(key, value.ToString())
        End Sub

        ''' <summary>key에 value를 쓴다 (없는 키는 새로 넣는다).</summary>
        Public Sub SaveSetting(ByVal key As String, ByVal value As String)
            ' This is an upsert. The UPDATE returns the number of rows affected, and 0 means the
            ' key is absent, so the row is inserted instead.
            If CInt(Execute("UPDATE " & m_Table & " SET HS_Value = @Value WHERE HS_Key = @Key", key, value, False)) = 0 Then
                Execute("INSERT INTO " & m_Table & " (HS_Key, HS_Value) VALUES (@Key, @Value)", key, value, False)
            End If
        End Sub

        Private Function Execute(ByVal sql As String, ByVal key As String, ByVal value As String, ByVal scalar As Boolean) As Object
            Using command As New SqlCommand(sql, m_Connection)
                command.Parameters.AddWithValue("@Key", key)
                ' Nothing is sent as DBNull so that @Value always carries a value. The SELECT
                ' simply ignores @Value.
                command.Parameters.AddWithValue("@Value", If(CObj(value), DBNull.Value))
                ' If the caller already had the connection open, it is left open. A connection
                ' opened here is closed in Finally, even when the command throws.
                Dim wasClosed As Boolean = m_Connection.State = ConnectionState.Closed
                If wasClosed Then m_Connection.Open()
                Try
                    ' With scalar set, this returns the first column of the first row. Otherwise
                    ' it returns the affected-row count boxed as Object, which SaveSetting
                    ' converts with CInt.
                    Return If(scalar, command.ExecuteScalar(), CObj(command.ExecuteNonQuery()))
                Finally
                    If wasClosed Then m_Connection.Close()
                End Try
            End Using
        End Function
    End Class
End Namespace
