' Reads and writes the PersonInfoAgreement rows that hold a customer's signature image and consent
' fields, using a DataBaseLibrary bound to the "MasterDB" connection. A caller can count a
' customer's rows with CustomPKCheck, then call InsertPERSONINFOAGREEMENT with "UPDATE" or another
' type. That method loads the customer's rows into a DataSet, edits or adds one row, and saves
' through the same adapter manager field that the load was given. Failures are shown to the user
' in message boxes instead of being thrown.
Imports BELNOZO.CommonLibrary
Imports OBROTRA.OKChart.Tool
Imports System.Data.SqlClient
Imports OBROTRA.AdapterManager
Imports OBROTRA.DBUpdateHelper
Imports System.Text

Friend Class ImageSignDAO
    Private database As DataBaseLibrary
    ''' <summary>
    ''' Shared by loading and saving: InsertPERSONINFOAGREEMENT passes it to MakeDataSet first and
    ''' then to SaveDS2DB.
    ''' </summary>
    Dim m_amPersonInfoAgreement As SQLUpdatableAdapterManager
    Public Sub New()
        database = New DataBaseLibrary
        database.SetDBMakeConnection(LibraryModule.G_OKChartCF.GetConnection("MasterDB"))
    End Sub

    Friend Function CustomPKCheck(ByVal Prm_CustomerPK As Integer) As Integer
        Dim sqlcmd As SqlCommand = New SqlCommand
        Dim builder As StringBuilder = New StringBuilder
        Dim returnKey As Object = Nothing
        Dim errmsg As String = ""
        builder.Append(" SELECT Count(Customer_PK) FROM PersonInfoAgreement ")
        builder.Append(" WHERE Customer_PK = @P1 ")
        sqlcmd.CommandText = builder.ToString()
        sqlcmd.Parameters.Add("@P1", SqlDbType.Int).Value = Prm_CustomerPK
        ' Fills returnKey with the count and errmsg with any error text, both through their
        ' arguments.
        database.GetScalarItem(sqlcmd, returnKey, errmsg)
        If errmsg <> "" Then
            MsgBox(errmsg)
        End If
        ' If the query failed and returnKey stayed Nothing, CInt gives 0, the same as a customer
        ' with no agreement row.
        Return CInt(returnKey)
    End Function


    Friend Function PersonInfoAgreementDS(ByVal Prm_CustomPK As Integer) As DataSet
        Dim sqlcmd As SqlCommand = New SqlCommand
        Dim builder As StringBuilder = New StringBuilder
        builder.Append(" SELECT * FROM PERSONINFOAGREEMENT WHERE Customer_PK = @P1 ")
        sqlcmd.CommandText = builder.ToString()
        sqlcmd.Parameters.Add("@P1", SqlDbType.Int).Value = Prm_CustomPK
        ' The table is named tPERSONINFOAGREEMENT with PK as its key column; the save step looks
        ' the table up by this name.
        Return database.MakeDataSet(True, sqlcmd, "PK", "tPERSONINFOAGREEMENT", m_amPersonInfoAgreement, "")
    End Function

    Private Function PersonInfoAgreementDS() As DataSet
        Dim sqlcmd As SqlCommand = New SqlCommand
        Dim builder As StringBuilder = New StringBuilder
        builder.Append(" SELECT * FROM PERSONINFOAGREEMENT WHERE PK = 0 ")
        sqlcmd.CommandText = builder.ToString()
        Return database.MakeDataSet(True, sqlcmd, "PK", "tPERSONINFOAGREEMENT", m_amPersonInfoAgreement, "")
    End Function

    Friend Function InsertPERSONINFOAGREEMENT(ByVal Prm_Type As String, ByVal Prm_hRow As Hashtable, ByVal Prm_Image As Byte()) As Boolean
        ' This runs before the Try, so a missing or non-numeric "customerpk" entry raises to the
        ' caller instead of returning False.
        Dim ds As DataSet = PersonInfoAgreementDS(CInt(Prm_hRow("customerpk")))
        Dim errmsg As Integer
        Try      '마스터 로우
            Dim newrow As DataRow
            ' The comparison is exact and case-sensitive; any other value, "update" included, adds
            ' a new row.
            If Prm_Type = "UPDATE" Then
                ' Only the first loaded row is edited; with no row for the customer, Rows(0)
                ' throws and the method returns False.
                With ds.Tables(0).Rows(0)
                    .Item("RequesterName") = Prm_hRow("RequesterName")
                    .Item("RequesterSSN") = Prm_hRow("RequesterSSN")
                    .Item("SignImage") = Prm_Image
                    .Item("Addressee") = Prm_hRow("Addressee")
                    .Item("Reg_date") = Prm_hRow("Reg_date")
                    ' Several Hashtable keys differ from the column names, such as SignVersion for
                    ' version and the Attorney keys for the agent columns.
                    .Item("version") = Prm_hRow("SignVersion")
                    .Item("대리인관계") = Prm_hRow("AttorneyRalation")
                    .Item("대리인연락처") = Prm_hRow("AttorneyContact")
                    .Item("대리인성명") = Prm_hRow("AttorneyName")
                    .Item("Sign동의함") = Prm_hRow("Sign동의함")
                    .Item("Sign동의안함") = Prm_hRow("Sign동의안함")
                End With
            Else

                newrow = ds.Tables("tPERSONINFOAGREEMENT").NewRow
                newrow("Customer_PK") = Prm_hRow("customerpk")
                newrow("RequesterName") = Prm_hRow("RequesterName")
                newrow("RequesterSSN") = Prm_hRow("RequesterSSN")
                newrow("SignImage") = Prm_Image
                newrow("Addressee") = Prm_hRow("Addressee")
                newrow("Reg_date") = Prm_hRow("Reg_date")
                newrow("version") = Prm_hRow("SignVersion")
                newrow("대리인관계") = Prm_hRow("AttorneyRalation")
                newrow("대리인연락처") = Prm_hRow("AttorneyContact")
                newrow("대리인성명") = Prm_hRow("AttorneyName")
                newrow("Sign동의함") = Prm_hRow("Sign동의함")
                newrow("Sign동의안함") = Prm_hRow("Sign동의안함")
                ds.Tables("tPERSONINFOAGREEMENT").Rows.Add(newrow)
            End If

            '데이터베이스 업데이트
            Return New DBUpdateHelper().SaveDS2DB(ds, m_amPersonInfoAgreement, "tPERSONINFOAGREEMENT", errmsg)
        Catch ex As Exception
            ' Every exception ends here, whether from the database or the data, and the message
            ' shown includes the exception's own text.
            OKChartCustomMsgBox.OKChartMsgBox("OKChart DB 연결이 실패했습니다." & vbCrLf & ex.Message, MsgBoxStyle.Information, "OKChart", OKChartCustomMsgBox.NoticeLevel.Minor)
            ' Also returned when the UPDATE path finds no row to edit.
            Return False
        End Try
    End Function
End Class
