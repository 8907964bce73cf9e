''' <summary>
''' Stores the factory in G_OKChartCF, then shows ReservationPrintForm modally for a name, day and
''' time, disposes it, and returns its DialogResult.
''' </summary>
Public Class ReservationPrintCommand

    Public WriteOnly Property FullConnectionFactory() As OBROTRA.DBConnection.DBConnectionFactory
        Set(ByVal value As OBROTRA.DBConnection.DBConnectionFactory)
            G_OKChartCF = value
        End Set
    End Property

    Public Function ReservationPrintShowDialog(ByVal Prm_Name As String, ByVal Prm_Day As String, ByVal Prm_Time As String) As DialogResult
        Using f As New ReservationPrintForm(Prm_Name, Prm_Day, Prm_Time)
            Return f.ShowDialog
        End Using

    End Function

End Class
