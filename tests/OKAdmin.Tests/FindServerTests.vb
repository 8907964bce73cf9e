Imports MELNOLIA.OKCHART
Imports MELNOLIA.ELNOREN.OKAdmin.Support
Imports MELNOLIA.ELNOREN.SQLServerLists

''' <summary>The SQL Server stand-in answering the SQL Browser too, as the find-server dialog asks it.</summary>
Public Class BrowsingSqlServerStandIn
    Inherits SqlServerStandIn

    ''' <summary>
    ''' True makes the fixture answer SQL Browser requests as well.
    ''' </summary>
    Public Sub New()
        MyBase.New(True)
    End Sub
End Class

Public Class FindServerTests
    Implements IClassFixture(Of BrowsingSqlServerStandIn)

    ''' <summary>
    ''' Stored as the base type, because only ServerName and the Detach helper are used.
    ''' </summary>
    Private ReadOnly _server As SqlServerStandIn

    Public Sub New(server As BrowsingSqlServerStandIn)
        _server = server
    End Sub

    <Fact>
    Public Sub FindServerWritesTheChosenServerInstanceAndListsItsDatabasesAndCancelChangesNothing()
        Dim host As New OKAdminTestHost(_server)
        Using form = host.Open(Function() New MainForm())
            Dim box = OKAdminTestHost.Field(Of TextBox)(form, "uxServerNameTB")
            Dim list = OKAdminTestHost.Field(Of CheckedListBox)(form, "uxDatabaseListBox")
            Dim button = "uxCancelBut"
            ' Act runs for each dialog the host sees and acts only on the server list dialog. The
            ' lambda reads button when it runs, so changing it later switches Cancel to Set.
            host.Act = Sub(dialog)
                           If TypeOf dialog IsNot SelectServerListsForm Then Return
                           OKAdminTestHost.Field(Of Button)(dialog, "uxServerListsBut").PerformClick()
                           OKAdminTestHost.Field(Of Button)(dialog, button).PerformClick()
                       End Sub
            host.Handle(form, "uxFindSQLServer_Click")
            ' Cancel leaves both the box and the saved name at the fixture's server name.
            Assert.Equal(_server.ServerName, box.Text)
            Assert.Equal(_server.ServerName, New XMLSupportBase().ServerNameXML)

            ' The database is detached before the second pass, so the list reloaded after Set
            ' shows it unticked.
            Detach(_server, "EDIHistory")
            button = "uxSetServerBut"
            host.Handle(form, "uxFindSQLServer_Click")
            ' Set writes the chosen instance's name into the box and into the settings XML.
            Assert.Equal("localhost\OKCHART", box.Text)
            Assert.Equal("localhost\OKCHART", New XMLSupportBase().ServerNameXML)
            Assert.False(list.GetItemChecked(list.Items.IndexOf("EDIHistory")))
            Assert.True(list.GetItemChecked(list.Items.IndexOf("MasterDB")))
        End Using
    End Sub
End Class
