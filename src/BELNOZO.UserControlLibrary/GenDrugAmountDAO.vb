' Reads and writes the tdic4gendrugamount table through one shared instance whose database helper
' is bound to the MasterDB connection at construction. Queries are built as SqlCommand text and
' run through DataBaseLibrary. The list query and the save both receive the m_amGenDrugAmount
' field, and InsertGenDrugAmountVO loads the full table through the list query before adding a row
' and saving it. CheckDrugamountDSCount answers both key lookups and duplicate checks, depending
' on whether the VO carries a KeySign.
Imports BELNOZO.CommonLibrary
Imports System.Text

Public Class GenDrugAmountDAO
    
    Private database As New BELNOZO.CommonLibrary.DataBaseLibrary

#Region "# 일반수가 Update 어댑터매니저 설정 "

    ''' <summary>
    ''' Passed to the list query and to the save helper; the key-sign query passes Nothing instead.
    ''' </summary>
    Private m_amGenDrugAmount As OBROTRA.AdapterManager.SQLUpdatableAdapterManager

#End Region

    Public Sub New()
        ' Reads the factory from LibraryModule, so FullConnectionFactory on the command must be
        ' set before the first GetInstance, or this throws.
        database.SetDBMakeConnection(LibraryModule.G_OKChartCF.GetConnection("MasterDB"))
    End Sub

    Private Shared m As GenDrugAmountDAO
    Public Shared Function GetInstance() As GenDrugAmountDAO

        ' Created lazily on first use; its connection is fixed then, so later changes to
        ' G_OKChartCF do not reach it.
        If m Is Nothing Then
            m = New GenDrugAmountDAO
        End If
        Return m

    End Function

#Region "# 단축코드 목록 조회 "


    Friend Function GetGenDrugamountDS() As DataSet

        Dim cmd As New SqlClient.SqlCommand

        Dim sql As New StringBuilder
        sql.Append(" SELECT * FROM tdic4gendrugamount")
        sql.Append(" ORDER BY disporder")
        cmd.CommandText = sql.ToString

        ' Passes True and the adapter-manager field, unlike the key lookup, which passes False and
        ' Nothing.
        Return database.MakeDataSet(True, cmd, "PK", "tdic4gendrugamount", m_amGenDrugAmount, "")
    End Function

    Friend Function GetKeySignGenDrugamountDS(ByVal Prm_KeySign As String) As DataSet

        Dim cmd As New SqlClient.SqlCommand

        Dim sql As New StringBuilder
        sql.Append(" SELECT top 1 * FROM tdic4gendrugamount ")

        ' The literal "Firsttop1" omits the WHERE clause, so TOP 1 with ORDER BY disporder returns
        ' the first row in display order; any other value filters on KeySign through a parameter.
        If Not Prm_KeySign = "Firsttop1" Then
            sql.Append(" WHERE KeySign =  @KeySign")
            cmd.Parameters.AddWithValue("@KeySign", Prm_KeySign)
        End If

        sql.Append(" ORDER BY disporder ")
        cmd.CommandText = sql.ToString

        Return database.MakeDataSet(False, cmd, "PK", "tdic4gendrugamount", Nothing, "")
    End Function

#End Region

#Region "# 단축코드 저장 "

    Friend Function SaveGenDrugamountDS(ByVal Prm_GenDrugamountDS As DataSet) As Boolean

        Dim AffectedRCount As Integer

        ' Saves under the first table's name, using the same adapter-manager field as the list
        ' query.
        Return New OBROTRA.DBUpdateHelper.DBUpdateHelper().SaveDS2DB(Prm_GenDrugamountDS, Me.m_amGenDrugAmount, Prm_GenDrugamountDS.Tables(0).TableName, AffectedRCount)

    End Function

#End Region

#Region "# 단축코드 존재 조회 "
    Friend Function CheckDrugamountDSCount(ByVal Prm_VO As GenDrugAmountVO) As Integer

        Dim cmd As New System.Data.SqlClient.SqlCommand
        Dim sql As New StringBuilder
        Dim LastReceiptID As Integer = 0

        Try
            sql.Append(" SELECT Count(*) FROM tdic4gendrugamount ")

            ' A VO with a KeySign counts rows with that key; otherwise it counts rows equal on all
            ' five values, which are appended to the SQL text.
            If Prm_VO.KeySign IsNot Nothing Then
                sql.Append(" WHERE KeySign =  @KeySign")
                cmd.Parameters.AddWithValue("@KeySign", Prm_VO.KeySign)
            Else
                sql.Append(" WHERE ChupSu =  " & Prm_VO.ChupSu)
                sql.Append(" AND Weight = " & Prm_VO.Weight)
                sql.Append(" AND DAYTU = " & Prm_VO.DAYTU)
                sql.Append(" AND TxCount = " & Prm_VO.TxCount)
                sql.Append(" AND PakSu = " & Prm_VO.PakSu)
            End If


            cmd.CommandText = sql.ToString
            database.GetScalarItem(cmd, LastReceiptID, "")

            Return LastReceiptID

        Catch ex As Exception
            OBROTRA.OKChart.Tool.OKChartCustomMsgBox.OKChartMsgBox(ex.ToString(), MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "OKChart", OBROTRA.OKChart.Tool.OKChartCustomMsgBox.NoticeLevel.NOTIVELEVEL_1)
            ' Returning 1 on error makes callers treat the check as a match: the key lookup then
            ' tries to load the row, and the append refuses to insert.
            Return 1
        End Try

    End Function
#End Region

#Region "# 단축코드 추가 "

    Friend Function InsertGenDrugAmountVO(ByVal Prm_VO As GenDrugAmountVO) As Boolean

        ' Loads the whole table, outside the Try, so a failure here goes to the caller's handler.
        Dim GenDrugAmountDS As DataSet = GetGenDrugamountDS()
        Dim NewRow As DataRow

        Try

            NewRow = GenDrugAmountDS.Tables(0).NewRow
            NewRow.Item("ChupSu") = Prm_VO.ChupSu
            NewRow.Item("Weight") = Prm_VO.Weight
            NewRow.Item("DAYTU") = Prm_VO.DAYTU
            NewRow.Item("TxCount") = Prm_VO.TxCount
            NewRow.Item("PakSu") = Prm_VO.PakSu
            ' Appends at the end: one above the largest disporder, or 1 when no row has a disporder.
            ' Rows with a null disporder are ignored.
            Dim lastOrder As Object = GenDrugAmountDS.Tables(0).Compute("MAX(disporder)", "")
            ' For example, existing orders 1, 2 and 5 give 6.
            NewRow.Item("disporder") = If(IsDBNull(lastOrder), 0, CInt(lastOrder)) + 1
            GenDrugAmountDS.Tables(0).Rows.Add(NewRow)

            ' Returns the save helper's Boolean result directly.
            Return SaveGenDrugamountDS(GenDrugAmountDS)
            
        Catch ex As Exception
            OBROTRA.OKChart.Tool.OKChartCustomMsgBox.OKChartMsgBox(ex.ToString(), MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "OKChart", OBROTRA.OKChart.Tool.OKChartCustomMsgBox.NoticeLevel.NOTIVELEVEL_1)
            Return False
        End Try

    End Function

#End Region

End Class
