' Reads postal-code rows whose DONG starts with the search text, through a DataBaseLibrary that is
' connected once per instance.
Imports System.Data.SqlClient
Imports System.Text
Imports BELNOZO.CommonLibrary

Friend Class ZipCodeDAO
    Dim database As New DataBaseLibrary

    Public Sub New()
        ' G_OKChartCF must be set beforehand, because the connection is taken from it during
        ' construction.
        database.SetDBMakeConnection(LibraryModule.G_OKChartCF.GetConnection("Holiday"))

    End Sub

    Friend Function ZiCodeDS(ByVal Prm_Search As String) As DataSet

        Dim sqlCommand As New SqlClient.SqlCommand
        Dim szQuery As New StringBuilder

        szQuery.Append(" SELECT ID, ZIPCode, SIDO + ' ' + GUGUN + ' ' + DONG as Address, BUNJI FROM zipcode ")
        szQuery.Append(" WHERE DONG LIKE @Search  ORDER BY ZIPCode")
        '우편번호 LIKE 검색 오류 수정(20120807)


        sqlCommand.CommandText = szQuery.ToString
        ' Appending % turns the search into a prefix match: "Sin" becomes "Sin%".
        sqlCommand.Parameters.AddWithValue("@Search", Prm_Search & "%")

        Return database.MakeDataSet(False, sqlCommand, "ID", "ZIPCode", Nothing, "")
    End Function

End Class
