' Test fixture for tests that need SQL Server: starts the SQL Server stand-in (stubs/SqlServer) on a free port
' with a fresh data folder made by its init command from db/, and stops it on Dispose.
' A test project links this file (<Compile Include="..\Shared\SqlServerStandIn.vb" />) and builds the stand-in with
' <ProjectReference Include="..\..\stubs\SqlServer\SqlServer.csproj" ReferenceOutputAssembly="false" SkipGetTargetFrameworkProperties="true" />.
Imports System.Diagnostics
Imports System.IO
Imports System.Net
Imports System.Net.Sockets

Public Class SqlServerStandIn
    Implements IDisposable

    Private ReadOnly _server As Process

    ''' <summary>The repository root (the folder holding OKChart.slnx)</summary>
    Public ReadOnly Property RepoRoot As String
    ''' <summary>The stand-in's data folder: the databases' .mdf/.ldf files and logins.txt</summary>
    Public ReadOnly Property DataFolder As String
    Public ReadOnly Property Port As Integer

    ''' <summary>"127.0.0.1,port", as a SqlClient Data Source</summary>
    Public ReadOnly Property ServerName As String
        Get
            Return "127.0.0.1," & Port
        End Get
    End Property

    Public Function ConnectionString(ByVal database As String) As String
        Return String.Format("Data Source={0};Initial Catalog={1};User ID=sa;Password=<sa-password>;Pooling=False", ServerName, database)
    End Function

    Public Sub New()
        Me.New(False)
    End Sub

    ''' <summary>browser: the stand-in also answers the SQL Browser on UDP 127.0.0.1:1434 (when that port is free)</summary>
    Protected Sub New(ByVal browser As Boolean)
        Dim folder = AppDomain.CurrentDomain.BaseDirectory
        Do Until File.Exists(Path.Combine(folder, "OKChart.slnx"))
            folder = Path.GetDirectoryName(folder.TrimEnd(Path.DirectorySeparatorChar))
            If String.IsNullOrEmpty(folder) Then Throw New InvalidOperationException("OKChart.slnx not found above " & AppDomain.CurrentDomain.BaseDirectory)
        Loop
        RepoRoot = folder
        DataFolder = Path.Combine(Path.GetTempPath(), "sqlstandin-" & Guid.NewGuid().ToString("N"))

        Dim init = Start(String.Format("init --data ""{0}"" --schema ""{1}""", DataFolder, Path.Combine(RepoRoot, "db")))
        Dim output = init.StandardOutput.ReadToEnd() & init.StandardError.ReadToEnd()
        init.WaitForExit()
        If init.ExitCode <> 0 Then Throw New InvalidOperationException("SQL Server stand-in init failed: " & output)

        Dim probe As New TcpListener(IPAddress.Loopback, 0)
        probe.Start()
        Port = CType(probe.LocalEndpoint, IPEndPoint).Port
        probe.Stop()
        _server = Start(String.Format("--port {0} --data ""{1}""{2}", Port, DataFolder, If(browser, "", " --no-browser")))
        _server.BeginOutputReadLine()
        _server.BeginErrorReadLine()

        Dim deadline = DateTime.Now.AddSeconds(30)
        Do
            Try
                Using client As New TcpClient()
                    client.Connect(IPAddress.Loopback, Port)
                    Exit Do
                End Using
            Catch ex As SocketException
                If _server.HasExited OrElse DateTime.Now > deadline Then Throw New InvalidOperationException("SQL Server stand-in did not start on port " & Port)
                Threading.Thread.Sleep(100)
            End Try
        Loop
    End Sub

    Private Function Start(ByVal arguments As String) As Process
        Dim dll = Path.Combine(RepoRoot, "stubs", "SqlServer", "bin", "Debug", "net10.0", "SqlServer.dll")
        If Not File.Exists(dll) Then Throw New FileNotFoundException("Build stubs/SqlServer/SqlServer.csproj first", dll)
        Dim info As New ProcessStartInfo("dotnet", """" & dll & """ " & arguments) With {
            .UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True, .CreateNoWindow = True}
        Return Process.Start(info)
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Try
            If Not _server.HasExited Then _server.Kill()
            _server.WaitForExit(5000)
        Catch ex As InvalidOperationException
        End Try
        Try
            Directory.Delete(DataFolder, True)
        Catch ex As IOException
        End Try
    End Sub
End Class
