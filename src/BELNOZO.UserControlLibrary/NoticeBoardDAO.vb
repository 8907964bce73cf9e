' Reads and writes a single shared memo kept in the tResvMemo table, over a connection taken from
' G_OKChartCF under the name "UserInfo". CheckMemo counts the rows, GetMemo reads the Memo column,
' and SaveMemo calls CheckMemo first to choose between updating the existing row and inserting the
' first one.
Imports System.Data.SqlClient
Imports BELNOZO.CommonLibrary
Friend Class NoticeBoardDAO
    Dim database As New BELNOZO.CommonLibrary.DataBaseLibrary
    Sub New()
        ' G_OKChartCF is read here, so it must already be assigned before any NoticeBoardDAO is
        ' created.
        database.SetDBMakeConnection(G_OKChartCF.GetConnection("UserInfo"))
    End Sub



    Friend Function CheckMemo() As Boolean
        Dim SqlCommand As New SqlCommand
        Dim sql As New System.Text.StringBuilder
        Dim Prm_Result As Object = Nothing


        ''SQL구문
        sql.Append(" SELECT COUNT(*) ")
        sql.Append(" FROM tResvMemo ")


        SqlCommand.CommandText = sql.ToString

        'SQL실행
        database.GetScalarItem(SqlCommand, Prm_Result)
        ' Any row at all makes this true, e.g. a count of 1 or 3; an empty table gives 0 and
        ' false.
        If Prm_Result > 0 Then Return True
        Return False
    End Function

    Friend Function GetMemo() As String
        Dim SqlCommand As New SqlCommand
        Dim sql As New System.Text.StringBuilder
        Dim Prm_Result As Object = Nothing

        ''SQL구문
        sql.Append(" SELECT Memo ")
        sql.Append(" FROM tResvMemo ")


        ' With no WHERE clause, the table is treated as holding one memo, not one per user or
        ' record.
        SqlCommand.CommandText = sql.ToString

        'SQL실행
        database.GetScalarItem(SqlCommand, Prm_Result)

        Return Prm_Result
    End Function

    Friend Sub SaveMemo(Prm_Memo As String)
        Dim SqlCommand As New SqlCommand
        Dim Sql As New System.Text.StringBuilder

        Try
            ' The UPDATE has no WHERE and rewrites Memo in every row, while the INSERT runs only
            ' on an empty table, so repeated saves keep a single row.
            If CheckMemo() Then
                ' 값이 있을 경우
                Sql.Append(" UPDATE tResvMemo SET ")
                Sql.Append(" Memo =  @Memo")
            Else
                ' 값이 없을 경우
                Sql.Append(" INSERT INTO tResvMemo VALUES(@Memo) ")
            End If
            SqlCommand.CommandText = Sql.ToString
            ' A Nothing memo is stored as an empty string, so the parameter never carries a null.
            SqlCommand.Parameters.AddWithValue("@Memo", If(Prm_Memo, ""))
            database.ExecNonQuery(SqlCommand)

        Catch ex As Exception
            ' Failures show a message box and are rethrown, so the caller can tell the
            ' save failed.
            MsgBox(ex.Message)
            Throw
        End Try
    End Sub

End Class
