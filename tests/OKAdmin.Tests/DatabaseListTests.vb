Imports MELNOLIA.OKCHART

Public Class DatabaseListTests
    Implements IClassFixture(Of SqlServerStandIn)

    Private ReadOnly _server As SqlServerStandIn

    Public Sub New(server As SqlServerStandIn)
        _server = server
    End Sub

    <Fact>
    Public Sub DetachAllThenAttachAllSkipsADatabaseWhoseLogFileIsMissing()
        Dim host As New OKAdminTestHost(_server)
        Using form = host.Open(Function() New MainForm())
            Dim list = OKAdminTestHost.Field(Of CheckedListBox)(form, "uxDatabaseListBox")
            ' Detaching all leaves no database ticked.
            host.Handle(form, "uxDetachDBBut_Click")
            Assert.Equal(0, list.CheckedItems.Count)

            Dim ldf = Path.Combine(_server.DataFolder, "Holiday.ldf")
            ' Moving Holiday's log file aside makes its attach fail. Finally puts the file back
            ' even if the handler throws, so later tests find it.
            File.Move(ldf, ldf & ".away")
            Try
                host.Handle(form, "uxAttachDBBut_Click")
            Finally
                File.Move(ldf & ".away", ldf)
            End Try
            Assert.Contains(host.Messages, Function(m) m.Contains("'Holiday'데이터베이스 파일이 기본 폴더에 없습니다"))
            ' All the other 12 databases are attached and ticked again, and Holiday stays
            ' unticked.
            Assert.Equal(12, list.CheckedItems.Count)
            Assert.False(list.GetItemChecked(list.Items.IndexOf("Holiday")))
        End Using
    End Sub

    <Fact>
    Public Sub RefreshUnticksADatabaseDetachedOnTheServer()
        Dim host As New OKAdminTestHost(_server)
        Using form = host.Open(Function() New MainForm())
            Dim list = OKAdminTestHost.Field(Of CheckedListBox)(form, "uxDatabaseListBox")
            ' The database is detached on the server directly, behind the form's back. Refresh
            ' must read the server's state to untick it.
            Detach(_server, "EDIHistory")
            host.Handle(form, "uxRefreshButt_Click")
            Assert.False(list.GetItemChecked(list.Items.IndexOf("EDIHistory")))
            Assert.True(list.GetItemChecked(list.Items.IndexOf("MasterDB")))
        End Using
    End Sub
End Class
