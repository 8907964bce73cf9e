Imports MELNOLIA.OKCHART

''' <summary>
''' xUnit builds one SqlServerStandIn for the whole class and hands the same instance to each test's
''' constructor, so databases this test detaches or deletes are also gone for later tests in the
''' class.
''' </summary>
Public Class StartStepTests
    Implements IClassFixture(Of SqlServerStandIn)

    Private ReadOnly _server As SqlServerStandIn

    Public Sub New(server As SqlServerStandIn)
        _server = server
    End Sub

    <Fact>
    Public Sub StartCreatesDBLogsWhenItsFilesAreMissingAndShowsTheThreeVersions()
        ' DBLogs is detached before its files are deleted, so the server no longer holds them
        ' open; startup then finds the database neither attached nor on disk.
        Detach(_server, "DBLogs")
        File.Delete(Path.Combine(_server.DataFolder, "DBLogs.mdf"))
        File.Delete(Path.Combine(_server.DataFolder, "DBLogs.ldf"))
        Dim host As New OKAdminTestHost(_server)
        Using form = host.Open(Function() New MainForm())
            Dim list = OKAdminTestHost.Field(Of CheckedListBox)(form, "uxDatabaseListBox")
            ' The log file exists again and DBLogs is ticked, which shows that startup made the
            ' database anew and attached it.
            Assert.True(File.Exists(Path.Combine(_server.DataFolder, "DBLogs.ldf")))
            Assert.True(list.GetItemChecked(list.Items.IndexOf("DBLogs")))
            Dim bar = OKAdminTestHost.Field(Of Infragistics.Win.UltraWinStatusBar.UltraStatusBar)(form, "uxStatusBar")
            ' The panel must hold exactly the tool version, then the structure date and the fee
            ' date, each as four digits, two digits and two digits.
            Assert.Matches("^관리툴\(1\.00\.00\)/구조\(\d{4}\.\d\d\.\d\d\)/수가\(\d{4}\.\d\d\.\d\d\)$", bar.Panels("Version").Text)
            ' The sa step ends in the refusal of the hidden-string decoding (ChangeSaToDusty).
            Assert.Contains(host.Messages, Function(m) m.Contains("ChangeSaToDusty"))
        End Using
    End Sub
End Class
