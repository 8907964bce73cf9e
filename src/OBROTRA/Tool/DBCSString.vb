Namespace Tool
    ''' <summary>DBCS(KS C 5601, CP949) 바이트 기준 문자열 도구.</summary>
    Public Class DBCSString
        ''' <summary>CP949 바이트 수: 한글 등 ASCII 밖 글자는 2, ASCII는 1 (SMS/LMS 바이트 계산용).</summary>
        Public Shared Function DBCSLen(ByVal value As String) As Integer
            Dim length As Integer = 0
            For Each ch As Char In If(value, "")
                length += If(AscW(ch) < &H80, 1, 2)
            Next
            Return length
        End Function
    End Class
End Namespace
