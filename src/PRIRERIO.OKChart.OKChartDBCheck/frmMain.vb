Imports System.Threading
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.IO
Imports Microsoft.Win32


Public Class frmMain

    ''' <summary>
    ''' Listening socket, bound to m_MyIP on C_UDPPORTNO by sub_SockStandbyReceive. Each refresh
    ''' closes and recreates it, and form closing closes it for good.
    ''' </summary>
    Dim m_UDPClientReceive As UdpClient = Nothing
    ''' <summary>
    ''' Unbound socket that sends both the outgoing probes and the replies to probes. Completion is
    ''' reported through OnSend, which sets m_IsSended.
    ''' </summary>
    Dim m_UDPClientSend As UdpClient = Nothing
    ''' <summary>
    ''' Every probe and every reply goes to this same port on the remote IP, not to the port the
    ''' datagram came from. A PC can only answer or collect replies while its listener holds this
    ''' port.
    ''' </summary>
    Const C_UDPPORTNO As Integer = 51031
    ''' <summary>
    ''' OnReceive sets this to True while it hands a datagram to the UI thread. sub_ConnectedUsers
    ''' pumps messages until it is False again before each probe, so scanning and reply handling do
    ''' not interleave.
    ''' </summary>
    Dim m_IsReceiving As Boolean = False
    ''' <summary>
    ''' Send handshake. OnSend sets it to True, each caller spins on DoEvents until it is True, then
    ''' resets it to False for the next send.
    ''' </summary>
    Dim m_IsSended As Boolean = False

    ''' <summary>
    ''' Holds the drive prefix, for example "C:". The paths below are built as that prefix plus a
    ''' backslash path, for example "C:\..." on the usual system drive.
    ''' </summary>
    Dim m_SystemDrive As String = Environment.GetEnvironmentVariable("SystemDrive")
    ''' <summary>
    ''' Signature of OnReceived. OnReceive uses it to marshal a received datagram from the socket
    ''' callback thread onto the form's thread through Me.Invoke.
    ''' </summary>
    Private Delegate Sub m_DelegateUdpReceive(str As String, ByVal sIP As String, ByVal sPort As String)

    ''' <summary>
    ''' fc_MeIsOKCHARTServer tests for these paths to decide whether this PC hosts the database.
    ''' </summary>
    Dim m_OKCHARTRootPath As String = m_SystemDrive & "\OKChartNet"
    Dim m_OKCHARTDataPath As String = m_SystemDrive & "\OKChartNet\Data_Main"
    Dim m_OKCHARTOKAdminFilePath As String = m_SystemDrive & "\OKChartNet\Program_DBManager\MELNOLIA.OKCHART.OKAdmin.exe"

    ''' <summary>
    ''' Filled by sub_GetMyIP. While empty, the listener is not created and no scan is sent.
    ''' </summary>
    Dim m_MyIP As String = ""
    Dim m_MyComName As String = My.Computer.Name

    ''' <summary>
    ''' Holds "ip\instance,port" only when a local database server was detected. Incoming probes are
    ''' answered only while it is non-empty.
    ''' </summary>
    Dim m_OKChartDBSVR_Msg As String = ""
    ''' <summary>
    ''' Server string chosen in the dialog, returned by fc_OKchartDBString. It is empty on cancel or
    ''' when no item is checked.
    ''' </summary>
    Dim m_ReTurnString As String = ""
    ''' <summary>
    ''' Defaults to True: the form starts minimized and hidden, only answering probes and never
    ''' scanning. fc_OKchartDBString sets it to False before the form loads, so Load, Shown and
    ''' sub_Refresh run the visible scanning mode.
    ''' </summary>
    Dim m_BuildServerEXE As Boolean = True

    ''' <summary>
    ''' Shows the form modally and blocks until it closes. It returns the second column of the
    ''' checked row, for example "(local)\&lt;instance&gt;" for this PC, or "ip\instance,port" taken
    ''' from a remote reply.
    ''' </summary>
    Public Function fc_OKchartDBString() As String

        m_BuildServerEXE = False

        m_ReTurnString = ""

        Me.ShowDialog()

        Return m_ReTurnString

    End Function

    ''' <summary>
    ''' Runs before Shown. In server mode the window is minimized here so that the later Hide leaves
    ''' nothing visible.
    ''' </summary>
    Private Sub frmDBCheck_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.StartPosition = FormStartPosition.CenterScreen
        m_MyComName = My.Computer.Name
        If m_BuildServerEXE = True Then
            Me.WindowState = FormWindowState.Minimized
        End If
    End Sub

    ''' <summary>
    ''' sub_SetListView must run before sub_Refresh, because sub_Refresh adds rows that expect the
    ''' three columns and the image list to exist.
    ''' </summary>
    Private Sub frmDBCheck_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown

        If m_BuildServerEXE = True Then
            Me.Hide()
        End If


        Try
            sub_SetListView()
            sub_Refresh()
            System.Windows.Forms.Application.DoEvents()

            ' m_MyIP is only known after sub_Refresh, so the label is set afterwards.
            lblTitle.Text = "myIP: " & m_MyIP & Space(5)

            lblVer.Text = "ver. " & Me.ProductVersion.ToString()


        Catch ex As Exception
            txtLog.AppendText(ControlChars.CrLf & ex.Message)
            ' After a failure the whole refresh is attempted once more, and any error from that
            ' second run is logged inside sub_Refresh.
            sub_Refresh()
        End Try
    End Sub

    Private Sub frmDBCheck_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Errors from closing are ignored so the form always closes. Closing the receiving client
        ' makes any pending receive end in OnReceive's Catch, or be skipped once the field is
        ' Nothing.
        On Error Resume Next
        If Not m_UDPClientSend Is Nothing Then
            m_UDPClientSend.Close()
            m_UDPClientSend = Nothing
        End If

        If Not m_UDPClientReceive Is Nothing Then
            m_UDPClientReceive.Close()
            m_UDPClientReceive = Nothing
        End If
    End Sub

#Region "method"

    ''' <summary>
    ''' Builds three columns: a narrow marker column, the server connection string, and the PC name.
    ''' The image list holds a single marker image, which is shown only on the chosen row through
    ''' ImageIndex 0.
    ''' </summary>
    Private Sub sub_SetListView()

        Dim m_ImageSize As System.Drawing.Size

        Try
            Me.ListView1.Clear()
            Me.ListView1.View = View.Details
            Me.ListView1.GridLines = True
            Me.ListView1.FullRowSelect = True

            Me.ListView1.Columns.Add("-", 18, HorizontalAlignment.Center)
            Me.ListView1.Columns.Add("서버연결정보(IP)", 220, HorizontalAlignment.Left)
            Me.ListView1.Columns.Add("PC명", 197, HorizontalAlignment.Left)

            'create image header with custom width
            m_ImageSize.Height = 20
            m_ImageSize.Width = 10

            Dim m_newImageList As ImageList = New ImageList
            m_newImageList.Images.Add(Me.ImageList1.Images(0))
            m_newImageList.ImageSize = m_ImageSize

            Me.ListView1.SmallImageList = m_newImageList

        Catch ex As Exception

        End Try

    End Sub


    ''' <summary>
    ''' Order matters. The IP is needed both to bind the listener and to derive the scanned subnet.
    ''' Local detection runs before the listener so that m_OKChartDBSVR_Msg is set both for replies
    ''' and for its error handling. The listener must be armed before probes go out, or early
    ''' replies are lost.
    ''' </summary>
    Private Sub sub_Refresh()
        Me.Cursor = Cursors.WaitCursor
        Try
            Me.txtLog.Clear()

            Me.ListView1.Items.Clear()
            ' A second lookup is tried when the first yields no address.
            sub_GetMyIP()
            If m_MyIP = "" Then
                sub_GetMyIP()
            End If

            ' local DBC 및 서버연결정보 취득
            sub_MeIsOKCHARTServer()


            ' UDP 브로드케스트 설정(소켓)
            sub_SockStandbySend()

            '  UDP 수신설정(리스너)
            sub_SockStandbyReceive()


            ' 브로드케스트 전송 (서버사양인경우 수행안함 )

            If m_BuildServerEXE = False Then
                sub_ConnectedUsers()
            End If

            ' Row 0 is the local server when one was detected, since it is added before any reply
            ' can arrive. Otherwise it is the first reply received during the scan.
            If Me.ListView1.Items.Count > 0 Then
                ' 선점 내컴 로컬우선
                Me.ListView1.Items(0).Checked = True
                Me.ListView1.Items(0).Selected = True
                Me.ListView1.Items(0).ForeColor = Color.Chocolate
                Me.ListView1.Items(0).Font = New Font(Me.Font.FontFamily, 9, FontStyle.Bold)
                Me.ListView1.Items(0).ImageIndex = 0
            End If


        Catch ex As Exception
            txtLog.AppendText(ControlChars.CrLf & "*sub_Refresh: " & ex.Message)
        End Try
        Me.Cursor = Cursors.Default
    End Sub


    Private Sub sub_GetMyIP()
        m_MyIP = ""
        Dim m_GateWayIP As String = ""

        Dim m_Array_arNIP() As String
        Dim m_Array_arGIP() As String
        Dim m_arComs As String

        Dim m_GateWayCollection As Net.NetworkInformation.GatewayIPAddressInformationCollection
        Try


            For Each networkInterface As Net.NetworkInformation.NetworkInterface In _
                Net.NetworkInformation.NetworkInterface.GetAllNetworkInterfaces
                m_GateWayCollection = networkInterface.GetIPProperties.GatewayAddresses
                For Each m_GatWayInfo As Net.NetworkInformation.GatewayIPAddressInformation In m_GateWayCollection
                    If m_GatWayInfo.Address.ToString() <> "0.0.0.0" Then
                        m_GateWayIP = m_GatWayInfo.Address.ToString()
                        Exit For
                    End If

                Next
                ' Stops at the first interface that reports a usable gateway.
                If m_GateWayIP <> "" Then
                    Exit For
                End If
            Next
        Catch ex As Exception
            txtLog.AppendText(ControlChars.CrLf & "*Info gateway: " & ex.Message)
        End Try

        ' MyIP 취득
        Dim m_Addr() As IPAddress = Dns.GetHostAddresses(m_MyComName)
        m_arComs = ""
        For Each IP As IPAddress In m_Addr
            If IP.IsIPv6LinkLocal = False Then
                m_Array_arNIP = IP.ToString.Split("."c)
                ' Exactly four dot-separated parts keeps dotted IPv4 strings; IPv6 text contains
                ' no dots.
                If m_Array_arNIP.Length = 4 Then
                    m_Array_arGIP = m_GateWayIP.Split("."c)
                    If m_Array_arGIP.Length = 4 Then
                        If m_Array_arNIP(0) = m_Array_arGIP(0) AndAlso m_MyIP = "" Then
                            m_MyIP = IP.ToString()
                        End If
                    Else
                        If m_MyIP = "" Then
                            m_MyIP = IP.ToString()
                        End If
                    End If
                    m_arComs = m_arComs & IP.ToString() & ","
                End If
            End If
        Next
        m_Array_arGIP = Nothing
        m_Array_arNIP = Nothing

        If m_MyIP = "" Then
            txtLog.AppendText(ControlChars.CrLf & "*Info: MY IP를 확인할  수 없습니다. (재실행 요망)")
        End If

    End Sub

    ''' <summary>
    ''' On detection, the broadcastable message uses m_MyIP rather than the computer name, so remote
    ''' PCs get an address they can reach. The local list row uses the "(local)" prefix instead.
    ''' </summary>
    Private Sub sub_MeIsOKCHARTServer()

        m_OKChartDBSVR_Msg = ""

        Dim m_DBInstName As String = ""
        Dim m_DBPortNo As String = ""

        Dim RV As String = fc_MeIsOKCHARTServer(m_DBInstName, m_DBPortNo)

        If RV.Length > 0 Then
            m_OKChartDBSVR_Msg = m_MyIP & "\" & m_DBInstName & "," & m_DBPortNo
            sub_AddListViewItem("(local)\" & m_DBInstName, m_MyComName)

        End If
    End Sub

    ''' <summary>
    ''' Requires three checks in order: the data folder, the admin executable, and a non-empty
    ''' TcpPort value under the instance's registry key. It returns "computer\instance,port" and
    ''' fills the ByRef outputs only when all three pass; otherwise it returns an empty string and
    ''' leaves the outputs unchanged.
    ''' </summary>
    Private Function fc_MeIsOKCHARTServer(Optional ByRef pInstName As String = "",
                                 Optional ByRef pPort As String = "") As String

        fc_MeIsOKCHARTServer = ""

        Dim isServer As Boolean = True

        If isServer = True Then
            If Directory.Exists(m_OKCHARTDataPath) = False Then
                isServer = False
            End If
        End If

        System.Windows.Forms.Application.DoEvents()

        If isServer = True Then
            If File.Exists(m_OKCHARTOKAdminFilePath) = False Then
                isServer = False
            End If
        End If

        System.Windows.Forms.Application.DoEvents()

        ' 데이터베이스 존재
        If isServer Then
            Dim instName As String = "OKCHART"
            Dim regKey As RegistryKey
            regKey = Registry.LocalMachine
            ' Opens read-only. The result is Nothing when the key is absent, which the next line
            ' treats as not a server.
            regKey = regKey.OpenSubKey("SOFTWARE\Microsoft\Microsoft SQL Server\" & instName & "\MSSQLServer\SuperSocketNetLib\Tcp\", False)

            If Not regKey Is Nothing Then
                Dim PortNo As String = CStr(regKey.GetValue("TcpPort", ""))
                If PortNo.Length > 0 Then
                    fc_MeIsOKCHARTServer = m_MyComName & "\" & instName & "," & PortNo
                    pInstName = instName
                    pPort = PortNo
                End If
                regKey.Close()
            End If
        End If


    End Function


    ''' <summary>
    ''' Recreates the send socket on every refresh and resets m_IsSended so no stale completion is
    ''' carried over.
    ''' </summary>
    Private Sub sub_SockStandbySend()

        If Not (m_UDPClientSend Is Nothing) Then
            m_IsSended = False
            m_UDPClientSend.Close()
            m_UDPClientSend = Nothing
        End If
        m_UDPClientSend = New UdpClient()

    End Sub

    ''' <summary>
    ''' Binds to the specific local address, not to any address. When a previous listener exists, it
    ''' is closed and the code waits one second before rebinding the same port.
    ''' </summary>
    Private Sub sub_SockStandbyReceive()

        Try

            If m_MyIP <> "" Then
                If Not m_UDPClientReceive Is Nothing Then
                    m_IsReceiving = False
                    m_UDPClientReceive.Close()
                    m_UDPClientReceive = Nothing

                    System.Windows.Forms.Application.DoEvents()
                    System.Threading.Thread.Sleep(1000)
                End If

                Dim localEp As New IPEndPoint(IPAddress.Parse(m_MyIP), C_UDPPORTNO)
                m_UDPClientReceive = New UdpClient(localEp)
                m_UDPClientReceive.EnableBroadcast = True

                ' Starts the receive loop that OnReceive keeps re-arming.
                m_UDPClientReceive.BeginReceive(New AsyncCallback(AddressOf OnReceive), m_UDPClientReceive.Client)
                System.Windows.Forms.Application.DoEvents()
            Else
                txtLog.AppendText(ControlChars.CrLf & "*Info: Local IP를 찾을 수 없습니다")
            End If

        Catch ex As Exception
            ' When the socket error code is 10048 on a PC that is not a detected server, the
            ' port-in-use guidance is logged. A detected server stays silent in that case.
            If CType(ex, System.Net.Sockets.SocketException).ErrorCode = 10048 Then
                If m_OKChartDBSVR_Msg = "" Then
                    txtLog.AppendText(ControlChars.CrLf & "*Info: " & C_UDPPORTNO & " 포트 사용중..")
                    txtLog.AppendText(ControlChars.CrLf & "*Info: OK차트 서버PC가 아니면 OK관리툴을 삭제 및 ")
                    txtLog.AppendText(ControlChars.CrLf & "*Info: OKChartDBCheck 프로세스를 종료 후 재시도 바랍니다")
                End If
            Else
                txtLog.AppendText(ControlChars.CrLf & "*Info: " & ex.Message)
            End If
        End Try


    End Sub

    ''' <summary>
    ''' Runs on a callback thread. EndReceive fills remoteEp with the sender. Me.Invoke is
    ''' synchronous, so OnReceived finishes before the next BeginReceive. Once the socket is closed,
    ''' EndReceive throws into the Catch and the loop stops.
    ''' </summary>
    Private Sub OnReceive(ByVal IAr As System.IAsyncResult)
        Try
            If Not m_UDPClientReceive Is Nothing Then
                m_IsReceiving = True
                Dim Received_Bytes() As Byte
                Dim Received_String As String = Nothing
                Dim remoteEp As New IPEndPoint(IPAddress.Any, 0)

                Received_Bytes = m_UDPClientReceive.EndReceive(IAr, remoteEp)
                Received_String = System.Text.Encoding.Default.GetString(Received_Bytes)

                Dim m_Parameter() As Object = {Received_String, remoteEp.Address.ToString(), remoteEp.Port.ToString()}
                Me.Invoke(New m_DelegateUdpReceive(AddressOf OnReceived), m_Parameter)
                m_IsReceiving = False

                'LISTENING AGAIN ---- VERY IMPORTANT
                m_UDPClientReceive.BeginReceive(New AsyncCallback(AddressOf OnReceive), m_UDPClientReceive.Client)
            End If
        Catch ex As Exception
            m_IsReceiving = False
        End Try
    End Sub


    ' RECEIVE 이벤트 
    Private Sub OnReceived(ByVal paraSTR As String, ByVal pRemoteIP As String, ByVal pRemotePort As String)

        ' Every packet starts with a four-character tag followed by "$"-separated fields. A packet
        ' shorter than four characters makes Substring throw, and the message is logged.
        Try
            Dim m_SendBuffer As Byte()
            Dim m_arStr() As String = Nothing
            Dim m_FirstWord As String

            m_FirstWord = paraSTR.Substring(0, 4)

            Select Case m_FirstWord

                Case "/SVR"     ' 요청패킷 수신 처리
                    ' OK서버 체크용 
                    If m_OKChartDBSVR_Msg.Length > 0 Then
                        m_arStr = Split(paraSTR.Substring(4, paraSTR.Length - 4), "$")

                        Try
                            ' Reply format: "/RTN" + ip$computer$serverMsg, sent back to the
                            ' requester's IP on the shared port.
                            m_SendBuffer = Encoding.Default.GetBytes("/RTN" & m_MyIP & "$" & m_MyComName & "$" & m_OKChartDBSVR_Msg)
                            Dim endPoint As New IPEndPoint(IPAddress.Parse(pRemoteIP), C_UDPPORTNO)

                            m_UDPClientSend.BeginSend(m_SendBuffer, m_SendBuffer.Length, endPoint, AddressOf OnSend, m_UDPClientSend.Client)
                            ' Pumps messages until OnSend reports completion, so replies go out
                            ' one at a time.
                            If m_IsSended = False Then
                                Do
                                    System.Windows.Forms.Application.DoEvents()
                                Loop Until m_IsSended = True
                            End If
                            m_IsSended = False

                            endPoint = Nothing
                        Catch ex As Exception
                            txtLog.AppendText(ControlChars.CrLf & "*Info: " & ex.Message)
                        End Try
                    End If

                Case "/RTN"     ' 해당 서버 리스트 생성 수신
                    m_arStr = Split(paraSTR.Substring(4, paraSTR.Length - 4), "$")
                    sub_AddListViewItem(m_arStr(2), m_arStr(1))

            End Select
            m_arStr = Nothing

        Catch ex As Exception
            txtLog.AppendText(ControlChars.CrLf & ex.Message)
        Finally
            ' Cleared even on error so the scan loop in sub_ConnectedUsers cannot wait forever.
            m_IsReceiving = False
            System.Windows.Forms.Application.DoEvents()
        End Try

    End Sub


    Private Sub OnSend(ByVal Ar As IAsyncResult)
        ' Errors are ignored, so m_IsSended is still set after a failed EndSend, and the waiting
        ' loops always resume.
        On Error Resume Next
        Dim sockSender As Socket = CType(Ar.AsyncState, Socket)
        sockSender.EndSend(Ar)
        m_IsSended = True
    End Sub

    ''' <summary>
    ''' The row key is the server string, so a duplicate reply is dropped through ContainsKey. The
    ''' first row added is checked and selected; later rows are not. An empty server string adds
    ''' nothing.
    ''' </summary>
    Private Sub sub_AddListViewItem(ByVal pServer As String, ByVal pMyComName As String)

        If pServer <> "" Then
            If Me.ListView1.Items.Count > 0 Then
                Dim m_FindYn As Boolean = False
                If Me.ListView1.Items.ContainsKey(pServer) = True Then
                    m_FindYn = True
                End If

                If m_FindYn = False Then
                    Me.ListView1.Items.Add(pServer, "", -1)
                    Me.ListView1.Items(Me.ListView1.Items.Count - 1).SubItems.Add(pServer)
                    Me.ListView1.Items(Me.ListView1.Items.Count - 1).SubItems.Add(pMyComName)
                    Me.ListView1.Items(Me.ListView1.Items.Count - 1).Checked = False
                    Me.ListView1.Items(Me.ListView1.Items.Count - 1).Selected = False
                    Me.ListView1.Items(Me.ListView1.Items.Count - 1).ForeColor = Color.DarkSlateBlue
                    Me.ListView1.Items(Me.ListView1.Items.Count - 1).ImageIndex = -1
                    Me.ListView1.Items(Me.ListView1.Items.Count - 1).Font = New Font(Me.Font.FontFamily, 9, FontStyle.Bold)
                End If
            Else
                Me.ListView1.Items.Add(pServer, "", -1)
                Me.ListView1.Items(Me.ListView1.Items.Count - 1).SubItems.Add(pServer)
                Me.ListView1.Items(Me.ListView1.Items.Count - 1).SubItems.Add(pMyComName)

                Me.ListView1.Items(Me.ListView1.Items.Count - 1).Checked = True
                Me.ListView1.Items(Me.ListView1.Items.Count - 1).Selected = True
                Me.ListView1.Items(Me.ListView1.Items.Count - 1).ForeColor = Color.DarkSlateBlue
                Me.ListView1.Items(Me.ListView1.Items.Count - 1).ImageIndex = -1
                Me.ListView1.Items(Me.ListView1.Items.Count - 1).Font = New Font(Me.Font.FontFamily, 9, FontStyle.Bold)
            End If
            System.Windows.Forms.Application.DoEvents()
            Me.ListView1.Refresh()
        End If

    End Sub


    Private Sub sub_ConnectedUsers()


        If m_MyIP = "" Then
            txtLog.AppendText(ControlChars.CrLf & "*sub_ConnectedUsers: MY IP를 확인할  수 없습니다. (재실행 요망)")
            Exit Sub
        End If

        Try
            Dim m_arStr() As String = Nothing
            m_arStr = m_MyIP.Split("."c)
            Dim m_STR As String

            m_STR = "/SVR" & m_MyIP & "$" & m_MyComName & "$OK차트DB서버입니까?"

            Dim m_SendBuffer As Byte() = Encoding.Default.GetBytes(m_STR)

            Dim m_IPAdress As String = Nothing
            Dim m_Index As Int16
            For m_Index = 1 To 254

                m_IPAdress = m_arStr(0) & "." & m_arStr(1) & "." & m_arStr(2) & "." & CType(m_Index, String)

                If m_IPAdress <> m_MyIP Then

                    ' Waits while a received datagram is being handled before sending the next
                    ' probe.
                    If m_IsReceiving = True Then
                        Do
                            System.Windows.Forms.Application.DoEvents()
                        Loop Until m_IsReceiving = False
                    End If

                    Try
                        Dim endPoint As New IPEndPoint(IPAddress.Parse(m_IPAdress), C_UDPPORTNO)
                        m_UDPClientSend.BeginSend(m_SendBuffer, m_SendBuffer.Length, endPoint, AddressOf OnSend, m_UDPClientSend.Client)
                        If m_IsSended = False Then
                            Do
                                System.Windows.Forms.Application.DoEvents()
                            Loop Until m_IsSended = True
                        End If
                        m_IsSended = False
                        endPoint = Nothing
                    Catch ex As Exception
                        txtLog.AppendText(ControlChars.CrLf & "*Info: " & ex.Message)
                    End Try

                End If
            Next
            m_arStr = Nothing
        Catch ex As Exception
            txtLog.AppendText(ControlChars.CrLf & "*Info: " & ex.Message)
        End Try

    End Sub

#End Region

#Region "event"
    ''' <summary>
    ''' Rebuilds the list, sockets and scan from scratch.
    ''' </summary>
    Private Sub btnRefresh_Click(sender As Object, e As EventArgs) Handles btnRefresh.Click
        sub_Refresh()
    End Sub

    ''' <summary>
    ''' Keeps exactly one row checked: it clears every row, then marks the selected row with color
    ''' and the marker image. If nothing is selected, SelectedItems(0) throws and the message is
    ''' logged.
    ''' </summary>
    Private Sub ListView1_Click(sender As Object, e As EventArgs) Handles ListView1.Click
        Try
            If Me.ListView1.Items.Count > 0 Then
                Dim m_Index As Int32 = Me.ListView1.SelectedItems(0).Index

                Dim i As Integer
                For i = 0 To Me.ListView1.Items.Count - 1
                    Me.ListView1.Items(i).Checked = False
                    Me.ListView1.Items(i).Selected = False
                    Me.ListView1.Items(i).ForeColor = Color.DarkSlateBlue
                    Me.ListView1.Items(i).ImageIndex = -1
                Next

                Me.ListView1.Items(m_Index).Checked = True
                Me.ListView1.Items(m_Index).Selected = True
                Me.ListView1.Items(m_Index).ForeColor = Color.Chocolate
                Me.ListView1.Items(m_Index).ImageIndex = 0
            End If
            Me.txtLog.Focus()
        Catch ex As Exception
            txtLog.AppendText(ControlChars.CrLf & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' A double-click accepts the clicked row as if OK were pressed.
    ''' </summary>
    Private Sub ListView1_DoubleClick(sender As Object, e As EventArgs) Handles ListView1.DoubleClick
        btnOK_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Returns the trimmed server column of the first checked row, or an empty string if none is
    ''' checked.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        m_ReTurnString = ""

        Dim i As Integer
        For i = 0 To Me.ListView1.Items.Count - 1
            If Me.ListView1.Items(i).Checked = True Then
                m_ReTurnString = Me.ListView1.Items(i).SubItems(1).Text.Trim
                Exit For
            End If
        Next

        Me.Close()

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        m_ReTurnString = ""
        Me.Close()
    End Sub

    Private Sub txtLog_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtLog.TextChanged
        ' Keeps the newest log line in view as text is appended.
        Me.txtLog.ScrollToCaret()
    End Sub


#End Region

End Class
