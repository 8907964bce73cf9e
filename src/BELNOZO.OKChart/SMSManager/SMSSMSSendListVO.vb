Namespace SMSManager
    ''' <summary>
    ''' 보낼 문자 한 건
    ''' </summary>
    Public Class SMSSMSSendListVO
        Public Property CustomerPK As Integer
        Public Property SelectedFlag As Boolean
        Public Property CustomerName As String = ""
        Public Property CustomerChartNum As String = ""
        Public Property CustomerCell As String = ""
        Public Property SmsMessage As String = ""
        ''' <summary>
        ''' True 이면 SendReservationDate ("yyyy-MM-dd HH:mm") 에 예약 전송
        ''' </summary>
        Public Property SendReservation As Boolean
        Public Property SendReservationDate As String = ""
        ''' <summary>
        ''' "SMS", "LMS", "MMS"
        ''' </summary>
        Public Property SMSType As String = "SMS"
        ''' <summary>
        ''' MMS 이미지
        ''' </summary>
        Public Property FILE As Byte()
        Public Property FILEName As String = ""
    End Class
End Namespace
