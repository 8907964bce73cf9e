' Provides one lazily created DAO that reads a customer's reservations from today onward, ordered
' by date. The DataBaseLibrary connection is taken from G_OKChartCF's "MasterDB" entry when the
' instance is first built, so the factory must be set before the first GetInstance.
Imports BELNOZO.CommonLibrary
Imports System.Data.SqlClient
Imports OBROTRA.AdapterManager
Imports System.Text
Imports OBROTRA.DBUpdateHelper
Imports BELNOZO.OKChart.SMSManagerUtill

Friend Class ReservationTxtBoxDAO

    Private database As DataBaseLibrary

    Private Shared instance As ReservationTxtBoxDAO
    Public Shared Function GetInstance() As ReservationTxtBoxDAO
        ' The instance is created on first use and then reused, so later changes to G_OKChartCF do
        ' not reach it.
        If instance Is Nothing Then
            instance = New ReservationTxtBoxDAO()
        End If
        Return instance
    End Function

    Friend Sub New()
        database = New DataBaseLibrary
        database.SetDBMakeConnection(G_OKChartCF.GetConnection("MasterDB"))
    End Sub

    Friend Function ReservationDS(ByVal Prm_CustomerPK As Integer) As DataSet
        Dim cmd As New SqlCommand
        Dim sqlStr As New StringBuilder
        Dim retDS As DataSet

        sqlStr.Append(" SELECT Res_Key, Res_Date FROM Reservation_New ")
        sqlStr.Append(" WHERE Res_Customer_PK = " & Prm_CustomerPK & "")
        ' Compares against today's date with no time part, so reservations later today are still
        ' included.
        sqlStr.Append(" AND Res_Date >= '" + Format(Now, "yyyy-MM-dd") + "'")
        sqlStr.Append(" ORDER by Res_Date ")

        cmd.CommandText = sqlStr.ToString
        retDS = database.MakeDataSet(False, cmd, "Res_Key", "tReservation_New", Nothing, "")

        Return retDS
    End Function


End Class
