Imports MELNOLIA.OKCHART
Imports MELNOLIA.ELNOREN.OKAdmin.Support

Public Class ConnectionTests
    Implements IClassFixture(Of SqlServerStandIn)

    Private ReadOnly _server As SqlServerStandIn

    Public Sub New(server As SqlServerStandIn)
        _server = server
    End Sub

    <Fact>
    Public Sub ConnectionTestKeepsTheOldNameWhenItFailsAndSavesTheNewOneWhenItConnects()
        ' The host opens MainForm and records the texts of the message boxes it shows.
        Dim host As New OKAdminTestHost(_server)
        Using form = host.Open(Function() New MainForm())
            Dim box = OKAdminTestHost.Field(Of TextBox)(form, "uxServerNameTB")
            ' Port 1 on loopback is not the fixture's port, so the connection test fails.
            box.Text = "127.0.0.1,1"
            host.Handle(form, "uxServerConnectTestButt_Click")
            Assert.Contains(host.Messages, Function(m) m.Contains("서버연결 테스트에 실패했습니다"))
            ' After the failure, the saved server name is still the fixture's.
            Assert.Equal(_server.ServerName, New XMLSupportBase().ServerNameXML)

            box.Text = "localhost," & _server.Port
            host.Handle(form, "uxServerConnectTestButt_Click")
            Assert.Contains(host.Messages, Function(m) m.Contains("서버연결 테스트에 성공했습니다"))
            ' A successful test saves the typed text unchanged as the server name.
            Assert.Equal("localhost," & _server.Port, New XMLSupportBase().ServerNameXML)
        End Using
    End Sub
End Class
