' Builds two customer lists around one customer from the MasterDB connection, each row pairing
' customer details with visit counts and money totals summed from receipts. FamilyDS returns the
' customer plus others sharing its family registration value, while SuggestDS returns customers
' whose suggcustPK points at that customer. Both assemble a SELECT in a StringBuilder, optionally
' limit receipts to a TxDate range when the type is "PERIOD", and pass the command to MakeDataSet
' keyed on Customer_PK. The constructor must run first, since it opens the connection both queries
' use.
Imports OBROTRA.OKChart.Tool
Imports BELNOZO.CommonLibrary
Imports OBROTRA.AdapterManager
Imports System.Text
Imports System.Data
Imports System.Data.SqlClient

Friend Class OtherPeopleAccountInfoDAO

    Private database As DataBaseLibrary

    Private m_amBlackNewCustomer As SQLUpdatableAdapterManager

    Friend Function FamilyDS(ByVal Prm_Type As String, ByVal Prm_CustomerPK As Integer, ByVal Prm_StartDate As String, ByVal Prm_EndDate As String) As DataSet
        Dim cmd As New SqlClient.SqlCommand
        Dim sb As New StringBuilder

        Dim ErrMsg As String = ""

        '#### Tip ####'
        '기타사람 합계에 카드 지출액이 집계되지 않아서 Sum에 Bonin_Money 를 더해준다'

        sb.Append(" SELECT o.Customer_PK AS Customer_PK, Name, SN,  reg_date, vip, VCount, Bonin_Money, CheongGu_Money, General_Money, TotalMoney ")
        sb.Append("    ,CASE sex WHEN 1 THEN '남' WHEN 0 THEN '여' ELSE '' END as sex ")
        ' Age is the year difference, reduced by one if today's mm-dd sorts before the birth
        ' mm-dd; for example, born 1990-08-15 and today 2024-03-01 gives 34 - 1 = 33.
        sb.Append("    ,YEAR(GETDATE()) - YEAR(Birth) + (CASE WHEN CONVERT(CHAR(5),GETDATE(),10) >= CONVERT(CHAR(5),Birth,10) THEN 0 ELSE -1 END )as birth ")
        sb.Append(" FROM  customer o   ")
        ' The outer join keeps customers with no receipts, leaving their count and money columns
        ' NULL.
        sb.Append("    LEFT OUTER JOIN    ")
        sb.Append("   ( SELECT Customer_PK, Count(Customer_PK) AS VCount, SUM(Bonin_Money) AS Bonin_Money, SUM(CheongGu_Money) AS CheongGu_Money, ")
        sb.Append("           SUM(General_Money) AS General_Money,  ")
        sb.Append("           SUM(Bonin_Money+ CheongGu_Money + General_Money )as TotalMoney ")
        sb.Append("     FROM receipt ")

        ' Any other type sums every receipt, and the date parameters are added only when their
        ' placeholders are in the text.
        If Prm_Type = "PERIOD" Then
            sb.Append("  WHERE TxDate BETWEEN @StartDate AND @EndDate")
            ' A Nothing date is sent as an empty string.
            cmd.Parameters.AddWithValue("@StartDate", If(Prm_StartDate, ""))
            cmd.Parameters.AddWithValue("@EndDate", If(Prm_EndDate, ""))
        End If

        sb.Append("     GROUP BY Customer_PK) r ")

        sb.Append("   ON o.Customer_PK = r.Customer_PK  ")

        '같은 회원이중에 regFamily가 같은게 있으면
        sb.Append("     WHERE regFamily in( SELECT regFamily  FROM customer WHERE Customer_PK =" & Prm_CustomerPK & " AND  regFamily is not Null AND  regFamily <> '0' ) ")
        sb.Append("     OR o.Customer_PK =" & Prm_CustomerPK)

        ' The requested customer sorts first, then the rest by Birth ascending.
        sb.Append("     order by  case when o.Customer_PK in (" & Prm_CustomerPK & ") then 0 else 1 end, Birth")

        cmd.CommandText = sb.ToString
        Return Me.database.MakeDataSet(False, cmd, "Customer_PK", "tFamily", Nothing, ErrMsg)
    End Function
    '기타사람 서비스 추천  선물 추가
    Friend Function SuggestDS(ByVal Prm_Type As String, ByVal Prm_CustomerPK As Integer, ByVal Prm_StartDate As String, ByVal Prm_EndDate As String) As DataSet
        Dim cmd As New SqlClient.SqlCommand
        Dim sb As New StringBuilder

        Dim ErrMsg As String = ""

        sb.Append(" SELECT o.Customer_PK AS Customer_PK, Name, SN,  reg_date, vip, VCount, Bonin_Money, CheongGu_Money, General_Money, TotalMoney ")
        sb.Append("    ,CASE sex WHEN 1 THEN '남' WHEN 0 THEN '여' ELSE '' END as sex ")
        sb.Append("    ,YEAR(GETDATE()) - YEAR(Birth) + (CASE WHEN CONVERT(CHAR(5),GETDATE(),10) >= CONVERT(CHAR(5),Birth,10) THEN 0 ELSE -1 END )as birth ")
        sb.Append(" FROM  customer o   ")
        sb.Append("    LEFT OUTER JOIN    ")
        sb.Append("   ( SELECT Customer_PK, Count(Customer_PK) AS VCount, SUM(Bonin_Money) AS Bonin_Money, SUM(CheongGu_Money) AS CheongGu_Money, ")
        sb.Append("           SUM(General_Money) AS General_Money , ")
        sb.Append("           SUM(Bonin_Money+ CheongGu_Money + General_Money )as TotalMoney ")
        sb.Append("     FROM receipt ")
        ' Receipts are summed only for customers who have a nonzero suggcustPK, the only ones the
        ' outer filter can keep.
        sb.Append("     WHERE Customer_PK IN(SELECT Customer_PK FROM customer WHERE ISNULL(suggcustPK , 0 ) <> 0 ) ")

        If Prm_Type = "PERIOD" Then
            ' Joined with AND because this subquery already has a WHERE.
            sb.Append("  AND TxDate BETWEEN @StartDate AND @EndDate")
            cmd.Parameters.AddWithValue("@StartDate", If(Prm_StartDate, ""))
            cmd.Parameters.AddWithValue("@EndDate", If(Prm_EndDate, ""))
        End If

        sb.Append("     GROUP BY Customer_PK) r ")

        sb.Append("   ON o.Customer_PK = r.Customer_PK  ")
        sb.Append("     WHERE ISNULL(suggcustPK , 0 ) <> 0  AND o.suggcustPK =" & Prm_CustomerPK)

        sb.Append("     ORDER BY suggcustPK ")


        cmd.CommandText = sb.ToString
        Return Me.database.MakeDataSet(False, cmd, "Customer_PK", "tSuggest", Nothing, ErrMsg)
    End Function

    ''' <summary>
    ''' Opens the MasterDB connection from the global factory, which must be set before any instance
    ''' is created.
    ''' </summary>
    Friend Sub New()
        Me.database = New DataBaseLibrary
        Me.database.SetDBMakeConnection(G_OKChartCF.GetConnection("MasterDB"))
    End Sub
End Class
