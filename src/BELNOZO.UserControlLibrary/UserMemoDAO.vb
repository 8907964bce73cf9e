' Reads a user's memos and writes edits back through one database helper bound to the "UserInfo"
' connection. UserMemoDS passes the field m_amUserMemo to MakeDataSet, and SaveUserMemo saves
' through that same field, so a load is expected before a save. Memos come back newest first.
Imports System.Text

Public Class UserMemoDAO
    Dim database As New BELNOZO.CommonLibrary.DataBaseLibrary
    Dim m_amUserMemo As OBROTRA.AdapterManager.SQLUpdatableAdapterManager

    Sub New()
        database.SetDBMakeConnection(G_OKChartCF.GetConnection("UserInfo"))
    End Sub

    Friend Function UserMemoDS(ByVal Prm_KEY As String) As DataSet
        Dim com As New SqlClient.SqlCommand

        Dim strQuery As New StringBuilder

        strQuery.Append(" SELECT * FROM UserMemo ")
        strQuery.Append(" WHERE UserID = @UserID")
        strQuery.Append(" ORDER by MemoRegDte DESC ")

        com.CommandText = strQuery.ToString()
        ' A Nothing key is sent as an empty string, so it matches only rows whose UserID is empty.
        com.Parameters.AddWithValue("@UserID", If(Prm_KEY, ""))
        Return database.MakeDataSet(True, com, "PK", "tUserMemo", m_amUserMemo, "")
    End Function


    Friend Function SaveUserMemo(ByVal Prm_ResultDS As DataSet, ByVal Prm_Context As BindingContext) As Boolean
        '변경확인
        Dim DBUpdateHelper As New OBROTRA.DBUpdateHelper.DBUpdateHelper
        ' Only the first table's binding manager is used, so edits still pending there are ended
        ' before saving.
        DBUpdateHelper.BindingManagerBase = Prm_Context(Prm_ResultDS.Tables(0))

        ' If ending the edit fails, nothing is written and False is returned; otherwise the
        ' rows-affected count is ignored and True is returned.
        If DBUpdateHelper.EndEditBindingContext("") = OBROTRA.DBUpdateHelper.BindingEndEditResult.Seccess Then
            '디비에 저장
            Dim intRowAffected As Integer
            DBUpdateHelper.SaveDS2DBConcurrencyOverwrite(Prm_ResultDS, _
                                                        m_amUserMemo, _
                                                        "", _
                                                        intRowAffected, _
                                                        Nothing _
                                                        )
        Else
            Return False
        End If
        DBUpdateHelper = Nothing
        Return True
    End Function
End Class
