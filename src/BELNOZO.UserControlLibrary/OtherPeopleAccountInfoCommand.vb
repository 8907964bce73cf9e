' Opens the account-information dialog for one customer key and reports how it closed. The
' connection factory setter writes to the shared G_OKChartCF field rather than to a field of this
' class.
Imports System.Windows.Forms
Public Class OtherPeopleAccountInfoCommand

    Public WriteOnly Property FullConnectionFactory() As OBROTRA.DBConnection.DBConnectionFactory
        Set(ByVal Value As OBROTRA.DBConnection.DBConnectionFactory)
            G_OKChartCF = Value
        End Set
    End Property

    ''' <summary>
    ''' Returns 1 when the dialog closes with OK, 0 for any other result, and -1 if creating or
    ''' showing the form throws.
    ''' </summary>
    Public Function OtherPeopleAccountInfoShowDialog(ByVal Prm_CustomPK As Integer) As Integer
        Try
            Using m_frm As New OtherPeopleAccountInfoForm
                m_frm.p_CustomerPK = Prm_CustomPK
                If m_frm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    Return 1
                Else
                    Return 0
                End If
            End Using
        Catch ex As Exception
            Return -1
        End Try
    End Function
End Class
