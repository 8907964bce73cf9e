' Starts the address-search stand-in (stubs/AddressSearch) on a free port with its address file
' plus 130 rows of one road in 서울특별시 (three pages) and 1001 of one road in 경기도 (over the
' older control's limit), and points the client library's settings at it.
Imports System.Diagnostics
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports BELNOZO.WebServiceClientLibrary.My

Public Class AddressSearchStandIn
    Implements IDisposable

    Private ReadOnly _server As Process
    Private ReadOnly _data As String = Path.GetTempFileName()
    Public ReadOnly Property Url As String

    Public Sub New()
        Dim folder = AppDomain.CurrentDomain.BaseDirectory
        Do Until File.Exists(Path.Combine(folder, "OKChart.slnx"))
            folder = Path.GetDirectoryName(folder.TrimEnd(Path.DirectorySeparatorChar))
        Loop
        Dim script = Path.Combine(folder, "stubs", "AddressSearch", "address_search.py")
        Dim rows As New List(Of String)(File.ReadAllLines(Path.Combine(folder, "stubs", "AddressSearch", "addresses.tsv")))
        rows.AddRange(Enumerable.Range(1, 130).Select(Function(n) String.Format("0{0}{1}서울특별시{1}서울특별시 중구 페이지로 {0}{1}서울특별시 중구 페이지동 {0}{1}", 1000 + n, vbTab)))
        rows.AddRange(Enumerable.Range(1, 1001).Select(Function(n) String.Format("1{0}{1}경기도{1}경기도 수원시 천건로 {2}{1}경기도 수원시 천건동 {2}{1}", 1000 + n, vbTab, n)))
        File.WriteAllLines(_data, rows)

        Dim probe As New TcpListener(IPAddress.Loopback, 0)
        probe.Start()
        Dim port = CType(probe.LocalEndpoint, IPEndPoint).Port
        probe.Stop()
        _server = Process.Start(New ProcessStartInfo("python3", String.Format("""{0}"" --port {1} --data ""{2}""", script, port, _data)) With {.UseShellExecute = False})
        Url = "http://127.0.0.1:" & port
        Dim deadline = DateTime.Now.AddSeconds(20)
        Do
            Try
                Using client As New TcpClient()
                    client.Connect(IPAddress.Loopback, port)
                    Exit Do
                End Using
            Catch ex As SocketException
                If _server.HasExited OrElse DateTime.Now > deadline Then Throw New InvalidOperationException("address-search stand-in did not start")
                Threading.Thread.Sleep(100)
            End Try
        Loop
        PointAt(Url, Url)
    End Sub

    ''' <summary>Points the open-API search and the postal service at these base addresses.</summary>
    Public Shared Sub PointAt(ByVal jusoBase As String, ByVal zipCodeBase As String)
        MySettings.Default("JusoSearchUrl") = jusoBase & "/addrLinkApi.do"
        MySettings.Default("ZipCodeServiceUrl") = zipCodeBase & "/zipcode"
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If Not _server.HasExited Then _server.Kill()
        _server.WaitForExit(5000)
        File.Delete(_data)
    End Sub
End Class
