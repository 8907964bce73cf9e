' Looks up customers in the master database by partial name or exact SN and returns them as a
' DataSet. The constructor binds the connection, so CustomerDS needs no setup call first.
Imports System.Text
Imports BELNOZO.CommonLibrary

Public Class MPatientSearchDAO


    Dim database As New CommonLibrary.DataBaseLibrary


    Public Sub New()
        database.SetDBMakeConnection(G_OKChartCF.GetConnection("MasterDB"))
    End Sub


    Friend Function CustomerDS(ByVal Prm_KEY As String) As DataSet


        Dim cmd As New SqlClient.SqlCommand
        Dim sql As New StringBuilder
        sql.Append("  SELECT  Customer_PK ,sn ,name, birth ")
        ' Sex 0 gives '여'; any other value, NULL included, falls to ELSE and gives '남'.
        sql.Append(", CASE sex WHEN  0 THEN '여' ELSE '남' END  AS sex ")
        sql.Append(" FROM [MasterDB].[dbo].[CUSTOMER] ")
        sql.Append("  WHERE Name LIKE '%' + @KEY + '%' OR  SN = @KEY")
        sql.Append(" ORDER by NAME ")

        cmd.CommandText = sql.ToString
        ' Nothing becomes an empty key, so LIKE '%%' then matches every row with a non-null name.
        cmd.Parameters.AddWithValue("@KEY", If(Prm_KEY, ""))


        Return database.MakeDataSet(False, cmd, "Customer_PK", "tCustomer")

    End Function


End Class
