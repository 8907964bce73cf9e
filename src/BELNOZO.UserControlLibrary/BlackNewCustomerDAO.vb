''' <summary>
''' Reads rows of the BlackNewCustomer table into a DataSet, either all rows or those matching a
''' name and birth year, and writes edited rows back. The constructor binds the database helper to
''' the "MasterDB" connection, which every query then uses. The same adapter manager field is passed
''' to each load and to the save, linking them through this instance.
''' </summary>
Friend Class BlackNewCustomerDAO
    Private database As BELNOZO.CommonLibrary.DataBaseLibrary

    Private m_amBlackNewCustomer As OBROTRA.AdapterManager.SQLUpdatableAdapterManager

    Friend Sub New()
        database = New BELNOZO.CommonLibrary.DataBaseLibrary()
        ' CType throws if the "MasterDB" connection is not a SqlConnection.
        database.SetDBMakeConnection(CType(G_OKChartCF.GetConnection("MasterDB"), System.Data.SqlClient.SqlConnection))
    End Sub

    Friend Function BlackNewCustomerDS() As System.Data.DataSet
        Dim l_Command As New System.Data.SqlClient.SqlCommand
        Dim l_QueryBuilder As New System.Text.StringBuilder

        l_QueryBuilder.Append(" SELECT  * ")
        l_QueryBuilder.Append(" FROM BlackNewCustomer ")

        l_Command.CommandText = l_QueryBuilder.ToString
        Return database.MakeDataSet(True, l_Command, "PK", "BlackNewCustomerDS", m_amBlackNewCustomer, "")
    End Function


    Friend Function FindBlackNewCustomerDS(Prm_Name As String, Prm_BirthYear As String) As System.Data.DataSet
        Dim l_Command As New System.Data.SqlClient.SqlCommand
        Dim l_QueryBuilder As New System.Text.StringBuilder

        Try

            l_QueryBuilder.Append(" SELECT * FROM BlackNewCustomer ")
            ' The stored Name is the LIKE pattern and the argument is the text tested, so a Name
            ' holding wildcards matches many inputs.
            l_QueryBuilder.Append(" WHERE @Name LIKE  Name")
            l_QueryBuilder.Append(" AND ( Birthyear = @BirthYear")
            ' Rows with Birthyear '0000' match whatever birth year is passed.
            l_QueryBuilder.Append(" OR Birthyear = '0000')")

            l_Command.CommandText = l_QueryBuilder.ToString
            ' Nothing arguments become empty strings, so both parameters always carry a value.
            l_Command.Parameters.AddWithValue("@Name", If(Prm_Name, String.Empty))
            l_Command.Parameters.AddWithValue("@BirthYear", If(Prm_BirthYear, String.Empty))
            Return database.MakeDataSet(True, l_Command, "PK", "BlackNewCustomerDS", m_amBlackNewCustomer, "")
        Catch ex As Exception
            Return Nothing
        End Try


    End Function

    Friend Function SaveBlackNewCustome(ByVal Prm_ResultDS As System.Data.DataSet, Prm_Context As BindingContext) As Boolean
        Dim db As New OBROTRA.DBUpdateHelper.DBUpdateHelper With {
            .BindingManagerBase = Prm_Context(Prm_ResultDS.Tables(0))
        }
        Dim l_ResRow As Integer
        ' Pending edits are committed first, and the database is written only when that reports
        ' changes.
        If db.EndEditBindingContext("") = OBROTRA.DBUpdateHelper.BindingEndEditResult.HasChanges Then
            db.SaveDS2DBConcurrencyOverwrite(
                                                     Prm_ResultDS, '데이터셋
                                                     m_amBlackNewCustomer, '업데이트에 사용되는 어댑터 매니저와 어댑터 매니저 사용하지 않을경우 돌려받을  업데이트된 어댑터
                                                     "", 'Action Description
                                                     l_ResRow, '업데이트 된줄수
                                                     Nothing) ' 트랜젝션
        End If

        db = Nothing
        ' True is returned whether or not anything was written.
        Return True
    End Function

End Class
