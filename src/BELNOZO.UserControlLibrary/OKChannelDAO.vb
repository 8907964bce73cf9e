' Looks up customers by phone number, checks for a reservation dated today, and reads stored face
' image rows, all through one DataBaseLibrary that the constructor connects to the "MasterDB"
' connection. Each method builds SQL text in a StringBuilder, binds values as SqlCommand
' parameters, and hands the command to MakeDataSet or GetScalarItem.
Imports BELNOZO.CommonLibrary
Imports OBROTRA.AdapterManager
Imports System.Data.SqlClient
Imports System.Text
Friend Class OKChannelDAO
    Private database As DataBaseLibrary
    Public Sub New()
        Me.database = New DataBaseLibrary
        Me.database.SetDBMakeConnection(G_OKChartCF.GetConnection("MasterDB"))
    End Sub
    ''' <summary>
    ''' Prm_Type "T" searches the tel column and any other value searches cell; both alias the match
    ''' as phone so callers read one column name.
    ''' </summary>
    Friend Function GetPhoneCheckLeftDS(ByVal Prm_Type As String, ByVal Prm_Number As String) As DataSet
        Dim sbSql As New StringBuilder
        Dim sCmd As New SqlCommand

        If Prm_Type = "T" Then
            sbSql.Append(" SELECT Customer_Pk, sn ,name ,tel as phone ")
            sbSql.Append(" FROM customer ")
            sbSql.Append(" WHERE tel Like @Phone")

        Else
            sbSql.Append(" SELECT Customer_Pk, sn ,name ,cell as phone ")
            sbSql.Append(" FROM customer ")
            sbSql.Append(" WHERE cell Like @Phone")
        End If
        ' The LIKE pattern keeps only the last seven digits, split 3 and 4, so formatting between
        ' them is tolerated; for "01012345678" Right(7) is "2345678", giving "%234%5678%". Because
        ' this matches loosely, callers must compare the full number themselves.
        sCmd.Parameters.AddWithValue("@Phone", "%" & (Microsoft.VisualBasic.Left(Microsoft.VisualBasic.Right(Prm_Number, 7), 3)) & "%" & Microsoft.VisualBasic.Right(Prm_Number, 4) & "%")

        sCmd.CommandText = sbSql.ToString()
        Return Me.database.MakeDataSet(False, sCmd, "Customer_Pk", "tcustomer", Nothing, "")

    End Function
    Friend Function CheckReservation(ByVal Prm_CustomerPK As Integer) As Integer
        Dim sbSql As New StringBuilder
        Dim sCmd As New SqlCommand

        sbSql.Append(" SELECT Res_Key, Res_Date FROM Reservation_New ")
        sbSql.Append(" WHERE Res_Customer_PK = @CustomerPK")
        sbSql.Append(" AND Res_Date = @ResDate")

        sbSql.Append(" ORDER by Res_Date ")

        sCmd.Parameters.AddWithValue("@CustomerPK", Prm_CustomerPK)
        ' Only reservations whose Res_Date equals today, formatted yyyy-MM-dd, are counted.
        sCmd.Parameters.AddWithValue("@ResDate", Format(Now, "yyyy-MM-dd"))
        sCmd.CommandText = sbSql.ToString()


        Dim r As Integer
        ' The caller reads a value above zero in r as meaning a reservation exists today.
        Me.database.GetScalarItem(sCmd, r, "")

        Return r

    End Function
    Friend Function GetImageDS(ByVal Prm_CustomerPK As Integer) As DataSet
        Dim sbsql As New StringBuilder
        Dim scmd As New SqlCommand
        sbsql.Append(" SELECT  * ")
        sbsql.Append(" FROM MastAdd.dbo.tbFace where Customer_PK = @CustomerPK")
        scmd.Parameters.AddWithValue("@CustomerPK", Prm_CustomerPK)
        scmd.CommandText = sbsql.ToString
        Return Me.database.MakeDataSet(False, scmd, "Customer_PK", "tbface", Nothing, "")

    End Function
End Class
