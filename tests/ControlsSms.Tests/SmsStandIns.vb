' The SQL Server stand-in with the patients, bundles and saved phrases the SMS jobs read, and the SMS
' gateway stand-in (stubs/SmsGateway) on a free port, named in the SMSEnvironment.xml that the SMS
' manager reads from the program folder.
Imports System.Data.SqlClient
Imports System.Diagnostics
Imports System.Drawing
Imports System.IO
Imports System.Net
Imports System.Net.Sockets

''' <summary>
''' Built once per test class. Owns the seeded SQL Server, the gateway process, the store file and
''' SMSEnvironment.xml, and Dispose releases all of them.
''' </summary>
Public Class SmsStandIns
    Implements IDisposable

    ''' <summary>
    ''' The SQL fixture is created together with this object, before the constructor seeds it.
    ''' </summary>
    Public ReadOnly Property Sql As New SqlServerStandIn()
    Private ReadOnly _gateway As Process
    ''' <summary>
    ''' A temporary file where the gateway writes what it receives, one JSON object per line.
    ''' </summary>
    Private ReadOnly _store As String = Path.GetTempFileName()
    ''' <summary>In the SMS manager's program folder: its assembly's folder here (no entry assembly)</summary>
    Private ReadOnly _environment As String = Path.Combine(Path.GetDirectoryName(GetType(BELNOZO.OKChart.SMSManager.SMSManagerInterface).Assembly.Location), "SMSEnvironment.xml")
    ''' <summary>A small PNG: the MMS image of the bundle and of a saved phrase</summary>
    Public ReadOnly Property Image As Byte()

    Public Sub New()
        ' An 8×8 bitmap saved as PNG. Its bytes are bound as @Image for the bundle row and the
        ' saved phrase.
        Using bitmap As New Bitmap(8, 8), stream As New MemoryStream()
            bitmap.Save(stream, Imaging.ImageFormat.Png)
            Image = stream.ToArray()
        End Using
        ' The messages refer to bundles by GrpPK 1, 2, 5 and 6. This relies on the bundles' keys
        ' following the order they are inserted here. Patient 1003's landline number and patient
        ' 1002's refusal flag feed the error tests.
        Execute("INSERT INTO CUSTOMER (sn, name, sex, Birth, cell, SMSRefuse) VALUES ('1001', N'홍길동', 1, '1980-05-01', '010-1234-5678', '0'), ('1002', N'김철수', 1, '1975-03-02', '010-2222-3333', '1'), ('1003', N'이영희', 0, '1990-07-03', '02-123-4567', '0');" &
                "INSERT INTO GrpMsgMst (GrpName, Catalog, Seq) VALUES (N'진료후안내', N'모두', 0), (N'예약안내', N'모두', 1), (N'빈묶음', N'모두', 2), (N'설정', N'사용안함', 3), (N'삭제', N'사용안함', 4), (N'남김', N'사용안함', 5);" &
                "INSERT INTO GrpMsgCMst (GrpPK, Message, SMSType, MMSFileName, MMSFile, StartCase, ReservationTime, WriteTime) VALUES " &
                "(1, N'내원해 주셔서 감사합니다.', 'SMS', '', NULL, N'오늘', '11:00', '2026-01-01 10:00'), " &
                "(1, N'처방받은 약은 식후에 드십시오.', 'LMS', '', NULL, N'3일 후', '10:30', '2026-01-01 10:01'), " &
                "(1, N'오시는 길입니다.', 'MMS', 'map.png', @Image, N'오늘', '11:00', '2026-01-01 10:02'), " &
                "(2, N'내일 예약이 있습니다.', 'SMS', '', NULL, N'1일 후', '09:00', '2026-01-01 10:03'), (5, N'지울 문자', 'SMS', '', NULL, N'오늘', '11:00', '2026-01-01 10:04'), (6, N'남길 문자', 'SMS', '', NULL, N'오늘', '11:00', '2026-01-01 10:05');" &
                "INSERT INTO SMSFavorite (Seq, Title, Message, FileName, FileData) VALUES (0, N'휴진', N'토요일은 휴진입니다.', NULL, NULL), (1, N'약도', N'약도를 보내 드립니다.', 'map.png', @Image);")

        ' Port 0 makes the system choose a free port. The listener is stopped at once so the
        ' gateway can bind that port.
        Dim probe As New TcpListener(IPAddress.Loopback, 0)
        probe.Start()
        Dim port = CType(probe.LocalEndpoint, IPEndPoint).Port
        probe.Stop()
        ' Starts the gateway script with python3 from the PATH, handing it the port and the store
        ' file.
        _gateway = Process.Start(New ProcessStartInfo("python3", String.Format("""{0}"" --port {1} --store ""{2}""", Path.Combine(Sql.RepoRoot, "stubs", "SmsGateway", "sms_gateway.py"), port, _store)) With {.UseShellExecute = False})
        ' The gateway's URL is written before the wait, so the SMS manager finds it when the tests
        ' start.
        File.WriteAllText(_environment, "<SMSEnvironment><ServerUrl>http://127.0.0.1:" & port & "/</ServerUrl><CallbackNumber>0212345678</CallbackNumber></SMSEnvironment>")
        ' Tries to connect every 100 ms. It gives up with an exception once 20 seconds pass or as
        ' soon as the process has exited.
        Dim deadline = DateTime.Now.AddSeconds(20)
        Do
            Try
                Using client As New TcpClient()
                    client.Connect(IPAddress.Loopback, port)
                    Exit Do
                End Using
            Catch ex As SocketException
                If _gateway.HasExited OrElse DateTime.Now > deadline Then Throw New InvalidOperationException("SMS gateway stand-in did not start")
                Threading.Thread.Sleep(100)
            End Try
        Loop
    End Sub

    Public Sub Execute(ByVal sql As String)
        Using connection As New SqlConnection(Me.Sql.ConnectionString("MasterDB")), command As New SqlCommand(sql, connection)
            ' @Image is bound for every statement, used or not.
            command.Parameters.AddWithValue("@Image", Image)
            connection.Open()
            command.ExecuteNonQuery()
        End Using
    End Sub

    Public Function Scalar(ByVal sql As String, Optional ByVal key As String = "") As Object
        Using connection As New SqlConnection(Me.Sql.ConnectionString("MasterDB")), command As New SqlCommand(sql, connection)
            ' @Key is always bound, as an empty string when no key is given.
            command.Parameters.AddWithValue("@Key", key)
            connection.Open()
            Return command.ExecuteScalar()
        End Using
    End Function

    ''' <summary>The messages the gateway kept, one JSON object a line</summary>
    Public Function Sent() As String()
        ' Reads the whole store each time. Callers compare lengths before and after to pick out
        ' new lines.
        Return File.ReadAllLines(_store)
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The gateway is killed if still running and given up to 5 seconds to exit before its
        ' store file is deleted.
        If Not _gateway.HasExited Then _gateway.Kill()
        _gateway.WaitForExit(5000)
        File.Delete(_store)
        File.Delete(_environment)
        Sql.Dispose()
    End Sub
End Class
