' Reads and writes the tEnvironmentIO table over the "MasterDB" connection taken from the shared
' G_OKChartCF factory. EnvironmentIODS loads all rows, newest FileRegDte first. The two-argument
' SaveEnvironmentIO adds one row from a Hashtable to that DataSet, then calls the one-argument
' overload, which writes the DataSet's changes to the database. Both load and save pass the same
' m_amEnvironmentIO field.
Imports System.Text
Imports BELNOZO.CommonLibrary
Imports OBROTRA.AdapterManager
Imports OBROTRA.DBUpdateHelper
Imports OBROTRA.OKChart.Tool
Imports OBROTRA.Tool
Public Class EnviromentIODAO

    Dim database As New DataBaseLibrary
    Dim m_amEnvironmentIO As SQLUpdatableAdapterManager

    Sub New()

        ' G_OKChartCF must already be set when this object is created, because the connection is
        ' taken from it here.
        database.SetDBMakeConnection(G_OKChartCF.GetConnection("MasterDB"))

    End Sub


    Friend Function EnvironmentIODS() As DataSet

        Dim MSSQLCommand As New SqlClient.SqlCommand
        Dim sb_SQL As New StringBuilder

        sb_SQL.Append(" SELECT * FROM tEnvironmentIO ORDER BY FileRegDte DESC  ")
        MSSQLCommand.CommandText = sb_SQL.ToString

        Return database.MakeDataSet(True, MSSQLCommand, "PK", "tEnvironmentIO", m_amEnvironmentIO, "")

    End Function

    Friend Function SaveEnvironmentIO(Prm_EnvironmentIO As DataSet, Prm_Data As Hashtable) As Boolean

        Dim r_Result As Boolean
        Dim Ds_EnvironmentIO As DataSet = Prm_EnvironmentIO
        Dim Dr_EnvironmentIO As DataRow

        Try
            Dr_EnvironmentIO = Ds_EnvironmentIO.Tables("tEnvironmentIO").NewRow
            Dr_EnvironmentIO.Item("FileRegDte") = Now()
            Dr_EnvironmentIO.Item("FileDescription") = Prm_Data.Item("FileDescription")
            Dr_EnvironmentIO.Item("FileName") = Prm_Data.Item("FileName")
            Dr_EnvironmentIO.Item("FileIO") = Prm_Data.Item("FileIO")
            Dr_EnvironmentIO.Item("FilePass") = Prm_Data.Item("FilePass")
            Ds_EnvironmentIO.Tables("tEnvironmentIO").Rows.Add(Dr_EnvironmentIO)
            r_Result = SaveEnvironmentIO(Prm_EnvironmentIO)
            ' The caller's Hashtable is cleared only after the save returns; if an exception is
            ' thrown, it keeps its entries.
            Prm_Data.Clear()
            Return r_Result

        Catch ex As Exception
            ' Any exception in the block, such as a missing table or key, ends up here and returns
            ' False.
            Call OKChartMsgBox("OKChart DB 연결이 실패했습니다.", MsgBoxStyle.Information, "OKChart", OKChartCustomMsgBox.NoticeLevel.Information)
            Return False
        End Try

    End Function


    Friend Function SaveEnvironmentIO(Prm_EnvironmentIO As DataSet) As Boolean
        Dim updateHelper As DBUpdateHelper = New DBUpdateHelper
        Dim Ai_Row As Integer
        Return updateHelper.SaveDS2DB(Prm_EnvironmentIO, m_amEnvironmentIO, "tEnvironmentIO", Ai_Row)
    End Function
End Class
