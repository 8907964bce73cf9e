' Reads the distinct VIP values stored on customers and writes one VIP value to a set of
' customers, through a single shared instance. The instance opens its MasterDB connection when
' first created, so the global connection factory must already be set. Update failures are shown
' in a message box and reported as False.
Imports OBROTRA.AdapterManager
Imports OBROTRA.OKChart.Tool
Imports BELNOZO.CommonLibrary
Imports System.Text
Imports System.Data
Imports System.Data.SqlClient


Friend Class VIPChangeDAO

    Private database As DataBaseLibrary

    Private Shared i As VIPChangeDAO

    ''' <summary>
    ''' Creates the shared instance on first call and returns that same instance afterwards.
    ''' </summary>
    Public Shared Function GetInstance() As VIPChangeDAO
        If i Is Nothing Then
            i = New VIPChangeDAO
        End If
        Return i
    End Function
    Public Sub New()
        Me.database = New DataBaseLibrary
        Me.database.SetDBMakeConnection(G_OKChartCF.GetConnection("MasterDB"))
    End Sub

    Friend Function SettingComboBox() As DataTable
        Dim cmd As New SqlClient.SqlCommand
        Dim sb As New StringBuilder

        Dim ErrMsg As String = ""

        ' The constant 1 fills the pk column that MakeDataSet receives as its key name.
        sb.Append(" SELECT DISTINCT VIP, 1 AS pk FROM customer WHERE VIP IS NOT NULL AND VIP <> '' Order by VIP ")

        cmd.CommandText = sb.ToString

        Return Me.database.MakeDataSet(False, cmd, "pk", "tcomboCustomer", Nothing, ErrMsg).Tables(0)
    End Function

    Friend Function UpDateInfo(ByVal Prm_ArrList As ArrayList, ByVal Prm_Value As String) As Boolean
        Try
            Dim cmd As New SqlClient.SqlCommand
            Dim sb As New StringBuilder

            Dim ErrMsg As String = ""

            Dim arrString As String = ""

            ' Builds a list such as ",5,9,12", whose leading comma is dropped below.
            For Each OneRowValue In Prm_ArrList
                arrString &= "," & OneRowValue.ToString
            Next

            sb.Append(" UPDATE  customer SET VIP = @VIP")
            ' An empty list leaves an empty string, where Remove throws, so the Catch below
            ' returns False.
            sb.Append(" WHERE Customer_PK IN (" & arrString.Remove(0, 1) & ")")

            cmd.CommandText = sb.ToString
            cmd.Parameters.AddWithValue("@VIP", If(Prm_Value, ""))

            ErrMsg = Me.database.ExecNonQuery(cmd)
            ' An empty message from ExecNonQuery means success.
            If ErrMsg.Length = 0 Then
                Return True
            Else
                OKChartMsgBox(ErrMsg, MsgBoxStyle.Information, "OKCHART")
                Return False
            End If
        Catch ex As Exception
            OKChartMsgBox(ex.ToString, MsgBoxStyle.Exclamation, "OKCHART")
            Return False
        End Try
    End Function

End Class
