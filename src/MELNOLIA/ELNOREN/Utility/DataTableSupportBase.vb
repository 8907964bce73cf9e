Imports System.Data
Imports System.Net
Imports System.Net.Sockets
Imports System.Text

Namespace ELNOREN.Utility
''' <summary>
''' The SQL Server list of the "서버찾기" dialog and the values of the row picked from it. The list
''' comes from the SQL Browser service of this computer (UDP 1434 on 127.0.0.1), which answers with
''' every instance it serves; nothing is sent to other addresses.
''' </summary>
Public Class DataTableSupportBase

    Private Const SQL_BROWSER_PORT As Integer = 1434
    ''' <summary>
    ''' SQL Browser request CLNT_UCAST_EX: all instances of the server asked.
    ''' </summary>
    Private Const CLNT_UCAST_EX As Byte = 3

    Public Property ServerName As String = String.Empty
    Public Property ServerInstance As String = String.Empty
    Public Property IPAddress As String = String.Empty
    Public Property Version As String = String.Empty
    Public Property IsLocal As Boolean = False

    Private _serverListsDataTable As DataTable = Nothing
    ''' <summary>
    ''' Columns Server, Instance, IP, Version (String) and IsLocal (Boolean), one row per instance.
    ''' Built on first use; the same table is returned afterwards, because the grid binds to it.
    ''' </summary>
    Public ReadOnly Property ServerListsDataTable As DataTable
        Get
            If _serverListsDataTable Is Nothing Then
                _serverListsDataTable = New DataTable("ServerLists")
                _serverListsDataTable.Columns.Add("Server", GetType(String))
                _serverListsDataTable.Columns.Add("Instance", GetType(String))
                _serverListsDataTable.Columns.Add("IP", GetType(String))
                _serverListsDataTable.Columns.Add("Version", GetType(String))
                _serverListsDataTable.Columns.Add("IsLocal", GetType(Boolean))
                AddInstancesOf(Net.IPAddress.Loopback)
            End If
            Return _serverListsDataTable
        End Get
    End Property

    ''' <summary>
    ''' Asks the SQL Browser at ip for its instances and adds a row for each. The answer is
    ''' "ServerName;PC;InstanceName;X;IsClustered;No;Version;15.0.2000.5;tcp;1433;;" per instance.
    ''' No answer within two seconds adds nothing.
    ''' </summary>
    Private Sub AddInstancesOf(ByVal ip As Net.IPAddress)
        Using udp As New UdpClient()
            udp.Client.ReceiveTimeout = 2000
            Try
                udp.Send({CLNT_UCAST_EX}, 1, New IPEndPoint(ip, SQL_BROWSER_PORT))
                Dim from As IPEndPoint = Nothing
                Dim answer As Byte() = udp.Receive(from)
                ' 1 byte SVR_RESP, 2 bytes length, then the text.
                For Each instanceText As String In Encoding.ASCII.GetString(answer, 3, answer.Length - 3).Split({";;"}, StringSplitOptions.RemoveEmptyEntries)
                    Dim fields As String() = instanceText.Split(";"c)
                    Dim values As New Dictionary(Of String, String)
                    For i As Integer = 0 To fields.Length - 2 Step 2
                        values(fields(i)) = fields(i + 1)
                    Next
                    _serverListsDataTable.Rows.Add(values("ServerName"), values("InstanceName"), ip.ToString, values("Version"), Net.IPAddress.IsLoopback(ip))
                Next
            Catch ex As SocketException
            End Try
        End Using
    End Sub

End Class
End Namespace
