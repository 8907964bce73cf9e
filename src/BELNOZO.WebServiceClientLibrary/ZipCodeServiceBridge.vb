Imports System.Text

''' <summary>
''' 도로명주소 검색 서비스(open API)와 우편번호 서비스를 HTTP 로 불러 결과를 DataSet 으로 돌려준다.
''' 주소는 My.Settings 의 JusoSearchUrl, ZipCodeServiceUrl.
''' </summary>
Public Class ZipCodeServiceBridge
    Implements IDisposable

    '도로명주소 검색은 한 페이지 50건 (RoadNameAddressUserControl.ViewPageButton)
    Private Const COUNT_PER_PAGE As Integer = 50

    ''' <summary>
    ''' One client serves every request, with UTF-8 set so the Korean text in the XML replies is
    ''' decoded correctly; Dispose releases it.
    ''' </summary>
    Private m_Client As New WebClient With {.Encoding = Encoding.UTF8}

    ''' <summary>
    ''' 도로명주소 검색 open API. 오류는 던지지 않고 errorCode, errorMessage 에 담는다.
    ''' </summary>
    Public Function SearchJusoOpenAPI(ByVal Prm_Page As Integer, ByVal Prm_Keyword As String, ByVal Prm_Region As String) As ZIpCodeVO
        Dim vResult As New ZIpCodeVO
        Try
            ' With page 2 this requests "?currentPage=2&countPerPage=50&keyword=…&region=…" on the
            ' search URL, and values are escaped by Request.
            Dim xResult = Request(My.Settings.JusoSearchUrl,
                                  "currentPage", Prm_Page, "countPerPage", COUNT_PER_PAGE,
                                  "keyword", Prm_Keyword, "region", Prm_Region)
            vResult.errorCode = xResult.<results>.<common>.<errorCode>.Value
            vResult.errorMessage = xResult.<results>.<common>.<errorMessage>.Value
            ' A download, XML or conversion failure anywhere in these steps goes to the Catch
            ' block instead of reaching the caller.
            vResult.totalCount = CInt(xResult.<results>.<common>.<totalCount>.Value)
            vResult.juso = MakeJusoDS(xResult)
        Catch ex As Exception
            ' juso is not set on failure and stays Nothing, so callers must check errorCode before
            ' reading the DataSet.
            vResult.errorCode = "-1"
            vResult.errorMessage = ex.Message
            vResult.totalCount = 0
        End Try
        Return vResult
    End Function

    ''' <summary>
    ''' 우편번호 서비스 검색. Prm_Type 1 = 도로명+건물번호, 0 = 동(읍면)+지번, 2 = 동(읍면)+건물명
    ''' </summary>
    Public Function GetZipCodeDS(ByVal Prm_Type As Integer, ByVal Prm_Keyword As String, ByVal Prm_Region As String) As DataSet
        ' Prm_Type travels as an Object and is turned into text by CStr in Request, e.g. 1 becomes
        ' "searchType=1".
        Return MakeJusoDS(ServiceRequest("search", "searchType", Prm_Type, "keyword", Prm_Keyword, "region", Prm_Region))
    End Function

    Public Function GetRoadCount(ByVal Prm_Keyword As String, ByVal Prm_Region As String) As Integer
        ' Only common/totalCount of the reply is read.
        Return CInt(ServiceRequest("roadcount", "keyword", Prm_Keyword, "region", Prm_Region).<results>.<common>.<totalCount>.Value)
    End Function

    Public Function GetRoadDS(ByVal Prm_Keyword As String, ByVal Prm_Region As String) As DataSet
        Return MakeJusoDS(ServiceRequest("road", "keyword", Prm_Keyword, "region", Prm_Region))
    End Function

    ''' <summary>
    ''' 우편번호 서비스는 errorCode 가 "0" 이 아니면 예외
    ''' </summary>
    Private Function ServiceRequest(ByVal Prm_Method As String, ByVal ParamArray Prm_Query() As Object) As XDocument
        ' TrimEnd lets the setting end with or without "/", and both give exactly one slash before
        ' the method name.
        Dim xResult = Request(My.Settings.ZipCodeServiceUrl.TrimEnd("/"c) & "/" & Prm_Method, Prm_Query)
        ' A reply without errorCode also throws, because VB compares the missing value as an empty
        ' string, which differs from "0".
        If xResult.<results>.<common>.<errorCode>.Value <> "0" Then
            Throw New WebException(xResult.<results>.<common>.<errorMessage>.Value)
        End If
        Return xResult
    End Function

    ''' <summary>
    ''' Prm_Query 는 이름, 값, 이름, 값 ... 순서
    ''' </summary>
    Private Function Request(ByVal Prm_Url As String, ByVal ParamArray Prm_Query() As Object) As XDocument
        Dim sbQuery As New StringBuilder
        ' Names and values are read in pairs: six items give i = 0, 2, 4. With no items, no query
        ' string is added, and an odd last name is dropped.
        For i As Integer = 0 To Prm_Query.Length - 2 Step 2
            ' Only values are escaped; names are appended exactly as passed.
            sbQuery.Append(If(i = 0, "?", "&")).Append(Prm_Query(i)).Append("=").Append(Uri.EscapeDataString(CStr(Prm_Query(i + 1))))
        Next
        Return XDocument.Parse(m_Client.DownloadString(Prm_Url & sbQuery.ToString()))
    End Function

    Private Function MakeJusoDS(ByVal Prm_Result As XDocument) As DataSet
        Dim dsJuso As New DataSet
        Dim dtJuso As DataTable = dsJuso.Tables.Add("juso")
        dtJuso.Columns.Add("우편번호")
        dtJuso.Columns.Add("도로명주소")
        dtJuso.Columns.Add("지번주소")
        ' With no juso elements the table is still returned, empty but with its three string
        ' columns.
        For Each xJuso In Prm_Result.<results>.<juso>
            dtJuso.Rows.Add(xJuso.<zipNo>.Value, xJuso.<roadAddr>.Value, xJuso.<jibunAddr>.Value)
        Next
        Return dsJuso
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        m_Client.Dispose()
    End Sub
End Class
