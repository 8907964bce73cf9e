''' <summary>
''' 도로명주소 검색 결과. errorCode "0" 이 정상이고, juso 의 첫 테이블에 우편번호, 도로명주소, 지번주소가 있다.
''' </summary>
Public Class ZIpCodeVO
    Public Property errorCode As String = ""
    Public Property errorMessage As String = ""
    Public Property totalCount As Integer
    Public Property juso As DataSet
End Class
