' Sets the SQL Server stand-in up for a test the way another program on the server would (as sa).
Imports System.Data.SqlClient

Module StandInSql
    ''' <summary>Runs sql on database; values are passed as @p0, @p1, ...</summary>
    Sub Exec(ByVal server As SqlServerStandIn, ByVal database As String, ByVal sql As String, ByVal ParamArray values As Object())
        Using conn As New SqlConnection(server.ConnectionString(database)), cmd As New SqlCommand(sql, conn)
            For i = 0 To values.Length - 1
                cmd.Parameters.AddWithValue("@p" & i, values(i))
            Next
            conn.Open()
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    Sub Detach(ByVal server As SqlServerStandIn, ByVal database As String)
        Exec(server, "master", "EXEC master.dbo.sp_detach_db @dbname = @p0", database)
    End Sub
End Module
