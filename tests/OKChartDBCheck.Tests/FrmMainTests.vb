''' <summary>
''' Drives frmMain's UDP server discovery through its private members, which are reached by
''' reflection. NewBeacon fakes a PC: it points SystemDrive at a temporary drive holding OKAdmin's
''' exe, adds Data_Main only for the server case, writes a TcpPort of 1433 into a Mono registry
''' under the shared root, fixes the form's own IP to loopback, and then calls sub_MeIsOKCHARTServer
''' followed by sub_SockStandbySend. AnswerTo plays the client: it listens on UDP 51031, feeds a
''' /SVR request to OnReceived, and returns the reply. The last test goes the other way, feeding an
''' /RTN answer into the list and reading back what OK keeps.
''' </summary>
Public Class FrmMainTests
    ' One drive root and one Mono machine registry (MONO_REGISTRY_PATH is read once per process).
    Private Shared ReadOnly _root As String = Path.Combine(Path.GetTempPath(), "okdbcheck-" & Guid.NewGuid().ToString("N"))

    ' A PC with OKAdmin's exe and OKCHART's TcpPort, with or without the data folder; the beacon's own IP is loopback.
    Private Shared Function NewBeacon(withDataFolder As Boolean) As frmMain
        ' The server and client cases get separate drive folders under one root, so whether
        ' Data_Main exists is the only difference between them.
        Dim drive = Path.Combine(_root, If(withDataFolder, "server", "client"))
        Directory.CreateDirectory(Path.Combine(drive, "OKChartNet", "Program_DBManager"))
        File.WriteAllText(Path.Combine(drive, "OKChartNet", "Program_DBManager", "MELNOLIA.OKCHART.OKAdmin.exe"), "")
        If withDataFolder Then Directory.CreateDirectory(Path.Combine(drive, "OKChartNet", "Data_Main"))
        ' The environment and registry are set before the form is constructed and before its setup
        ' methods run.
        Environment.SetEnvironmentVariable("SystemDrive", drive)
        Environment.SetEnvironmentVariable("MONO_REGISTRY_PATH", Path.Combine(_root, "registry"))
        Using key = Microsoft.Win32.Registry.LocalMachine.CreateSubKey("SOFTWARE\Microsoft\Microsoft SQL Server\OKCHART\MSSQLServer\SuperSocketNetLib\Tcp")
            key.SetValue("TcpPort", "1433")
        End Using

        Dim form As New frmMain()
        GetType(frmMain).GetField("m_MyIP", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(form, "127.0.0.1")
        Run(form, "sub_MeIsOKCHARTServer")
        Run(form, "sub_SockStandbySend")
        Return form
    End Function

    Private Shared Sub Run(form As frmMain, name As String, ParamArray args() As Object)
        GetType(frmMain).GetMethod(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(form, args)
    End Sub

    ' The client's side on loopback: it listens on 51031 and gets what the beacon answers to its /SVR.
    Private Shared Function AnswerTo(form As frmMain) As String
        Using client As New UdpClient(New IPEndPoint(IPAddress.Loopback, 51031))
            ' After two seconds without a reply, Receive throws SocketException; the
            ' no-data-folder test expects exactly that.
            client.Client.ReceiveTimeout = 2000
            Run(form, "OnReceived", "/SVR127.0.0.1$CLIENT$OK차트DB서버입니까?", "127.0.0.1", "40000")
            Dim from As New IPEndPoint(IPAddress.Any, 0)
            Return Text.Encoding.Default.GetString(client.Receive(from))
        End Using
    End Function

    <Fact>
    Public Sub ServerAnswersSvrWithItsConnectionText()
        Using form = NewBeacon(True)
            ' The expected answer is /RTN, then the IP, the machine name, and finally IP\OKCHART
            ' with the port 1433 read from the registry, with $ between the fields.
            Assert.Equal("/RTN127.0.0.1$" & Environment.MachineName & "$127.0.0.1\OKCHART,1433", AnswerTo(form))
        End Using
    End Sub

    <Fact>
    Public Sub PcWithoutDataFolderDoesNotAnswer()
        Using form = NewBeacon(False)
            Assert.Throws(Of SocketException)(Function() AnswerTo(form))
        End Using
    End Sub

    <Fact>
    Public Sub RtnAnswerIsListedAndOkReturnsIt()
        Using form As New frmMain()
            Run(form, "OnReceived", "/RTN10.1.2.3$SVRPC$10.1.2.3\OKCHART,1433", "10.1.2.3", "51031")
            Dim item = CType(form.Controls("ListView1"), ListView).Items(0)
            ' OnReceived parses the /RTN text into a list row: the second column holds the
            ' connection text and the third holds the PC name.
            Assert.Equal({"10.1.2.3\OKCHART,1433", "SVRPC"}, {item.SubItems(1).Text, item.SubItems(2).Text})

            Run(form, "btnOK_Click", form, EventArgs.Empty)
            ' btnOK_Click keeps the listed row's connection text in m_ReTurnString.
            Assert.Equal("10.1.2.3\OKCHART,1433", CStr(GetType(frmMain).GetField("m_ReTurnString", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(form)))
        End Using
    End Sub
End Class
