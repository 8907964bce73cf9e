Imports System.Data.SqlClient
Imports System.Reflection
Imports Infragistics.Win.UltraWinToolbars
Imports MELNOLIA.OKCHART
Imports MELNOLIA.ELNOREN.OKAdmin.Support

Public Class MenuTests
    Implements IClassFixture(Of SqlServerStandIn)

    Private ReadOnly _server As SqlServerStandIn

    Public Sub New(server As SqlServerStandIn)
        _server = server
    End Sub

    ''' <summary>Raises the toolbars manager's ToolClick for the tool of that key, as a click on its menu item does.</summary>
    Private Shared Sub ClickTool(ByVal host As OKAdminTestHost, ByVal form As MainForm, ByVal key As String)
        ' Reads the toolbars manager field and looks up the private ToolClick handler through
        ' reflection. The first tool with the key becomes the event's tool.
        Dim manager = OKAdminTestHost.Field(Of UltraToolbarsManager)(form, "uxUltraToolbarsManager")
        Dim handler = GetType(MainForm).GetMethod("uxUltraToolbarsManager_ToolClick", BindingFlags.Instance Or BindingFlags.NonPublic)
        ' Answering runs the handler with the dialogs it opens answered by host.Answer or handled
        ' by host.Act.
        host.Answering(Sub() handler.Invoke(form, {manager, New ToolClickEventArgs(manager.Tools.First(Function(t) t.Key = key))}))
    End Sub

    <Fact>
    Public Sub ExitClosesTheWindowOnlyWhenConfirmed()
        Dim host As New OKAdminTestHost(_server)
        Using form = host.Open(Function() New MainForm())
            ' Only the exit confirmation gets No, so the window stays open. Any other box gets OK.
            host.Answer = Function(text) If(text.Contains("종료하시겠습니까"), DialogResult.No, DialogResult.OK)
            ClickTool(host, form, "종료")
            Assert.True(form.Visible)
            host.Answer = Function(text) If(text.Contains("종료하시겠습니까"), DialogResult.Yes, DialogResult.OK)
            ClickTool(host, form, "종료")
            Assert.False(form.Visible)
            ' Closing runs Application.Exit, whose quit message would end the next test's first dialog: one takes it here.
            host.Answering(Sub() MessageBox.Show("quit"))
        End Using
    End Sub

    <Fact>
    Public Sub PropertySettingSavesTheBackupExtensionWithoutDotsAndRefusesZip()
        Dim host As New OKAdminTestHost(_server)
        Using form = host.Open(Function() New MainForm())
            ' The Act lambda reads extension when the dialog opens, so the second click types
            ' "Zip".
            Dim extension = ".bak"
            host.Act = Sub(box)
                           If TypeOf box IsNot PropertySettingForm Then Return
                           OKAdminTestHost.Field(Of TextBox)(box, "uxBackupFileExtentionNameTB").Text = extension
                           OKAdminTestHost.Field(Of Button)(box, "uxSaveUB").PerformClick()
                       End Sub
            ClickTool(host, form, "uxPropertySettingBT")
            ' ".bak" is saved as "bak" once the dot is removed.
            Assert.Equal("bak", New XMLSupportBase().BackupFileExtensionXML)

            extension = "Zip"
            ClickTool(host, form, "uxPropertySettingBT")
            Assert.Contains(host.Messages, Function(m) m.Contains("확장명 .zip 또는 .rar 을 사용할 수 없습니다"))
            ' After "Zip" is refused, the saved value is "config", not the "bak" saved before.
            Assert.Equal("config", New XMLSupportBase().BackupFileExtensionXML)
        End Using
    End Sub

    <Fact>
    Public Sub ConnectedComputerListShowsTheLimitAndTheComputersOfTheOKChartLogin()
        ' A connection limit of "7" is seeded under the key that the computer list shows.
        Exec(_server, "MasterDB", "INSERT INTO t_HospSetup (HS_Key, HS_Value) VALUES (@p0, @p1)", "동시접속최대값", "7")
        Dim host As New OKAdminTestHost(_server)
        Using form = host.Open(Function() New MainForm()),
              chart As New SqlConnection(String.Format("Data Source={0};Initial Catalog=MasterDB;User ID=<okchart-db-user>;Password=<okchart-db-password>;Pooling=False;Workstation ID=DESK-07", _server.ServerName))
            ' Pooling=False makes Close end the session on the server, and Workstation ID is the
            ' name the list shows.
            chart.Open()
            Dim limit As String = Nothing
            Dim computers As New List(Of String)
            Dim refreshed As New List(Of String)
            ' All the reading happens inside the dialog. The limit and the computers are read,
            ' then the connection is closed and the list refreshed.
            host.Act = Sub(box)
                           If TypeOf box IsNot SvrConnectedComputerListsForm Then Return
                           limit = OKAdminTestHost.Field(Of Control)(box, "uxAllowingConnComputerCountUTE").Text
                           computers.AddRange(OKAdminTestHost.Field(Of ListBox)(box, "uxComListLB").Items.Cast(Of String)())
                           ' Refresh after the last computer has gone lists none.
                           chart.Close()
                           OKAdminTestHost.Field(Of Button)(box, "uxRefreshUB").PerformClick()
                           refreshed.AddRange(OKAdminTestHost.Field(Of ListBox)(box, "uxComListLB").Items.Cast(Of String)())
                       End Sub
            ClickTool(host, form, "uxConnectedComputerListButton")
            Assert.Equal("7", limit)
            ' Each entry is a number, a dot, padding spaces and the workstation name.
            Assert.Contains("1.           DESK-07", computers)
            Assert.DoesNotContain("1.           DESK-07", refreshed)
        End Using
    End Sub

    <Fact>
    Public Sub DataFolderChooserSavesTheChosenFolder()
        Dim host As New OKAdminTestHost(_server)
        Using form = host.Open(Function() New MainForm())
            ' The folder is created under host.Root before it is typed into the box.
            Dim folder = Path.Combine(host.Root, "data2")
            Directory.CreateDirectory(folder)
            OKAdminTestHost.Field(Of TextBox)(form, "uxDBFolderTB").Text = folder
            host.Handle(form, "uxSelectDBFolderButt_Click")
            ' The chooser saves the typed folder path unchanged.
            Assert.Equal(folder, New XMLSupportBase().DatabaseFolderNameXML)
        End Using
    End Sub
End Class
