' OKAdmin's tests share one settings root (%SystemDrive%), so they run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' OKAdmin's fee-schedule (수가), DB-structure and self-updates through MainForm's own code, against two
''' SQL Server stand-ins (the local server and the update server) and an update site served here.
''' </summary>
Public Class UpdateTests
    ''' <summary>
    ''' These flags reach private instance members; Invoke and Prop use them, and GetMethod or
    ''' GetProperty returns Nothing for a wrong name, which then throws.
    ''' </summary>
    Private Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic

    ''' <summary>The update site: the files of a temp folder over HTTP on loopback.</summary>
    Private Class Site
        Implements IDisposable
        ''' <summary>
        ''' A GUID in the folder name gives each Site its own folder, and any file written here is
        ''' served under its file name.
        ''' </summary>
        Public ReadOnly Folder As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "okupdate-" & Guid.NewGuid().ToString("N"))).FullName
        Public ReadOnly Url As String
        Private ReadOnly _listener As New HttpListener

        Public Sub New()
            ' Binding a TcpListener to port 0 makes the system pick a free port. The port is read
            ' back and released, and the HttpListener then takes it over through a prefix that
            ' ends in "/".
            Dim probe As New Sockets.TcpListener(IPAddress.Loopback, 0)
            probe.Start()
            Url = String.Format("http://127.0.0.1:{0}/", CType(probe.LocalEndpoint, IPEndPoint).Port)
            probe.Stop()
            _listener.Prefixes.Add(Url)
            _listener.Start()
            ' A background thread does not keep the test process alive after the run ends.
            Dim server As New Threading.Thread(AddressOf Serve) With {.IsBackground = True}
            server.Start()
        End Sub

        ''' <summary>
        ''' Handles requests one at a time. GET /sugaVersion.txt maps to Folder\sugaVersion.txt, a
        ''' missing file gets 404, and each response is closed. Once Dispose closes the listener,
        ''' GetContext throws one of the two exception types caught below, which ends the loop
        ''' quietly.
        ''' </summary>
        Private Sub Serve()
            Try
                Do
                    Dim c = _listener.GetContext()
                    Dim file = Path.Combine(Folder, c.Request.Url.AbsolutePath.TrimStart("/"c))
                    If IO.File.Exists(file) Then
                        Dim bytes = IO.File.ReadAllBytes(file)
                        c.Response.ContentLength64 = bytes.Length
                        c.Response.OutputStream.Write(bytes, 0, bytes.Length)
                    Else
                        c.Response.StatusCode = 404
                    End If
                    c.Response.Close()
                Loop
            Catch ex As Exception When TypeOf ex Is HttpListenerException OrElse TypeOf ex Is ObjectDisposedException
            End Try
        End Sub

        ''' <summary>
        ''' Overwrites any earlier file of that name, which is how a test changes the version the
        ''' site publishes.
        ''' </summary>
        Public Sub Write(ByVal name As String, ByVal text As String)
            File.WriteAllText(Path.Combine(Folder, name), text)
        End Sub

        ''' <summary>
        ''' Closing the listener ends the serve loop.
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
            _listener.Close()
        End Sub
    End Class

    ''' <summary>
    ''' Returns the first column of every row as text, in the order read. For statements that return
    ''' no rows, such as UPDATE or INSERT, it returns an empty array.
    ''' </summary>
    Private Shared Function Rows(ByVal server As SqlServerStandIn, ByVal database As String, ByVal text As String, ParamArray values() As Object) As String()
        Dim result As New List(Of String)
        Using c As New SqlConnection(server.ConnectionString(database)), cmd As New SqlCommand(text, c)
            For i = 0 To values.Length - 1
                cmd.Parameters.AddWithValue("@p" & i, values(i))
            Next
            c.Open()
            Using r = cmd.ExecuteReader()
                While r.Read()
                    result.Add(r(0).ToString())
                End While
            End Using
        End Using
        Return result.ToArray()
    End Function

    ''' <summary>The settings of a host point the DB-structure update at the given server.</summary>
    Private Shared Function Host(ByVal main As SqlServerStandIn, ByVal site As Site, ByVal structureServer As String) As OKAdminTestHost
        ' The host is given the site's URL for the downloads and version files.
        Dim h As New OKAdminTestHost(main, site.Url)
        ' The XMLSupportBase is dropped right away, so the structure-server setting reaches
        ' MainForm only through what XMLSupportBase stores.
        Dim settings As New MELNOLIA.ELNOREN.OKAdmin.Support.XMLSupportBase
        settings.DatabaseStructureUpdateServerXML = structureServer
        Return h
    End Function

    Private Shared Function Invoke(ByVal form As Object, ByVal name As String, ByVal args As Object()) As Object
        Return form.GetType().GetMethod(name, Flags).Invoke(form, args)
    End Function

    Private Shared Function Prop(ByVal form As Object, ByVal name As String) As Object
        Return form.GetType().GetProperty(name, Flags).GetValue(form)
    End Function

    <Fact>
    Public Sub FeeScheduleUpdateAtStartReplacesInsuPxAndHolidayAndTheButtonAsksOnTheSameVersion()
        Using main As New SqlServerStandIn(), upd As New SqlServerStandIn(), site As New Site()
            ' The published fee files: the update server's InsuPx and Holiday, with a newer version and one postal code.
            Rows(upd, "InsuPx", "UPDATE VERSION SET VERSION = @p0", "OKSuga(240401배포)")
            ' The postal code exists only on the update server. Finding it later in the main
            ' server's Holiday shows that the data files from the archive replaced the local ones.
            Rows(upd, "Holiday", "INSERT INTO zipcode (ID, ZIPCode) VALUES (1, @p0)", "123-456")
            Using zip = ZipFile.Open(Path.Combine(site.Folder, "sugaFiles.zip"), ZipArchiveMode.Create)
                For Each name In {"InsuPx.mdf", "InsuPx.ldf", "Holiday.mdf", "Holiday.ldf"}
                    zip.CreateEntryFromFile(Path.Combine(upd.DataFolder, name), name)
                Next
            End Using
            ' The site publishes the fee date 2024.04.01, which is newer than the local one, so
            ' startup offers the update.
            site.Write("sugaVersion.txt", "2024.04.01")
            Dim h = Host(main, site, upd.ServerName)
            ' The new-fee prompt gets Yes and the latest-version prompt gets No; any other prompt
            ' gets OK.
            h.Answer = Function(text) If(text.Contains("새로운 수가"), DialogResult.Yes, If(text.Contains("최신 버전"), DialogResult.No, DialogResult.OK))

            Using form = h.Open(Function() New MELNOLIA.OKCHART.MainForm())
                Assert.Contains("수가(2024.04.01)", CStr(OKAdminTestHost.Field(Of Object)(form, "uxStatusBar").Panels("Version").Text))
                Assert.Contains(h.Messages, Function(m) m.Contains("수가 업데이트를 완료"))
                Assert.Equal({"123-456"}, Rows(main, "Holiday", "SELECT ZIPCode FROM zipcode"))

                h.Handle(form, "uxDatabaseSugaUpgrade_Click")
                ' Clicking again with the same version ends in the latest-version message, and it
                ' must be the most recent message.
                Assert.Contains("'2024.04.01' 최신 버전입니다", h.Messages.Last())
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub StructureUpdateAtStartRunsTheNewScriptsAndTheButtonWithoutRecentScriptsRunsFrom9()
        Using main As New SqlServerStandIn(), upd As New SqlServerStandIn(), site As New Site()
            For i = 1 To 12
                ' Each script writes its own marker key into MasterDB. The expected scriptN names
                ' rely on UpgradeTB giving these rows the keys 1 to 12.
                Rows(upd, "UpgradeScriptDB", "INSERT INTO UpgradeTB (version, Scripts) VALUES ('2026.12.01', @p0)",
                     String.Format("INSERT INTO MasterDB.dbo.t_HospSetup (HS_Key, HS_Value) VALUES ('script{0}', 'run')", i))
            Next
            ' The version row marks keys 11 through 12 as the scripts for 2026.12.01.
            Rows(upd, "UpgradeScriptDB", "INSERT INTO VersionTB (version, StartScriptPK, EndScriptPK) VALUES ('2026.12.01', 11, 12)")
            Dim h = Host(main, site, upd.ServerName)
            h.Answer = Function(text) If(text.Contains("DB구조("), DialogResult.Yes, DialogResult.OK)
            ' Keys are ordered as text, so script10 sorts before script9 in the expected arrays.
            Dim scripts = Function() Rows(main, "MasterDB", "SELECT HS_Key FROM t_HospSetup WHERE HS_Key LIKE 'script%' ORDER BY HS_Key")

            Using form = h.Open(Function() New MELNOLIA.OKCHART.MainForm())
                ' At startup only the scripts in the version row's range run, namely 11 and 12.
                Assert.Equal({"script11", "script12"}, scripts())
                Assert.Equal({"2026.12.01"}, Rows(main, "MasterDB", "SELECT HS_Value FROM t_HospSetup WHERE HS_Key = '데이터베이스구조버전'"))
                Assert.Contains(h.Messages, Function(m) m.Contains("구조업그레이를 완료"))

                Rows(main, "MasterDB", "DELETE FROM t_HospSetup WHERE HS_Key LIKE 'script%'")
                OKAdminTestHost.Field(Of CheckBox)(form, "uxUseRecentScriptToUpdateChkB").Checked = False
                h.Handle(form, "uxDatabaseUpgrade_Click")
                Assert.Contains(h.Messages, Function(m) m.Contains("현재 DB구조(2026.12.01) 최신 구조"))
                ' With the recent-scripts box unticked, the button runs keys 9 through 12; the
                ' array shows them in text order.
                Assert.Equal({"script10", "script11", "script12", "script9"}, scripts())
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub StructureUpdateButtonWithAnUnreachableUpdateServerShowsItsMessageAndKeepsRunning()
        Using main As New SqlServerStandIn(), site As New Site()
            ' "host,port" syntax: this points the structure update at port 9 on loopback, an
            ' address the connection cannot reach.
            Dim h = Host(main, site, "127.0.0.1,9")
            Using form = h.Open(Function() New MELNOLIA.OKCHART.MainForm())
                h.Handle(form, "uxDatabaseUpgrade_Click")
                Assert.Contains("업데이트서버로부터 DB구조 버전을 가져올 수 없습니다", h.Messages.Last())
                ' The update list holds exactly that one line.
                Assert.Equal({"업데이트서버로부터 DB구조 버전을 가져올 수 없습니다."}, OKAdminTestHost.Field(Of ListBox)(form, "uxUpdateLB").Items.Cast(Of String)())
                ' The form is still visible, so the failed version lookup does not close it.
                Assert.True(form.Visible)
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub SelfUpdateAsksForANewerVersionAndAnUnreadableVersionEndsInTheFailureMessage()
        Using main As New SqlServerStandIn(), site As New Site()
            ' 1.00.01 is newer than the 1.00.00 the tool reports, so startup asks about the
            ' upgrade, and the test answers No.
            site.Write("OKNetAdminVersion.txt", "1.00.01")
            Dim h = Host(main, site, "127.0.0.1,9")
            h.Answer = Function(text) If(text.Contains("업그레이드 하시겠습니까"), DialogResult.No, DialogResult.OK)

            Using form = h.Open(Function() New MELNOLIA.OKCHART.MainForm())
                Assert.Contains(h.Messages, Function(m) m.Contains("새로운 OK관리툴(1.00.01)"))
                Assert.True(form.Visible)

                ' Version text that cannot be read as a version makes the startup check return -1
                ' without creating the Update folder.
                site.Write("OKNetAdminVersion.txt", "최신")
                Dim result As Object = Nothing
                h.Answering(Sub() result = Invoke(form, "UpgradeOKAdminApplicationAtStartUp", {}))
                Assert.Equal(-1, result)
                Assert.Contains("버전업 정보를 가져오지 못했습니다", h.Messages.Last())
                Assert.False(Directory.Exists(Path.Combine(h.Root, "OKChartNET", "Update")))
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub VersionsCompareTheFeeDateInBracketsAndTheStructureDate()
        Using main As New SqlServerStandIn(), upd As New SqlServerStandIn(), site As New Site()
            Host(main, site, upd.ServerName)
            Using form As New MELNOLIA.OKCHART.MainForm()
                Dim local = Prop(form, "GetSQLServer")
                Dim fee = Function(published As String)
                              site.Write("sugaVersion.txt", published)
                              ' Reflection copies ByRef outputs back into the array, so the local
                              ' fee date comes back in args(1).
                              Dim args = {local, Nothing, Nothing}
                              Dim res = Invoke(form, "CheckSugaVersionForUpgrade", args)
                              Assert.Equal("2000.01.01", args(1)) ' InsuPx's "(000101배포)"
                              Return CInt(res)
                          End Function
                ' The result is 1 only when the published date is later than the local one; an
                ' equal or earlier date gives 0.
                Assert.Equal({0, 1, 0}, {fee("2000.01.01"), fee("2000.01.02"), fee("1999.12.31")})

                Dim up = Prop(form, "GetStructUpdateServer")
                Dim structureCheck = Function() CInt(Invoke(form, "CheckDBStructureVersionForUpdate", {local, up, Nothing, Nothing}))
                Assert.Equal(0, structureCheck()) ' both 0000.00.00
                ' A version row dated 2026.12.01 on the update server makes it newer than the
                ' local structure, so the check turns to 1.
                Rows(upd, "UpgradeScriptDB", "INSERT INTO VersionTB (version, StartScriptPK, EndScriptPK) VALUES ('2026.12.01', 1, 0)")
                Assert.Equal(1, structureCheck())
            End Using
        End Using
    End Sub
End Class
