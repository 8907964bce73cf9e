' Reads the DictionaryM rows of one group key, ordered by Seq, into DataSets through a
' DataBaseLibrary bound to the "MasterDB" connection, and writes edited DataSets back. Reads and
' saves all pass the same m_amDictionaray adapter manager, so a DataSet loaded here is written
' back through that same field. The constructor calls a method on G_OKChartCF, so that factory
' must be assigned before a DictionaryDAO is created.
Imports BELNOZO.CommonLibrary
Imports OBROTRA.DBUpdateHelper
Imports OBROTRA.AdapterManager
Imports System.Text

Friend Class DictionaryDAO
    Private database As DataBaseLibrary = New DataBaseLibrary
    Private m_amDictionaray As SQLUpdatableAdapterManager

    Sub New()
        database.SetDBMakeConnection(G_OKChartCF.GetConnection("MasterDB"))
    End Sub
    Friend Function DictionarayDS(ByVal Prm_KEY As String) As DataSet
        Dim cmd As New System.Data.SqlClient.SqlCommand
        Dim sbQuery As StringBuilder = New StringBuilder

        sbQuery.Append(" SELECT * FROM DictionaryM ")
        sbQuery.Append(" WHERE GroupKey = @GroupKey ")
        sbQuery.Append(" ORDER by Seq ")

        cmd.CommandText = sbQuery.ToString
        ' A Nothing key is bound as an empty string, so the parameter never goes out without a
        ' value.
        cmd.Parameters.AddWithValue("@GroupKey", If(Prm_KEY, ""))

        Return database.MakeDataSet(True, cmd, "PK", Prm_KEY, m_amDictionaray, "")
    End Function

    Friend Function DictionarayInfoDS(ByVal Prm_KEY As String) As DataSet
        Dim cmd As New System.Data.SqlClient.SqlCommand
        Dim sbQuery As StringBuilder = New StringBuilder

        sbQuery.Append(" SELECT * FROM DictionaryM ")
        sbQuery.Append(" WHERE GroupKey = @GroupKey ")
        ' This extra filter is the only difference from DictionarayDS: rows whose Visible is not 1
        ' are left out.
        sbQuery.Append(" AND Visible = 1 ")
        sbQuery.Append(" ORDER by Seq ")

        cmd.CommandText = sbQuery.ToString
        cmd.Parameters.AddWithValue("@GroupKey", If(Prm_KEY, ""))

        Return database.MakeDataSet(True, cmd, "PK", Prm_KEY, m_amDictionaray, "")
    End Function

    ''' <summary>
    ''' Ends pending edits on the binding manager of the first table before saving. The save runs
    ''' only when the end-edit reports success. Every other result skips the save, but the method
    ''' still returns True.
    ''' </summary>
    Friend Function SaveDictionaray(ByVal Prm_ResultDS As DataSet, ByVal Prm_Context As BindingContext) As Boolean
        Dim dbUpdateHelper As New DBUpdateHelper
        dbUpdateHelper.BindingManagerBase = Prm_Context.Item(Prm_ResultDS.Tables(0))
        Dim bindingMemberCRUD As Integer

        Select Case dbUpdateHelper.EndEditBindingContext("")
            Case BindingEndEditResult.EndEditSuccessful
                '修正された内容を DB に保存する
                dbUpdateHelper.SaveDS2DBConcurrencyOverwrite(Prm_ResultDS, m_amDictionaray, "", bindingMemberCRUD, Nothing)
        End Select
        dbUpdateHelper = Nothing
        Return True
    End Function

    ''' <summary>
    ''' Saves with no binding context, so edits still open in bound controls are not ended first.
    ''' Any exception from the save is caught and turned into False.
    ''' </summary>
    Friend Function SaveDictionaray(ByVal Prm_ResultDS As DataSet) As Boolean
        Dim bindingMemberCRUD As Integer
        Try
            Dim dbUpdateHelper As New DBUpdateHelper
            '修正された内容を DB に保存する
            dbUpdateHelper.SaveDS2DBConcurrencyOverwrite(Prm_ResultDS, m_amDictionaray, "", bindingMemberCRUD, Nothing)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
End Class
