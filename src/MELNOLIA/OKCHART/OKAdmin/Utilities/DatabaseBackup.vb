Imports Microsoft.SqlServer.Management.Smo
Imports MELNOLIA.OKCHART.OKAdmin.Support

Namespace OKCHART.OKAdmin.Utilities
Public Class DatabaseBackup

    ''' <summary>
    ''' Records the server's date and time of the last good backup in MasterDB's t_HospSetup, key
    ''' '성공한백업날짜' (yyyy-MM-dd HH:mm:ss). Errors go to the caller.
    ''' </summary>
    Public Shared Sub WriteSuccessfulBackupDate(ByVal srv As Server)
        srv.Databases(OKChartDatabaseNames.MasterDB.ToString).ExecuteWithResults(
            "DELETE FROM t_HospSetup WHERE HS_Key = N'성공한백업날짜'; " &
            "INSERT INTO t_HospSetup (HS_Key, HS_Value) VALUES (N'성공한백업날짜', CONVERT(nvarchar(19), GETDATE(), 120))")
    End Sub

End Class
End Namespace
