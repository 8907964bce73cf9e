Imports System.Data.SqlClient
Imports System.IO
Imports System.Reflection

' The library keeps its connection factory in one shared field, so the tests share one SQL Server
' stand-in and run one after another.
<CollectionDefinition("SQL Server stand-in")>
Public Class StandInCollection
    Implements ICollectionFixture(Of SqlServerStandIn)
End Class

' The card terminal, the consent signature, the beacon alert and the reservation slip, through the
' library's public entry points, with the device stand-ins keeping what they are sent in a temp folder.
<Collection("SQL Server stand-in")>
Public Class DeviceTests
    Private Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic
    Private ReadOnly _standIn As SqlServerStandIn
    Private ReadOnly _factory As OBROTRA.DBConnection.DBConnectionFactory
    ''' <summary>
    ''' Each test instance creates its own temp folder when this field initializes, so the device
    ''' output from different tests does not mix.
    ''' </summary>
    Private ReadOnly _devices As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "devices-" & Guid.NewGuid().ToString("N"))).FullName

    Public Sub New(standIn As SqlServerStandIn)
        _standIn = standIn
        ' This factory is built from the MasterDB connection string of SqlServerStandIn.
        _factory = New OBROTRA.DBConnection.DBConnectionFactory(standIn.ConnectionString("MasterDB"))
        ' The device stubs read DEVICE_STANDIN_DIR and write what they receive into that folder.
        Environment.SetEnvironmentVariable("DEVICE_STANDIN_DIR", _devices)
    End Sub

    Private Function Scalar(ByVal database As String, ByVal text As String, ParamArray values As Object()) As Object
        Using connection As New SqlConnection(_standIn.ConnectionString(database)), command As New SqlCommand(text, connection)
            For i = 0 To values.Length - 1
                command.Parameters.AddWithValue("@p" & i, values(i))
            Next
            connection.Open()
            Return command.ExecuteScalar()
        End Using
    End Function

    ''' <summary>Runs action; every modal box opened meanwhile is answered Yes (OK) and its text kept.</summary>
    Private Shared Function Answering(ByVal action As Action, Optional ByVal drive As Action(Of Form) = Nothing) As String
        Dim before As New HashSet(Of Form)(Application.OpenForms.Cast(Of Form)())
        Dim texts As New List(Of String)
        Using answerer As New Timer() With {.Interval = 100}
            AddHandler answerer.Tick, Sub()
                                          For Each box In Application.OpenForms.Cast(Of Form)().Where(Function(f) Not before.Contains(f) AndAlso f.Modal).ToList()
                                              ' Each handled box is added to before, so a later
                                              ' tick neither answers nor records it again.
                                              before.Add(box)
                                              ' Only the first new box goes to drive. Clearing
                                              ' drive afterwards makes every later box be
                                              ' answered.
                                              If drive IsNot Nothing Then drive(box) : drive = Nothing : Continue For
                                              texts.Add(String.Join(" ", ModalAnswerer.AllControls(box).OfType(Of Label)().Select(Function(c) c.Text)))
                                              ' Setting DialogResult on a modal form closes it, so
                                              ' boxes that offer only OK are closed this way too.
                                              box.DialogResult = DialogResult.Yes
                                          Next
                                      End Sub
            answerer.Start()
            action()
        End Using
        Return String.Join(" | ", texts)
    End Function

    Private Shared Function Named(ByVal parent As Control, ByVal name As String) As Control
        ' Searches every nested control. Single throws unless exactly one control has the name.
        Return parent.Controls.Find(name, True).Single()
    End Function

    <Fact>
    Public Sub CardTerminalGetsTheKSNETTelegram()
        Assert.Equal(0, New CATInterface().SendCATAmt(1000, 10999))

        Dim port = New OBROTRA.OKChart.Tool.UserSetting.VB6OKChartUserSetting().KSNETPortNum
        ' The stub keeps what each port was sent in a file named COM plus the port number from the
        ' user setting.
        Dim sent = File.ReadAllBytes(Path.Combine(_devices, "COM" & port))
        ' The frame is STX at byte 0, a 68-byte body, ETX at byte 69 and a check byte at 70,
        ' giving 71 bytes.
        Assert.Equal(71, sent.Length)
        Assert.Equal(CByte(2), sent(0))
        Assert.Equal(CByte(3), sent(69))
        ' The body's total 11999 is the taxable 10999 plus the tax-free 1000.
        Dim body = Text.Encoding.ASCII.GetString(sent, 1, 68)
        ' length 65, "A1", total, VAT (taxable \ 11: 999), tax-free
        Assert.StartsWith("0065A1    000011999000000999000001000000000000", body)
        Dim check As Byte = 0
        ' The check byte XORs bytes 1 to 69, so the body and ETX are covered but STX is not.
        For i = 1 To 69
            check = check Xor sent(i)
        Next
        Assert.Equal(check, sent(70))
    End Sub

    <Fact>
    Public Sub ConsentIsCheckedSavedUpdatedAndLoaded()
        ' Empties the table, so the counts below see only this test's rows.
        Scalar("MasterDB", "DELETE FROM PersonInfoAgreement")
        Dim consent As New ImageSignUserControl With {.FullConnectionFactory = _factory, .CustomPK = 7, .RequesterName = "홍길동", .RegDate = "2026-12-15"}
        Dim host As New Form()
        host.Controls.Add(consent)
        host.Show()
        ' Calls the non-public save handler directly, as a click on the button would.
        Dim save As Action = Sub() consent.GetType().GetMethod("btn저장_Click", Flags).Invoke(consent, {consent, EventArgs.Empty})

        Assert.Contains("사인 이미지가 없습니다", Answering(save))
        ' The refused save wrote nothing.
        Assert.Equal(0, CInt(Scalar("MasterDB", "SELECT COUNT(*) FROM PersonInfoAgreement")))

        ' A stroke drawn with the mouse.
        Dim box = Named(consent, "PictureBox")
        ' Calls the box's non-public mouse handlers with the left button at y = 20 and the given
        ' x.
        Dim raise = Sub(name As String, x As Integer) box.GetType().GetMethod(name, Flags).Invoke(box, {New MouseEventArgs(MouseButtons.Left, 1, x, 20, 0)})
        ' One move comes before the button goes down. Then down, two moves and up make a stroke
        ' from x = 10 to 120.
        raise("OnMouseMove", 10) : raise("OnMouseDown", 10) : raise("OnMouseMove", 60) : raise("OnMouseMove", 120) : raise("OnMouseUp", 120)
        Assert.Contains("저장이 완료되었습니다", Answering(save))
        consent.RequesterName = "김보호"
        ' The second save for Customer_PK 7 reports that the record exists, yet the count stays 1
        ' and the later load shows the new requester. So the existing row is updated, not
        ' duplicated.
        Assert.Contains("이미 존재합니다", Answering(save))
        Assert.Equal(1, CInt(Scalar("MasterDB", "SELECT COUNT(*) FROM PersonInfoAgreement WHERE Customer_PK = 7")))

        Dim loaded As New ImageSignUserControl With {.FullConnectionFactory = _factory}
        ' The second control is put on the same host before it loads the saved row.
        host.Controls.Add(loaded)
        Assert.True(loaded.GetPersonInfoAgreementData(7))
        Assert.Equal("김보호", loaded.RequesterName)
        ' The signature read back from the table has the size of the one drawn.
        Assert.Equal(consent.Signimage.Size, loaded.Signimage.Size)
        host.Close()
    End Sub

    <Fact>
    Public Sub BeaconMessageFindsThePatientByPhone()
        ' Sets the beacon major to 777, the value the message's first field carries.
        Scalar("MasterDB", "DELETE FROM t_HospSetup WHERE HS_Key = 'BELNOZO-BEACONMAJOR'; INSERT INTO t_HospSetup (HS_Key, HS_Value) VALUES ('BELNOZO-BEACONMAJOR', '777')")
        ' The new patient's key is read in the same batch with MAX(Customer_PK).
        Dim pk = CInt(Scalar("MasterDB", "INSERT INTO CUSTOMER (sn, name, tel, cell) VALUES ('9001', @p0, '02-111-2222', '010-4321-8765'); SELECT MAX(Customer_PK) FROM CUSTOMER", "박비콘"))
        ' Found by the same LIKE pattern but not equal: the exact match before it still decides.
        Scalar("MasterDB", "INSERT INTO CUSTOMER (sn, name, tel, cell) VALUES ('9002', @p0, '02-111-3333', '011-4321-8765')", "최비슷")
        ' A reservation dated today makes the alert show (예약) beside the patient.
        Scalar("MasterDB", "INSERT INTO Reservation_New (Res_Customer_PK, Res_Date) VALUES (@p0, @p1)", pk, Format(Now, "yyyy-MM-dd"))
        Dim beacon As New OKChannelCommand With {.FullConnectionFactory = _factory}
        Dim registered As OKChannelEventArgs = Nothing
        Dim keepOpen = True
        AddHandler beacon.btnD등록, Sub(sender, e)
                                       registered = e
                                       ' While keepOpen is True the handler cancels, which keeps
                                       ' the alert open after 접수.
                                       If keepOpen Then e.Cancel = True
                                   End Sub

        Assert.True(beacon.DesktopAlertStart())
        ' Each field of the message sits in braces with a trailing slash: the major, a name part
        ' and the cell number.
        beacon.ReceiveMessages("BRA{777/}{박/}{010-4321-8765/}")
        ' The alert is found by its caption, and Last takes the newest if more than one is open.
        Dim alert = Application.OpenForms.Cast(Of Form)().Last(Function(f) f.Text = "비콘으로부터 다음 정보를 전송 받았습니다.")
        Assert.Contains("박비콘", String.Join(" ", ModalAnswerer.AllControls(alert).OfType(Of Label)().Select(Function(l) l.Text)))
        Assert.Contains("(예약)", String.Join(" ", ModalAnswerer.AllControls(alert).OfType(Of Label)().Select(Function(l) l.Text)))

        ' The buttons stand right to left: 닫기, 내역, 접수.
        Dim accept = DirectCast(ModalAnswerer.AllControls(alert).OfType(Of FlowLayoutPanel)().Single().Controls(2), Button)
        accept.PerformClick()
        Assert.Equal(pk, registered.CustomerPK)
        Assert.Equal("박비콘", registered.Name)
        ' A cancelled 접수 keeps the alert; the next one, not cancelled, closes it.
        Assert.True(alert.Visible)
        keepOpen = False
        accept.PerformClick()
        Assert.False(alert.Visible)
    End Sub

    <Fact>
    Public Sub SlipIsPrintedOnTheDefaultPrinter()
        Dim pdfs = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "PDF")
        ' Counts the files in ~/PDF before printing, or 0 if the folder is absent, so any new file
        ' shows up as a higher count.
        Dim before = If(Directory.Exists(pdfs), Directory.GetFiles(pdfs).Length, 0)
        Dim result As DialogResult
        Answering(Sub() result = New ReservationPrintCommand With {.FullConnectionFactory = _factory}.ReservationPrintShowDialog("홍길동", "2026-12-15", "10:00"),
                  Sub(form)
                      ' CObj makes setting SelectedIndex late-bound, so it works whatever the
                      ' combo's type. Index 1 is the second printer entry.
                      CObj(Named(form, "cbo출력대상프린터")).SelectedIndex = 1
                      DirectCast(Named(form, "btn출력"), Button).PerformClick()
                  End Sub)
        Assert.Equal(DialogResult.OK, result)

        ' cups-pdf writes the job into ~/PDF.
        Dim waited = Stopwatch.StartNew()
        ' The print queue writes the file after the dialog returns, so the count is polled every
        ' 200 ms for up to 30 s.
        While waited.Elapsed.TotalSeconds < 30 AndAlso If(Directory.Exists(pdfs), Directory.GetFiles(pdfs).Length, 0) = before
            Threading.Thread.Sleep(200)
        End While
        Assert.True(Directory.GetFiles(pdfs).Length > before, "no PDF from the print queue")
    End Sub
End Class
