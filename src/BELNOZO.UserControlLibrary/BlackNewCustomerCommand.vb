' Provides two calls that each return 1, 0 or -1: one shows BlackNewCustomerForm modally and one
' looks up a record through BlackNewCustomerDAO. The write-only FullConnectionFactory stores the
' given factory in the module field G_OKChartCF.
Option Explicit On
Option Strict On

Public Class BlackNewCustomerCommand

    Public WriteOnly Property FullConnectionFactory As OBROTRA.DBConnection.DBConnectionFactory
        Set(value As OBROTRA.DBConnection.DBConnectionFactory)
            G_OKChartCF = value
        End Set
    End Property


    ''' <summary>
    ''' Prm_Parent only picks the start position; the dialog is shown without an owner.
    ''' </summary>
    Public Function BlackNewCustomerShowDialog(Optional ByVal Prm_Parent As System.Windows.Forms.Form = Nothing) As Integer
        Try
            Using f As New BlackNewCustomerForm
                If Prm_Parent Is Nothing Then
                    f.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
                Else
                    f.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
                End If
                ' Only OK gives 1; any other close result gives 0.
                If f.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                    BlackNewCustomerShowDialog = 1
                Else
                    BlackNewCustomerShowDialog = 0
                End If
            End Using
        Catch ex As Exception
            BlackNewCustomerShowDialog = -1
        End Try
    End Function

    Public Function FindBlackNewCustomer(ByVal Prm_Name As String, ByVal Prm_BirthYear As String, ByRef Prm_Contents As String) As Integer
        Try

            Dim wDAO As New BlackNewCustomerDAO
            Dim wDs As DataSet
            wDs = wDAO.FindBlackNewCustomerDS(Prm_Name, Prm_BirthYear)
            ' When several rows match, only the first row's Contents is returned; on 0 or -1
            ' Prm_Contents is left unchanged.
            If wDs.Tables(0).Rows.Count > 0 Then
                Prm_Contents = wDs.Tables(0).Rows(0).Item("Contents").ToString
                FindBlackNewCustomer = 1
            Else
                FindBlackNewCustomer = 0
            End If


        Catch ex As Exception
            ' Any exception, including one from a result with no tables, yields -1.
            FindBlackNewCustomer = -1
        End Try
    End Function

End Class
