' Loads, saves and checks the SangZip table in MasterDB, whose connection the constructor takes
' from the module-wide factory. GetSangZipDS and SaveSangZipDS pass the same adapter-manager field
' and the table name tSangZip, so a DataSet is saved through the instance that loaded it.
Option Explicit On

Imports System.Text
Imports BELNOZO.CommonLibrary

Friend Class ShortCutZipCodeDAO
    Private database As DataBaseLibrary
    Private m_amSangZip As OBROTRA.AdapterManager.SQLUpdatableAdapterManager

    Public Sub New()
        database = New DataBaseLibrary
        database.SetDBMakeConnection(G_OKChartCF.GetConnection("MasterDB"))
    End Sub

    Friend Function GetSangZipDS() As DataSet
        Dim cmd As New SqlClient.SqlCommand
        Dim sb As New StringBuilder

        sb.Append(" SELECT * ")
        sb.Append(" FROM SangZip ")
        cmd.CommandText = sb.ToString

        Return database.MakeDataSet(True, cmd, "SangZipPK", "tSangZip", m_amSangZip, "")

    End Function

    Friend Function CheckShortCut(ByVal Prm_SangZip As String) As Integer
        Dim cmd As New SqlClient.SqlCommand
        Dim sb As New StringBuilder
        Dim obj As Object = Nothing
        Dim errmsg As String = ""
        sb.Append(" SELECT Count(CallSign) FROM SangZip ")
        sb.Append(" WHERE CallSign = @P1 ")
        cmd.CommandText = sb.ToString
        cmd.Parameters.Add("@P1", SqlDbType.VarChar).Value = Prm_SangZip
        ' Errors come back in errmsg and are only shown, not thrown. A result of 0 means no row
        ' has that CallSign.
        database.GetScalarItem(cmd, obj, errmsg)
        If errmsg <> "" Then MsgBox(errmsg)
        Return obj
    End Function

    Friend Function SaveSangZipDS(ByVal Prm_dsSangZip As DataSet) As Boolean
        Return New OBROTRA.DBUpdateHelper.DBUpdateHelper().SaveDS2DB(Prm_dsSangZip, m_amSangZip, "tSangZip", 0)

    End Function


End Class
