' When loaded, shows a patient's history by POSTing the beacon key, phone number and URL-encoded
' name as form data to a web page in the embedded browser; callers set Major, Cell and PatientName
' before Show, as the mirror form does.
Imports System.Text

Partial Friend Class OKChannelPatientListForm

    Public Sub New()
        InitializeComponent()

    End Sub

    Public Property Cell As String
    Public Property Major As String
    Public Property PatientName As String
    Private Sub SMSCardPaymentForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Text = PatientName & "님의 내역정보"
        Dim sbHttpPostData As New StringBuilder
        sbHttpPostData.Append("Beaconkey=" & Major)
        sbHttpPostData.Append(" &cell=" & Cell)
        sbHttpPostData.Append(" &Name=" & System.Web.HttpUtility.UrlEncode(PatientName))

        Dim headersData As Object = "Content-Type: application/x-www-form-urlencoded" & Chr(10) & Chr(13)
        Dim postDataBytes As Object = System.Text.Encoding.UTF8.GetBytes(sbHttpPostData.ToString())

        ' Passing body bytes and headers to Navigate sends a POST; only the name is URL-encoded,
        ' while Major and Cell are appended as they are.
        WebBrowser.Navigate("http://www.clinicchart.example/OKBeacon/Beacon/OkBeaConlistChart.aspx", "", CType(postDataBytes, Byte()), CStr(headersData))
    End Sub

End Class
