' Lets a host look up patients by a key, show the matches in the grid, and get the double-clicked
' row back as an event. The host first sets FullConnectionFactory, which stores the factory in the
' shared G_OKChartCF. It then calls SearchCustomer to fill the grid. A double-click on a row
' raises btnDSelect with that row's Customer_PK, name, sn, sex and birth cells.
Imports BELNOZO.CommonLibrary
Imports Infragistics.Win.UltraWinGrid
Imports OBROTRA.OKChart.Tool


Public Class MPatientSearchUserControl
    Public Event btnDSelect(sender As Object, e As MPatientSearchEventArgs)
    Public WriteOnly Property FullConnectionFactory As OBROTRA.DBConnection.DBConnectionFactory
        Set(value As OBROTRA.DBConnection.DBConnectionFactory)
            G_OKChartCF = value
        End Set
    End Property

    ''' <summary>
    ''' Returns False and leaves the grid as it was when the trimmed key is empty or the query finds
    ''' no rows. A Nothing key throws at Trim, so it also ends in the message box and returns False.
    ''' </summary>
    Public Function SearchCustomer(Prm_KEY As String) As Boolean
        Try
            If Prm_KEY.Trim.Length = 0 Then
                Return False
            End If
            Dim patientDao As New MPatientSearchDAO
            If patientDao.CustomerDS(Prm_KEY).Tables(0).Rows.Count = 0 Then
                Return False
            End If
            ' Table 0 is bound as is, so the grid's columns take the query's column names. The
            ' double-click handler reads its cells by those names.
            ugrd환자목록.SetDataBinding(patientDao.CustomerDs(Prm_Key).Tables(0), "", False)
            Return True
        Catch ex As Exception
            OKChartCustomMsgBox.OKChartMsgBox(ex.ToString, MsgBoxStyle.Exclamation, "OKChart", OKChartCustomMsgBox.NoticeLevel.Normal)
            Return False
        End Try
    End Function

    Private Sub ugrd환자목록_AfterRowActivate(sender As Object, e As EventArgs) Handles ugrd환자목록.AfterRowActivate

    End Sub

    Private Sub ugrd환자목록_Click(sender As Object, e As EventArgs) Handles ugrd환자목록.Click

    End Sub

    ''' <summary>
    ''' Returns early on an empty grid. Otherwise the event carries the ActiveRow's cell values
    ''' unchanged, so the bound table must have all five named columns.
    ''' </summary>
    Private Sub ugrd환자목록_DoubleClickRow(sender As Object, e As DoubleClickRowEventArgs) Handles ugrd환자목록.DoubleClickRow
        With ugrd환자목록
            If .DisplayLayout.Rows.Count = 0 Then
                Exit Sub
            End If
        End With
        RaiseEvent btnDSelect(sender, New MPatientSearchEventArgs With
                                   {.p_CustomerPK = ugrd환자목록.ActiveRow.Cells("Customer_PK").Value,
                                     .p_Name = ugrd환자목록.ActiveRow.Cells("name").Value,
                                     .p_SN = ugrd환자목록.ActiveRow.Cells("sn").Value,
                                     .p_Sex = ugrd환자목록.ActiveRow.Cells("sex").Value,
                                     .p_birth = ugrd환자목록.ActiveRow.Cells("birth").Value
                               })
    End Sub
End Class
