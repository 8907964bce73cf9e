''' <summary>
''' Reads and writes group messages in the master database. Each master row in GrpMsgMst can own
''' child message rows in GrpMsgCMst, linked by GrpPK. The class also reads one customer row. The
''' constructor opens its connection from the shared G_OKChartCF factory, so that factory must be
''' set before an instance is created. GrpMsgMstDS and GrpMsgCMstDS load updatable datasets through
''' the same adapter-manager fields that SaveGrpMsgMst and SaveGrpMsgCMst later pass to the update
''' helper, so each load and save pair shares one field on the same instance.
''' </summary>
Friend Class GrpMsgDAO
    Private database As CommonLibrary.DataBaseLibrary

    Private m_amGrpMsgMst As OBROTRA.AdapterManager.SQLUpdatableAdapterManager
    Private m_amGrpMsgCMst As OBROTRA.AdapterManager.SQLUpdatableAdapterManager

    Public Sub New()
        Me.database = New CommonLibrary.DataBaseLibrary
        database.SetDBMakeConnection(G_OKChartCF.GetConnection("MasterDB"))
    End Sub


    ''' <summary>
    ''' 해당환자의 정보 
    ''' </summary>
    Friend Function CustomerDS(ByVal Prm_CustomerPK As Integer) As DataSet
        Dim SelectCommand As New SqlClient.SqlCommand
        Dim SQLString As New System.Text.StringBuilder
        SQLString.Append("  SELECT  Customer_PK ,sn ,name ")
        ' A sex value of 0 maps to '여'. Any other value, NULL included, falls to ELSE and maps to
        ' '남'.
        SQLString.Append(", CASE sex WHEN  0 THEN '여' ELSE '남' END  AS sex ")
        ' CHAR(5) of style 10 keeps only the mm-dd part, so the year difference is lowered by one
        ' until this year's birthday is reached. For someone born in August, asked in March, the
        ' result is the year difference minus one.
        SQLString.Append(", Year(GETDATE()) - Year(Birth) + (CASE WHEN CONVERT(CHAR(5),GETDATE(),10) >= CONVERT(Char(5),Birth,10) Then 0 Else -1 End ) As age ")
        SQLString.Append(", birth ,tel ,cell,  recent, TreatCurrent, SMSRefuse ")
        SQLString.Append(" FROM [MasterDB].[dbo].[CUSTOMER] ")
        SQLString.Append(" WHERE Customer_PK =" & Prm_CustomerPK)

        SelectCommand.CommandText = SQLString.ToString()

        Return database.MakeDataSet(False, SelectCommand, _
                                          "Customer_Pk", "tCustomer", Nothing, "")
    End Function

    Friend Function SelectGrpMsg(ByVal GrpName As String) As DataSet
        Dim SelectCommand As New SqlClient.SqlCommand
        Dim SQLString As New System.Text.StringBuilder
        SQLString.Append(" SELECT * FROM GrpMsgCMst ")
        SQLString.Append(" WHERE GrpPK IN( ")
        SQLString.Append("    SELECT PK FROM GrpMsgMst " & _
                                " WHERE GRPNAME  = @GrpName) ")
        ' A Nothing name is sent as an empty string, so the parameter is always present when the
        ' query runs.
        SelectCommand.Parameters.AddWithValue("@GrpName", If(GrpName, String.Empty))
        SelectCommand.CommandText = SQLString.ToString()

        Return database.MakeDataSet(False, SelectCommand, _
                                          "PK", "SGrpMsgCMst", Nothing, "")
    End Function

    Friend Function SelectGrpMsgMst(ByVal Prm_Catalog As String) As DataSet
        Dim SelectCommand As New SqlClient.SqlCommand
        Dim SQLString As New System.Text.StringBuilder
        SQLString.Append(" SELECT * FROM GrpMsgMst ")
        ' Prm_Catalog must not be Nothing, since its Length is read. An empty catalog limits the
        ' result to the '모두' rows only.
        If Prm_Catalog.Length > 0 Then
            SQLString.Append(" WHERE (Catalog = @Catalog OR Catalog ='모두') ")
            SelectCommand.Parameters.AddWithValue("@Catalog", Prm_Catalog)
        Else
            SQLString.Append(" WHERE Catalog ='모두'")
        End If
        ' Both branches above end inside a WHERE clause, so this AND joins validly. It keeps only
        ' masters that have at least one child row.
        SQLString.Append(" AND pk IN ( SELECT GrpPK FROM GrpMsgcMst) ")
        SQLString.Append(" ORDER BY Seq  ")
        SelectCommand.CommandText = SQLString.ToString()

        Return database.MakeDataSet(False, SelectCommand, _
                                          "PK", "SGrpMsgMst", Nothing, "")
    End Function

    Friend Function GrpMsgCMstDS(ByVal Prm_GrpPK As Integer) As DataSet
        Dim SelectCommand As New SqlClient.SqlCommand
        Dim SQLString As New System.Text.StringBuilder
        SQLString.Append(" Select * FROM GrpMsgCMst ")
        SQLString.Append(" WHERE GrpPK =" & Prm_GrpPK)
        SQLString.Append(" ORDER BY WriteTime ")
        SelectCommand.CommandText = SQLString.ToString()

        ' True together with m_amGrpMsgCMst makes the dataset updatable. SaveGrpMsgCMst later
        ' writes it back through that same field.
        Return database.MakeDataSet(True, SelectCommand, _
                                          "PK", "GrpMsgCMst", m_amGrpMsgCMst, "")
    End Function

    Friend Function GrpMsgMstDS() As DataSet
        Dim SelectCommand As New SqlClient.SqlCommand
        Dim SQLString As New System.Text.StringBuilder
        SQLString.Append(" Select * FROM GrpMsgMst ")
        SQLString.Append(" ORDER BY Seq ")
        SelectCommand.CommandText = SQLString.ToString()

        Return database.MakeDataSet(True, SelectCommand, _
                                          "PK", "GrpMsgMst", m_amGrpMsgMst, "")
    End Function

    ''' <summary>
    ''' Runs as one batch. It removes masters whose GrpName is blank or only spaces, and children
    ''' whose Message is blank or only spaces. Rows holding NULL in those columns don't match
    ''' RTrim(...) = '' and are kept.
    ''' </summary>
    Friend Sub DeleteGrpMsg()
        Dim SqlCommand As New SqlClient.SqlCommand
        Dim SQLString As New System.Text.StringBuilder
        SQLString.Append(" DELETE  FROM GrpMsgMst   ")
        SQLString.Append(" WHERE RTrim(GrpName) = '' ")
        SQLString.Append(" ;DELETE  FROM GrpMsgCMst   ")
        SQLString.Append(" WHERE RTrim(Message) = '' ")
        SqlCommand.CommandText = SQLString.ToString
        database.ExecNonQuery(SqlCommand)
    End Sub

    ''' <summary>
    ''' Removes only the child rows of one group. The master row in GrpMsgMst is left for the caller
    ''' to delete.
    ''' </summary>
    Friend Sub DeleteGrpMsgChild(ByVal Prm_GrpPK As Integer)
        Dim SqlCommand As New SqlClient.SqlCommand
        Dim SQLString As New System.Text.StringBuilder
        '자식 먼저 지우고 나서 
        SQLString.Append(" ;DELETE  FROM GrpMsgCMst   ")
        SQLString.Append(" WHERE GrpPK = " & Prm_GrpPK)
        SqlCommand.CommandText = SQLString.ToString
        database.ExecNonQuery(SqlCommand)
    End Sub

    Friend Function SaveGrpMsgMst(ByVal Prm_ResultDS As DataSet, _
                                           ByVal Prm_Context As BindingContext) As Boolean
        Dim dbUpd As New OBROTRA.DBUpdateHelper.DBUpdateHelper()
        ' Table 0 of the dataset must be the table bound on the form through Prm_Context, because
        ' its binding manager is the one whose pending edit gets ended.
        dbUpd.BindingManagerBase = Prm_Context.Item(Prm_ResultDS.Tables(0))
        Dim nRowCount As Integer
        ' Rows are written only when ending the current edit succeeds. Otherwise nothing is saved,
        ' yet True is still returned below.
        If dbUpd.EndEditBindingContext("") = OBROTRA.DBUpdateHelper.BindingEndEditResult.Success Then
            dbUpd.SaveDS2DBConcurrencyOverwrite(Prm_ResultDS, m_amGrpMsgMst, "", nRowCount, Nothing)
        End If

        dbUpd = Nothing

        Return True
    End Function

    Friend Function SaveGrpMsgCMst(ByVal Prm_ResultDS As DataSet, _
                                           ByVal Prm_Context As BindingContext) As Boolean
        Dim dbUpd As New OBROTRA.DBUpdateHelper.DBUpdateHelper()
        dbUpd.BindingManagerBase = Prm_Context.Item(Prm_ResultDS.Tables(0))

        Dim nRowCount As Integer
        ' As in SaveGrpMsgMst, the write happens only after a successful EndEdit, and True is
        ' returned whether or not it ran.
        If dbUpd.EndEditBindingContext("") = OBROTRA.DBUpdateHelper.BindingEndEditResult.Success Then
            dbUpd.SaveDS2DBConcurrencyOverwrite(Prm_ResultDS, m_amGrpMsgCMst, "", nRowCount, Nothing)
        End If


        dbUpd = Nothing

        Return True
    End Function

End Class
