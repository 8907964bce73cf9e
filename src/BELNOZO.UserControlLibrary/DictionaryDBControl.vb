' Wraps DictionaryDAO for one dictionary group at a time: two read methods return the group's data
' set or info data set, and two insert methods add values and save the whole set back.
' FullConnectionFactory stores the factory in the shared G_OKChartCF. The read methods show any
' exception in a message box and return Nothing. The insert methods return False on an exception
' without a message.
Imports OBROTRA.Tool
Imports OBROTRA.OKChart.Tool
Imports BELNOZO.OKChart.SMSManager
Imports OBROTRA.DBUpdateHelper
Imports Infragistics.Win.UltraWinEditors
Imports Infragistics.Win

Public Class DictionaryDBControl

    Public WriteOnly Property FullConnectionFactory() As OBROTRA.DBConnection.DBConnectionFactory
        Set(ByVal value As OBROTRA.DBConnection.DBConnectionFactory)
            G_OKChartCF = value
        End Set
    End Property

    Public Function DictionarayDS(ByVal Prm_KEY As String) As DataSet
        Try
            Dim Dao As New DictionaryDAO()
            Dim RetDs As DataSet = Dao.DictionarayDS(Prm_KEY)
            Return RetDs
        Catch ex As Exception
            OKChartCustomMsgBox.OKChartMsgBox(ex.ToString, MsgBoxStyle.Information, "OKChart", OKChartCustomMsgBox.NoticeLevel.Normal)
            Return Nothing
        End Try
    End Function

    Public Function DictionarayInfoDS(ByVal Prm_KEY As String) As DataSet
        Try
            Dim Dao As New DictionaryDAO()
            Dim RetDs As DataSet = Dao.DictionarayInfoDS(Prm_KEY)
            Return RetDs
        Catch ex As Exception
            OKChartCustomMsgBox.OKChartMsgBox(ex.ToString, MsgBoxStyle.Information, "OKChart", OKChartCustomMsgBox.NoticeLevel.Normal)
            Return Nothing
        End Try
    End Function

    Public Function InsertValues4EmptyGroup(ByVal Prm_GroupKey As String, ByVal Prm_ValueArray() As String) As Boolean
        Try
            Dim Dao As New DictionaryDAO()
            Dim Seq As Integer = 0
            Dim RetDs As DataSet = Dao.DictionarayDS(Prm_GroupKey)

            ' Only a group with no rows is seeded; a group that already has rows is left untouched
            ' and True is still returned.
            If RetDs.Tables(0).Rows.Count = 0 Then
                ' An empty array adds and saves nothing and returns True.
                If Prm_ValueArray.Length > 0 Then
                    For Each Value As String In Prm_ValueArray
                        'Value存在しない場合、新規追加
                        Dim NewDR As DataRow = RetDs.Tables(0).NewRow
                        NewDR("GroupKey") = Prm_GroupKey
                        NewDR("Value") = Value
                        ' Seq counts from 0 in array order, so the values {"A","B","C"} get Seq 0,
                        ' 1 and 2.
                        NewDR("Seq") = Seq
                        NewDR("Visible") = 1
                        RetDs.Tables(0).Rows.Add(NewDR)
                        Seq = Seq + 1
                    Next
                    ' All new rows are saved in one SaveDictionaray call after the loop.
                    If Not Dao.SaveDictionaray(RetDs) Then Return False
                End If
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Function InsertValues(ByVal Prm_GroupKey As String, ByVal Prm_Value As String) As Boolean
        Try
            Dim Dao As New DictionaryDAO()
            Dim RetDs As DataSet = Dao.DictionarayDS(Prm_GroupKey)

            For Each row In RetDs.Tables(0).Rows
                ' Checks against the group's values as loaded; on a match a notice is shown and
                ' nothing is saved.
                If row.Item("Value") = Prm_Value Then
                    OKChartCustomMsgBox.OKChartMsgBox("동일한 항목이 존재합니다.", MsgBoxStyle.Information, "OKChart", OKChartCustomMsgBox.NoticeLevel.Normal)
                    Return False
                End If
            Next

            'Value存在しない場合、新規追加
            Dim NewDR As DataRow = RetDs.Tables(0).NewRow
            NewDR("GroupKey") = Prm_GroupKey
            NewDR("Value") = Prm_Value
            ' Seq is the row count before the add, so a group with 3 rows gives the new value Seq
            ' 3.
            NewDR("Seq") = RetDs.Tables(0).Rows.Count
            NewDR("Visible") = 1
            RetDs.Tables(0).Rows.Add(NewDR)
            If Not Dao.SaveDictionaray(RetDs) Then Return False

            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

End Class
