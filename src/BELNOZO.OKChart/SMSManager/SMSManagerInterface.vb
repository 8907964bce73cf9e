Imports System.Collections.Specialized
Imports System.Text
Imports OBROTRA.DBConnection
Imports OBROTRA.OKChart.Tool.OKChartCustomMsgBox

Namespace SMSManager
    ''' <summary>
    ''' 문자 전송. 전송 서버 정보는 실행 폴더의 SMSEnvironment.xml
    ''' (&lt;SMSEnvironment&gt;&lt;ServerUrl/&gt;&lt;CallbackNumber/&gt;&lt;/SMSEnvironment&gt;),
    ''' 파일이나 항목이 없으면 My.Settings 의 SMSServerUrl, CallbackNumber.
    ''' </summary>
    Public Class SMSManagerInterface
        Private Const SMS_ENVIRONMENT_FILE As String = "SMSEnvironment.xml"

        Private m_OKChartCF As DBConnectionFactory
        ''' <summary>
        ''' Items queue here through OKSMS_addItem until DirectlySendMMS swaps the list out.
        ''' </summary>
        Private m_SendList As New List(Of SMSSMSSendListVO)
        Private m_ServerUrl As String = ""
        Private m_CallbackNumber As String = ""

        Public Sub New()
            ' Reading the settings in the constructor means an instance has a server address
            ' before anything is sent.
            LoadSMSEnvironment()
        End Sub

        ''' <summary>
        ''' 호출하는 쪽의 DB 연결. 전송 서버는 DB 를 쓰지 않는다.
        ''' </summary>
        Public WriteOnly Property FullConnectionFactory() As DBConnectionFactory
            Set(ByVal value As DBConnectionFactory)
                m_OKChartCF = value
            End Set
        End Property

        ''' <summary>
        ''' SMSEnvironment.xml 을 다시 읽고 전송 서버가 응답하는지 확인한다.
        ''' </summary>
        Public Function CheckSMSServerInfo() As Boolean
            ' Re-reading on every check lets edits to SMSEnvironment.xml take effect without a new
            ' instance.
            LoadSMSEnvironment()
            Try
                Using client As New WebClient With {.Encoding = Encoding.UTF8}
                    ' Only a status response whose body is exactly OK counts as success; any other
                    ' body or any exception falls through to the message and False.
                    If client.DownloadString(m_ServerUrl & "status") = "OK" Then Return True
                End Using
            Catch ex As Exception
            End Try
            OKChartMsgBox("SMS 서버(" & m_ServerUrl & ")에 연결할 수 없습니다.<br/> SMS 환경설정을 확인하십시오.", MsgBoxStyle.Information, "OKChart", NoticeLevel.Normal)
            Return False
        End Function

        Public Sub OKSMS_addItem(ByVal item As SMSSMSSendListVO)
            m_SendList.Add(item)
        End Sub

        ''' <summary>
        ''' 쌓인 문자(SelectedFlag)를 모두 보내고 서버가 받은 건수를 돌려준다. 보낸 목록은 비운다.
        ''' </summary>
        Public Function DirectlySendMMS() As Integer
            Dim Cnt As Integer = 0
            ' The list is swapped out before sending, so every queued item is dropped, unselected
            ' ones too. If a send throws partway through, the remaining items are lost and the
            ' exception leaves the method.
            Dim SendList As List(Of SMSSMSSendListVO) = m_SendList
            m_SendList = New List(Of SMSSMSSendListVO)

            Using client As New WebClient With {.Encoding = Encoding.UTF8}
                For Each item As SMSSMSSendListVO In SendList.Where(Function(x) x.SelectedFlag)
                    ' reserve stays empty unless SendReservation is set, and image is filled with
                    ' Base64 only for an MMS item that has a file.
                    Dim Form As New NameValueCollection From {
                        {"callback", m_CallbackNumber}, {"phone", item.CustomerCell}, {"type", item.SMSType},
                        {"message", item.SmsMessage}, {"reserve", If(item.SendReservation, item.SendReservationDate, "")},
                        {"filename", item.FILEName},
                        {"image", If(item.SMSType = "MMS" AndAlso item.FILE IsNot Nothing, Convert.ToBase64String(item.FILE), "")}}

                    ' The reply is decoded as UTF-8 and parsed as XML; a reply that is not XML
                    ' throws here.
                    Dim xResult As XElement = XElement.Parse(Encoding.UTF8.GetString(client.UploadValues(m_ServerUrl & "send", Form)))
                    ' 서버가 거절한 문자(번호, 길이, 이미지 오류)는 건수에서 빠진다.
                    If xResult.<code>.Value = "0" Then Cnt += 1
                Next
            End Using

            Return Cnt
        End Function

        Private Sub LoadSMSEnvironment()
            m_ServerUrl = My.Settings.SMSServerUrl
            m_CallbackNumber = My.Settings.CallbackNumber

            Dim FileName As String = Path.Combine(My.Application.Info.DirectoryPath, SMS_ENVIRONMENT_FILE)
            ' Settings supply the defaults, and non-empty elements in the file override them. A
            ' missing element gives Nothing, which VB compares as equal to "", so the setting is
            ' kept.
            If File.Exists(FileName) Then
                Dim xEnvironment As XElement = XElement.Load(FileName)
                If xEnvironment.<ServerUrl>.Value <> "" Then m_ServerUrl = xEnvironment.<ServerUrl>.Value
                If xEnvironment.<CallbackNumber>.Value <> "" Then m_CallbackNumber = xEnvironment.<CallbackNumber>.Value
            End If
            ' The trailing slash makes status and send append as path segments: a URL ending in
            ' sms becomes sms/, and requests go to sms/status and sms/send.
            If Not m_ServerUrl.EndsWith("/") Then m_ServerUrl &= "/"
        End Sub
    End Class
End Namespace
