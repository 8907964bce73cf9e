' OKAdmin's tests share one settings root (%SystemDrive%), so they run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Every test class in this assembly writes the same settings root, so the assembly attribute above
''' keeps them serial; the server comes from the class fixture.
''' </summary>
Public Class StartTests
    Implements IClassFixture(Of SqlServerStandIn)

    Private ReadOnly _server As SqlServerStandIn

    Public Sub New(server As SqlServerStandIn)
        _server = server
    End Sub

    <Fact>
    Public Sub StartTicksTheAttachedDatabasesAndEndsTheSaStepInItsRefusal()
        Dim host As New OKAdminTestHost(_server)
        Using form = host.Open(Function() New MELNOLIA.OKCHART.MainForm())
            Dim list = OKAdminTestHost.Field(Of CheckedListBox)(form, "uxDatabaseListBox")
            Assert.Equal(13, list.Items.Count)
            Assert.Equal(13, list.CheckedItems.Count)
            Assert.Equal(_server.ServerName, OKAdminTestHost.Field(Of TextBox)(form, "uxServerNameTB").Text)
            Assert.Contains(host.Messages, Function(m) m.Contains("Service Start"))
        End Using
    End Sub
End Class
