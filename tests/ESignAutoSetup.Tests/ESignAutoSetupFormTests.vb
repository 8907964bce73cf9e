''' <summary>
''' Drives ESignAutoSetupForm against the SQL fixture shared by this class. Each test shows the
''' form, types the fixture's server name into its server box and clicks 연결 before anything else.
''' Click presses a button by control name while a timer closes every other open form, so the
''' message boxes the button raises never block. The install test then checks the two tables'
''' timestamp columns, the module setting and the order of installers written to installers.log. The
''' other test checks that ExecNonQuery returns a failing statement's error text.
''' </summary>
Public Class ESignAutoSetupFormTests
    Implements IClassFixture(Of SqlServerStandIn)

    Private ReadOnly _server As SqlServerStandIn

    Public Sub New(server As SqlServerStandIn)
        _server = server
    End Sub

    ' Clicks a button of the form; the message boxes it opens are closed as they come up.
    Private Shared Sub Click(form As Form, buttonName As String)
        ' Every 200 ms, every open form except the one under test is closed. The tick runs inside
        ' the message box's own loop.
        Using closer As New Timer() With {.Interval = 200}
            AddHandler closer.Tick, Sub()
                                        For Each box In Application.OpenForms.Cast(Of Form)().Where(Function(f) f IsNot form).ToList()
                                            box.Close()
                                        Next
                                    End Sub
            closer.Start()
            CType(form.Controls.Find(buttonName, True)(0), Button).PerformClick()
        End Using
    End Sub

    ' 연결 against the stand-in, as typed into the form's server box.
    Private Function ConnectedForm() As ESignAutoSetupForm
        Dim form As New ESignAutoSetupForm()
        form.Show()
        form.Controls.Find("txtDB", True)(0).Text = _server.ServerName
        Click(form, "btn연결")
        Return form
    End Function

    Private Function Scalar(sql As String) As Object
        Using con As New SqlConnection(_server.ConnectionString("MasterDB")), cmd As New SqlCommand(sql, con)
            con.Open()
            Return cmd.ExecuteScalar()
        End Using
    End Function

    <Fact>
    Public Sub InstallCreatesTheTablesTurnsTheSettingOnAndRunsTheInstallersInOrder()
        ' The working folder becomes the test output folder, so the relative installers.log lands
        ' there. Deleting it first leaves only this run's lines.
        Environment.CurrentDirectory = AppDomain.CurrentDomain.BaseDirectory
        File.Delete("installers.log")
        Using form = ConnectedForm()
            Click(form, "btn서명할진료내역생성")
        End Using

        ' Two means one timestamp column in each of the two tables.
        Assert.Equal(2, CInt(Scalar("SELECT COUNT(col.name) FROM syscolumns col, sysobjects obj WHERE col.id = obj.id AND obj.name IN ('esigndaily', 'esigntreat') AND col.name = 'timestamp'")))
        Assert.Equal("1", CStr(Scalar("SELECT convert(nvarchar(10), HS_Value) FROM t_HospSetup WHERE HS_Key = N'KSI-전자서명모듈사용'")))
        ' The log's lines follow the order in which the installers were run.
        Assert.Equal({"ewsinstaller_full.exe", "SecuKitNETServer.msi", "SecuTimeStampInstaller.msi", "시점확인등록.bat"}, File.ReadAllLines("installers.log"))
    End Sub

    <Fact>
    Public Sub ExecNonQueryReturnsTheErrorTextOfAFailingStatement()
        Using form = ConnectedForm()
            ' The failure comes back as the returned text rather than as an exception.
            Assert.StartsWith("Invalid object name 'no_such_table'.", form.ExecNonQuery(New SqlCommand("UPDATE no_such_table SET x = 1")))
        End Using
    End Sub
End Class
