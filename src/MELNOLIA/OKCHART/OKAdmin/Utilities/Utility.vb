Imports System.Collections.Specialized
Imports System.Data.SqlClient
Imports Microsoft.SqlServer.Management.Smo

Namespace OKCHART.OKAdmin.Utilities
''' <summary>
''' Database checks and shrinks through the server's DBCC commands. Each command runs in the
''' database it is about (Database.ExecuteWithResults), so no database name goes into the SQL text.
''' </summary>
Public Class Utility

    ''' <summary>
    ''' Runs DBCC CHECKDB on each database and returns the errors it reports, one message per line
    ''' of the server's answer. An empty collection means every database is sound.
    ''' </summary>
    Public Function DBCCCheckDBResult(ByVal srv As Server, ByVal dbNames As StringCollection) As StringCollection
        Dim errors As New StringCollection
        For Each dbName As String In dbNames
            Try
                srv.Databases(dbName).ExecuteWithResults("DBCC CHECKDB WITH NO_INFOMSGS")
            Catch ex As Exception
                For Each msg As String In ServerMessages(ex)
                    errors.Add(String.Format("{0}: {1}", dbName, msg))
                Next
            End Try
        Next
        Return errors
    End Function

    ''' <summary>
    ''' Runs DBCC CHECKTABLE on one table. Returns "" when the check finds nothing, otherwise the
    ''' server's messages, one per line.
    ''' </summary>
    Public Function DbccCheckTable(ByVal srv As Server, ByVal dbName As String, ByVal tableName As String) As String
        Try
            srv.Databases(dbName).ExecuteWithResults(String.Format("DBCC CHECKTABLE([{0}]) WITH NO_INFOMSGS", tableName.Replace("]", "]]")))
            Return String.Empty
        Catch ex As Exception
            Return String.Join(vbCrLf, ServerMessages(ex))
        End Try
    End Function

    ''' <summary>
    ''' Repairs the database with DBCC CHECKDB REPAIR_ALLOW_DATA_LOSS, which deletes what cannot be
    ''' repaired. The database is in single-user mode for the repair. The repair reports the errors
    ''' it found as errors even when it fixed them, so a check afterwards decides: errors that are
    ''' still there go to the caller.
    ''' </summary>
    Public Sub DbccCheckTableRepair(ByVal srv As Server, ByVal dbName As String)
        Try
            srv.Databases(dbName).ExecuteWithResults("ALTER DATABASE CURRENT SET SINGLE_USER WITH ROLLBACK IMMEDIATE; DBCC CHECKDB (0, REPAIR_ALLOW_DATA_LOSS) WITH NO_INFOMSGS; ALTER DATABASE CURRENT SET MULTI_USER")
        Catch ex As FailedOperationException
        End Try
        Dim remaining As StringCollection = DBCCCheckDBResult(srv, New StringCollection From {dbName})
        If remaining.Count > 0 Then
            Throw New InvalidOperationException(String.Join(vbCrLf, remaining.Cast(Of String)))
        End If
    End Sub

    ''' <summary>
    ''' DBCC SHRINKDATABASE; False when the server refuses it.
    ''' </summary>
    Public Function DBCCShrinkDatabase(ByVal srv As Server, ByVal dbName As String) As Boolean
        Return RunDbcc(srv, dbName, "DBCC SHRINKDATABASE(0) WITH NO_INFOMSGS")
    End Function

    ''' <summary>
    ''' DBCC SHRINKFILE of the log file (file 2); False when the server refuses it.
    ''' </summary>
    Public Function DBCCShrinkLogFile(ByVal srv As Server, ByVal dbName As String) As Boolean
        Return RunDbcc(srv, dbName, "DBCC SHRINKFILE(2) WITH NO_INFOMSGS")
    End Function

    Private Function RunDbcc(ByVal srv As Server, ByVal dbName As String, ByVal dbccCommand As String) As Boolean
        Try
            srv.Databases(dbName).ExecuteWithResults(dbccCommand)
            Return True
        Catch ex As FailedOperationException
            Return False
        End Try
    End Function

    ''' <summary>
    ''' The messages of the SqlException under an SMO exception, or the exception's own message.
    ''' </summary>
    Private Function ServerMessages(ByVal ex As Exception) As IEnumerable(Of String)
        Dim sqlEx As SqlException = TryCast(ex.GetBaseException, SqlException)
        If sqlEx Is Nothing Then
            Return {ex.Message}
        End If
        Return sqlEx.Errors.Cast(Of SqlError).Select(Function(er) er.Message)
    End Function

End Class
End Namespace
