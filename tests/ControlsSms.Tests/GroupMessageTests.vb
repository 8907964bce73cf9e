Imports System.Reflection
Imports System.Windows.Forms
Imports Infragistics.Win.UltraWinToolbars

' The 묶음문자 button, its settings window and the two SMS settings dialogs against the SQL Server
' and SMS gateway stand-ins.
Public Class GroupMessageTests
    Implements IClassFixture(Of SmsStandIns)

    ''' <summary>
    ''' Lets reflection reach the button's ToolbarsManager property and its ToolClick handler,
    ''' whatever their access level.
    ''' </summary>
    Private Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public
    Private ReadOnly _standIns As SmsStandIns
    Private ReadOnly _cf As OBROTRA.DBConnection.DBConnectionFactory
    ''' <summary>
    ''' Runs an action while it answers the dialogs the action opens. Its Texts collects the dialog
    ''' texts that the assertions read.
    ''' </summary>
    Private ReadOnly _dialogs As New ModalAnswerer()

    Public Sub New(standIns As SmsStandIns)
        _standIns = standIns
        ' Every control and form in these tests gets this factory on MasterDB of the SMS fixture's
        ' SQL Server.
        _cf = New OBROTRA.DBConnection.DBConnectionFactory(standIns.Sql.ConnectionString("MasterDB"))
    End Sub

    ''' <summary>The button loaded for the patient (after <paramref name="prepare"/>, if given); chooses the bundle from its menu and answers what it asks.</summary>
    Private Function Send(ByVal customerPK As Integer, ByVal bundle As String, ByVal answer As DialogResult, Optional ByVal prepare As Action(Of GrpMsgUserControl) = Nothing) As String()
        ' The steps run in a fixed order. LoadInformation comes first, the optional prepare step
        ' next, and SetGroupMessage picks the patient last, just before the menu tool is clicked.
        Dim button As New GrpMsgUserControl With {.FullConnectionFactory = _cf}
        button.LoadInformation()
        If prepare IsNot Nothing Then prepare(button)
        button.SetGroupMessage(customerPK)
        ' The toolbars manager is read through reflection, and the bundle tool is found by key
        ' inside the popup menu tool.
        Dim toolbars = CType(button.GetType().GetProperty("ToolbarsManager", Flags).GetValue(button), UltraToolbarsManager)
        Dim tool = CType(toolbars.Tools.Find(Function(t) t.Key = "PopupMenuTool"), PopupMenuTool).Tools.Find(Function(t) t.Key = bundle)
        ' The gateway store is shared by every test in the class and only grows. The count taken
        ' before the click is skipped afterwards, so only this send's messages are returned.
        Dim before = _standIns.Sent().Length
        ' Invokes the ToolClick handler directly, as a click on the menu item would, with each
        ' dialog answered with answer.
        _dialogs.Run(Sub() button.GetType().GetMethod("ToolbarsManager_ToolClick", Flags).Invoke(button, {toolbars, New ToolClickEventArgs(tool)}), answer)
        Return _standIns.Sent().Skip(before).ToArray()
    End Function

    <Fact>
    Public Sub BundleIsSentWithItsTypesAndReservationTimes()
        ' Patient 1's number is stored as '010-1234-5678' and is sent as '01012345678'. The bundle
        ' seeded with three messages sends SMS, LMS and MMS, in WriteTime order.
        Dim sent = Send(1, "진료후안내", DialogResult.OK)

        Assert.Equal(3, sent.Length)
        Assert.All(sent, Sub(m) Assert.Contains("""phone"": ""01012345678""", m))
        Assert.Contains("""type"": ""SMS"", ""message"": ""내원해 주셔서 감사합니다."", ""reserve"": """"", sent(0))
        ' The start case '3일 후' with the time '10:30' becomes the reservation today plus 3 days at
        ' 10:30. The '오늘' message in sent(0) has an empty reserve.
        Assert.Contains("""type"": ""LMS"", ""message"": ""처방받은 약은 식후에 드십시오."", ""reserve"": """ & Format(Today.AddDays(3), "yyyy-MM-dd") & " 10:30""", sent(1))
        Assert.Contains("""type"": ""MMS""", sent(2))
        ' imageSize equals the byte length of the PNG seeded for the MMS message.
        Assert.Contains("""filename"": ""map.png"", ""imageSize"": " & _standIns.Image.Length, sent(2))
        Assert.Contains("3건을 전송 완료", _dialogs.Texts.Single())
    End Sub

    <Fact>
    Public Sub MenuListsTheBundlesThatHaveMessages()
        Dim button As New GrpMsgUserControl With {.FullConnectionFactory = _cf}
        button.LoadInformation()
        Dim toolbars = CType(button.GetType().GetProperty("ToolbarsManager", Flags).GetValue(button), UltraToolbarsManager)
        Dim menu = CType(toolbars.Tools.Find(Function(t) t.Key = "PopupMenuTool"), PopupMenuTool)
        ' Only the first two seeded bundles are listed, followed by the settings entry. The empty
        ' bundle and the bundles whose Catalog is '사용안함' do not appear.
        Assert.Equal({"진료후안내", "예약안내", "환경설정"}, menu.Tools.Select(Function(t) t.Key))
    End Sub

    <Fact>
    Public Sub PatientWhoRefusedSmsIsAskedFirst()
        ' Patient 2 has SMSRefuse '1'. The first dialog asks about the refusal, and No sends
        ' nothing.
        Assert.Empty(Send(2, "예약안내", DialogResult.No))
        Assert.Contains("수신거부", _dialogs.Texts.Single())

        ' Yes sends the bundle. '1일 후' with '09:00' reserves the message for tomorrow at 09:00.
        Dim sent = Send(2, "예약안내", DialogResult.Yes)
        Assert.Contains("""phone"": ""01022223333"", ""type"": ""SMS"", ""message"": ""내일 예약이 있습니다."", ""reserve"": """ & Format(Today.AddDays(1), "yyyy-MM-dd") & " 09:00""", sent.Single())
    End Sub

    <Fact>
    Public Sub NumberThatIsNotMobileIsRefused()
        ' Patient 3's number '02-123-4567' is refused as not mobile, and nothing reaches the
        ' gateway.
        Assert.Empty(Send(3, "예약안내", DialogResult.OK))
        Assert.Contains("휴대폰번호 오류", _dialogs.Texts.Single())

        ' The number given for the patient before is not kept for this one.
        Assert.Empty(Send(3, "예약안내", DialogResult.OK, Sub(b) b.SetGroupMessage(1, "01012345678")))
        ' Last is used because this answerer already holds the error text from the first send in
        ' this test.
        Assert.Contains("휴대폰번호 오류", _dialogs.Texts.Last())
    End Sub

    ''' <summary>Shows the form (its Load runs), answering what it asks.</summary>
    Private Function Shown(Of T As Form)(ByVal form As T) As T
        ' Show raises Load. Running it inside the answerer means dialogs opened during Load are
        ' answered.
        _dialogs.Run(Sub() form.Show())
        Return form
    End Function

    ''' <summary>
    ''' Looks up a child control by name through ModalAnswerer.Find, with the type the test expects.
    ''' </summary>
    Private Shared Function Control(Of T As Control)(ByVal parent As Control, ByVal name As String) As T
        Return ModalAnswerer.Find(Of T)(parent, name)
    End Function

    ''' <summary>Picks the saved phrase of that row in SMSFavoriteForm.</summary>
    Private Shared Sub PickPhrase(ByVal picker As Form, ByVal row As Integer)
        ' Making a cell of the row current is what selects that phrase before OK is pressed.
        Dim grid = Control(Of DataGridView)(picker, "grd문구")
        grid.CurrentCell = grid.Rows(row).Cells(0)
        Control(Of Button)(picker, "btnOK").PerformClick()
    End Sub

    <Fact>
    Public Sub PickedPhraseWithImageIsSavedAsMms()
        ' The 삭제 click comes before any row is active, to show it is harmless there.
        Dim form = Shown(New GrpMsgEnvironmentForm With {.FullConnectionFactory = _cf})
        Dim groups = Control(Of Infragistics.Win.UltraWinGrid.UltraGrid)(form, "ugrd묶음문자")
        ' 삭제 before any bundle is chosen deletes nothing and fails nothing.
        Control(Of Button)(form, "btn삭제").PerformClick()
        ' Row 3 is the bundle with GrpPK 4, which the final queries read.
        groups.Rows(3).Activated = True
        Control(Of Button)(form, "btn추가").PerformClick()
        ' The phrase picker opens modally and is handled by PickPhrase. Row 1 is the saved phrase
        ' that carries the image.
        _dialogs.Run(Sub() Control(Of Button)(form, "btn문자선택").PerformClick(), Sub(picker) PickPhrase(picker, 1))
        ' Focus moves to 저장 before the click, as it would when a user clicks the button.
        Control(Of Button)(form, "btn저장").Select()
        _dialogs.Run(Sub() Control(Of Button)(form, "btn저장").PerformClick())
        Assert.Contains("문자을 저장했습니다.", _dialogs.Texts.Last())
        ' 취소 in a bundle with no messages clears the boxes and fails nothing.
        groups.Rows(2).Activated = True
        Control(Of Button)(form, "btn문자취소").PerformClick()
        Assert.Equal("LMS", Control(Of Button)(form, "btn문자타입").Text)
        form.Close()

        ' The saved row takes its type from the picked phrase's image, giving MMS, and keeps the
        ' phrase's file name.
        Assert.Equal("MMS|map.png", _standIns.Scalar("SELECT SMSType + '|' + MMSFileName FROM GrpMsgCMst WHERE GrpPK = 4 AND Message = N'약도를 보내 드립니다.'"))
        ' The stored image bytes equal the seeded PNG exactly.
        Assert.Equal(_standIns.Image, _standIns.Scalar("SELECT MMSFile FROM GrpMsgCMst WHERE GrpPK = 4"))
    End Sub

    <Fact>
    Public Sub DeletedGroupTakesOnlyItsOwnMessages()
        Dim form = Shown(New GrpMsgEnvironmentForm With {.FullConnectionFactory = _cf})
        ' Row 4 is the bundle with GrpPK 5. Its one message is removed, and GrpPK 6's message is
        ' kept.
        Control(Of Infragistics.Win.UltraWinGrid.UltraGrid)(form, "ugrd묶음문자").Rows(4).Activated = True
        Control(Of Button)(form, "btnG삭제").PerformClick()
        form.Close()

        ' The next bundle moves up from Seq 5 to Seq 4 after the delete.
        Assert.Equal("남김", _standIns.Scalar("SELECT GrpName FROM GrpMsgMst WHERE Seq = 4"))
        Assert.Equal("남길 문자", _standIns.Scalar("SELECT Message FROM GrpMsgCMst WHERE GrpPK = 6"))
        Assert.Null(_standIns.Scalar("SELECT Message FROM GrpMsgCMst WHERE GrpPK = 5"))
    End Sub

    Private Function Setting(ByVal key As String) As String
        ' Scalar binds key to @Key. HS_Key selects one stored setting.
        Return CStr(_standIns.Scalar("SELECT HS_Value FROM t_HospSetup WHERE HS_Key = @Key", key))
    End Function

    <Fact>
    Public Sub DeliverySettingsAreStoredAndLoadedAgain()
        Dim form = Shown(New SMSDeliveryEnvironmentForm With {.FullConnectionFactory = _cf})
        Control(Of CheckBox)(form, "chk사용여부").Checked = True
        ' Row 0 is the saved phrase without an image.
        _dialogs.Run(Sub() Control(Of Button)(form, "btn문자선택").PerformClick(), Sub(picker) PickPhrase(picker, 0))
        _dialogs.Run(Sub() Control(Of Button)(form, "btnOK").PerformClick())
        ' The checkbox is stored as "1", and the picked phrase is stored as the delivery message
        ' text.
        Assert.Equal("1", Setting("BELNOZO-배송문자사용여부"))
        Assert.Equal("토요일은 휴진입니다.", Setting("BELNOZO-배송문자"))

        ' A second form shows that Load reads back what OK stored.
        Dim again = Shown(New SMSDeliveryEnvironmentForm With {.FullConnectionFactory = _cf})
        Assert.True(Control(Of CheckBox)(again, "chk사용여부").Checked)
        Assert.Equal("토요일은 휴진입니다.", Control(Of TextBox)(again, "txtMsg").Text)
        again.Close()
    End Sub

    <Fact>
    Public Sub NewPatientSettingsAreStoredAndLoadedAgain()
        Dim form = Shown(New SMSNewPatientEnvironmentForm With {.FullConnectionFactory = _cf})
        Control(Of CheckBox)(form, "chk사용여부").Checked = True
        Control(Of TextBox)(form, "txtMsg").Text = "첫 방문을 환영합니다."
        ' Index 3 is stored as "3", and on reload the combo shows '3시간 후' for it.
        Control(Of Infragistics.Win.UltraWinEditors.UltraComboEditor)(form, "cbo시작설정").SelectedIndex = 3
        _dialogs.Run(Sub() Control(Of Button)(form, "btnOK").PerformClick())
        ' The three keys are read through Setting in the same order as the expected values.
        Assert.Equal({"1", "첫 방문을 환영합니다.", "3"}, {"BELNOZO-신규환자문자사용여부", "BELNOZO-신규환자문자", "BELNOZO-신규환자문자설정"}.Select(AddressOf Setting))

        Dim again = Shown(New SMSNewPatientEnvironmentForm With {.FullConnectionFactory = _cf})
        Assert.Equal("3시간 후", Control(Of Infragistics.Win.UltraWinEditors.UltraComboEditor)(again, "cbo시작설정").Text)
        again.Close()
    End Sub
End Class
