' Fills the list with the Value column of the info data set for m_GroupKey. GroupKey has to be set
' before LoadInformation, because that method reads it.
Imports OBROTRA.Tool
Imports BELNOZO.OKChart.SMSManager
Imports OBROTRA.DBUpdateHelper
Imports Infragistics.Win.UltraWinEditors
Imports Infragistics.Win

Public Class DictionaryListBoxComponent

    Private m_GroupKey As String = ""
    Public WriteOnly Property GroupKey() As String
        Set(ByVal value As String)
            m_GroupKey = value
        End Set
    End Property

    Public WriteOnly Property FullConnectionFactory() As OBROTRA.DBConnection.DBConnectionFactory
        Set(ByVal value As OBROTRA.DBConnection.DBConnectionFactory)
            G_OKChartCF = value
        End Set
    End Property

    Public Sub LoadInformation()
        Dim Dao As New DictionaryDAO()
        Dim RetDs As DataSet = Dao.DictionarayInfoDS(m_GroupKey)
        ' Clearing first means a repeated load replaces the items instead of adding to them.
        Me.Items.Clear()
        For Each row In RetDs.Tables(0).Rows
            Me.Items.Add(row.Item("Value"))
        Next
    End Sub

    Dim b_DropDown As Boolean = True

End Class
