Imports Infragistics.Win.UltraWinEditors

''' <summary>여러 화면이 함께 쓰는 작은 도구들.</summary>
Public Class CommonLibrary
    Private Shared m_Instance As CommonLibrary
    Private m_StartDate As UltraDateTimeEditor
    Private m_EndDate As UltraDateTimeEditor

    Public Shared Function GetInstance() As CommonLibrary
        If m_Instance Is Nothing Then m_Instance = New CommonLibrary()
        Return m_Instance
    End Function

    ''' <summary>DBNull이나 Nothing은 "", 그 밖에는 글자로.</summary>
    Public Function CheckDBNull(ByVal value As Object) As String
        If value Is Nothing OrElse IsDBNull(value) Then Return ""
        Return value.ToString()
    End Function

    ''' <summary>프로그램 폴더의 Log 폴더에 있는 fileName 파일에 시각과 함께 한 줄을 덧붙인다. 실패해도 조용히 넘어간다.</summary>
    Public Sub WriteLog(ByVal fileName As String, ByVal message As String)
        Try
            Dim folder As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Log")
            Directory.CreateDirectory(folder)
            File.AppendAllText(Path.Combine(folder, fileName), Format(Now, "yyyy-MM-dd HH:mm:ss") & " " & message & vbCrLf)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>휴대전화 번호인지 (010, 011, 016, 017, 018, 019로 시작). 세 자리가 안 되면 False.</summary>
    Public Function CellularPhoneStyleCheck(ByVal number As String) As Boolean
        If number Is Nothing OrElse number.Length < 3 Then Return False
        Return Array.IndexOf(New String() {"010", "011", "016", "017", "018", "019"}, number.Substring(0, 3)) >= 0
    End Function

    ''' <summary>기간의 시작, 끝 편집기를 기억한다. 호출한 쪽이 두 편집기의 ValueChanged에 StartValueChanged, EndValueChanged를 건다.</summary>
    Public Sub DateEventSetting(ByVal startDate As UltraDateTimeEditor, ByVal endDate As UltraDateTimeEditor)
        m_StartDate = startDate
        m_EndDate = endDate
    End Sub

    ''' <summary>시작이 끝보다 늦어지면 끝을 시작에 맞춘다.</summary>
    Public Sub StartValueChanged(ByVal sender As Object, ByVal e As EventArgs)
        If CDate(m_StartDate.Value) > CDate(m_EndDate.Value) Then m_EndDate.Value = m_StartDate.Value
    End Sub

    ''' <summary>끝이 시작보다 일러지면 시작을 끝에 맞춘다.</summary>
    Public Sub EndValueChanged(ByVal sender As Object, ByVal e As EventArgs)
        If CDate(m_EndDate.Value) < CDate(m_StartDate.Value) Then m_StartDate.Value = m_EndDate.Value
    End Sub
End Class
