Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms

' Road-name address search through RoadNameAddressCommand, ZipCodeForm and the two road-name
' controls against the address-search stand-in.
Public Class AddressSearchTests
    Implements IClassFixture(Of AddressSearchStandIn)

    ''' <summary>
    ''' This is the class fixture, shared by all tests in the class. xUnit builds a new instance of
    ''' the class, and so a fresh _dialogs, for each test.
    ''' </summary>
    Private ReadOnly _standIn As AddressSearchStandIn
    Private ReadOnly _dialogs As New ModalAnswerer()

    Public Sub New(standIn As AddressSearchStandIn)
        _standIn = standIn
        ' The constructor runs before each test, so re-pointing both URLs here undoes tests that
        ' redirect a service to port 1.
        AddressSearchStandIn.PointAt(standIn.Url, standIn.Url)
    End Sub

    ''' <summary>The control on a shown form, as a host places it.</summary>
    Private Shared Function Shown(Of T As UserControl)(ByVal control As T) As T
        ' The control goes onto a shown Form so that its handles and layout exist as they do in a
        ' real host.
        Dim host As New Form()
        host.Controls.Add(control)
        host.Show()
        Return control
    End Function

    Private Shared Function Rows(ByVal control As Control) As DataGridView
        Return ModalAnswerer.Find(Of DataGridView)(control, "tdgZipCode")
    End Function

    <Fact>
    Public Sub SingleHitIsReturnedWithoutTheDialog()
        Dim command As New RoadNameAddressCommand()
        Dim found As Boolean
        ' Cancel answers any dialog that opens. The empty Texts check below proves that a single
        ' hit showed none.
        _dialogs.Run(Sub() found = command.SearchAddress("한누리대로 2130"), DialogResult.Cancel)

        Assert.True(found)
        Assert.Empty(_dialogs.Texts)
        Assert.Equal("30151", command.ZipCode)
        Assert.Equal("세종특별자치시 한누리대로 2130 (보람동)", command.Address)
        Assert.Equal(RoadNameAddressCommand.ENUM_TYPE.ROADADDRESS, command.AddressType)
    End Sub

    <Fact>
    Public Sub SeveralHitsOpenTheDialogAndItsChoiceIsReturned()
        Dim command As New RoadNameAddressCommand()
        Dim found As Boolean
        Dim listed As Integer
        ' The second lambda acts on the opened dialog: it counts the listed rows and then accepts
        ' with btnOK.
        _dialogs.Run(Sub() found = command.SearchAddress("세종대로"),
                     Sub(dialog)
                         listed = Rows(dialog).Rows.Count
                         ModalAnswerer.Find(Of Button)(dialog, "btnOK").PerformClick()
                     End Sub)

        Assert.True(found)
        Assert.Equal(2, listed)
        Assert.Equal("03154", command.ZipCode)
        Assert.Equal("서울특별시 종로구 세종대로 175 (세종로)", command.Address)
    End Sub

    <Fact>
    Public Sub ResultsArePagedByFifty()
        Dim control = Shown(New RoadNameAddressUserControl())
        control.SetSearchText("페이지로", RoadNameAddressUserControl.ENUM_SEARCH.ROADNAME)
        ' The fixture adds 130 rows on 페이지로. At 50 rows per page they split 50, 50 and 30, so
        ' btnPage3 exists, btnPage4 stays hidden, and page 3 holds 30 rows.
        Assert.Equal(50, Rows(control).Rows.Count)
        Assert.True(ModalAnswerer.Find(Of Control)(control, "btnPage3").Visible)
        Assert.False(ModalAnswerer.Find(Of Control)(control, "btnPage4").Visible)

        ModalAnswerer.Find(Of Button)(control, "btnPage3").PerformClick()
        Assert.Equal(30, Rows(control).Rows.Count)
    End Sub

    <Fact>
    Public Sub RegionLimitsTheSearch()
        Dim control = Shown(New RoadNameAddressUserControl())
        Dim region = ModalAnswerer.Find(Of ComboBox)(control, "cboRegion")
        ' "모두" lifts the region filter and gives 3 matches for 중앙로; 울산광역시 then narrows them to the
        ' single row with 44543.
        region.SelectedItem = "모두"
        control.SetSearchText("중앙로", RoadNameAddressUserControl.ENUM_SEARCH.ROADNAME)
        Assert.Equal(3, Rows(control).Rows.Count)

        region.SelectedItem = "울산광역시"
        control.SetSearchText("중앙로", RoadNameAddressUserControl.ENUM_SEARCH.ROADNAME)
        Assert.Equal("44543", Rows(control).Rows.Cast(Of DataGridViewRow)().Single().Cells("우편번호").Value)
    End Sub

    <Fact>
    Public Sub FailedOpenApiFallsBackToThePostalSearchAndIsLogged()
        ' The log name joins today's date with "도로명.txt". Deleting it first means the assertion
        ' sees only this run's text.
        Dim log = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Log", Format(Today, "yyyy-MM-dd") & "도로명.txt")
        If File.Exists(log) Then File.Delete(log)
        ' Only the open API is pointed at the unused port 1. The postal service stays on the
        ' fixture, so the 2 rows come from the fallback and the failure is logged with -1.
        AddressSearchStandIn.PointAt("http://127.0.0.1:1", _standIn.Url)

        Dim control = Shown(New RoadNameAddressUserControl())
        control.SetSearchText("세종대로", RoadNameAddressUserControl.ENUM_SEARCH.ROADNAME)

        Assert.Equal(2, Rows(control).Rows.Count)
        Assert.Contains("SearchJusoOpenAPI : -1", File.ReadAllText(log))
    End Sub

    <Fact>
    Public Sub OkDoubleClickAndEnterRaiseTheSelectedAddress()
        Dim control = Shown(New RoadNameAddressUserControl())
        Dim selected As New List(Of String)
        AddHandler control.btnDSelect, Sub(sender, e) selected.Add(e.ZipCode & "|" & e.RoadNameAddress & "|" & e.Address)
        control.SetSearchText("세종대로", RoadNameAddressUserControl.ENUM_SEARCH.ROADNAME)
        Dim grid = Rows(control)
        ' Row 1 is the second row. Each of the three paths below must raise btnDSelect for that
        ' same row.
        grid.CurrentCell = grid.Rows(1).Cells(0)

        ModalAnswerer.Find(Of Button)(control, "btnOK").PerformClick()
        ' The handlers are private, so they are invoked by reflection with the grid as sender to
        ' simulate a double-click and an Enter key.
        Handler(control, "tdgZipCode_MouseDoubleClick").Invoke(control, {grid, New MouseEventArgs(MouseButtons.Left, 2, 10, 10, 0)})
        Handler(control, "tdgZipCode_KeyDown").Invoke(control, {grid, New KeyEventArgs(Keys.Enter)})

        Assert.Equal(Enumerable.Repeat("04524|서울특별시 중구 세종대로 110 (태평로1가)|서울특별시 중구 태평로1가 31", 3), selected)
    End Sub

    Private Shared Function Handler(ByVal control As Control, ByVal name As String) As MethodInfo
        ' GetMethod returns Nothing for an unknown name, so a renamed handler makes the Invoke
        ' calls above throw.
        Return control.GetType().GetMethod(name, BindingFlags.Instance Or BindingFlags.NonPublic)
    End Function

    <Fact>
    Public Sub OlderControlRefusesMoreThan1000Hits()
        Dim control = Shown(New RoadNameAddress2UserControl())
        ' With "모두", all 1001 천건로 rows in 경기도 count. That exceeds 1000, so a message is shown and
        ' the grid stays empty. "천건로 1000" then finds zip "1" & (1000 + 1000) = "12000".
        ModalAnswerer.Find(Of ComboBox)(control, "cboRegion").SelectedItem = "모두"
        _dialogs.Run(Sub() control.SetSearchText("천건로"))
        Assert.Contains("1000개가 넘습니다", _dialogs.Texts.Single())
        Assert.Equal(0, Rows(control).Rows.Count)

        control.SetSearchText("천건로 1000")
        Assert.Equal("12000", Rows(control).Rows(0).Cells("우편번호").Value)
    End Sub

    <Fact>
    Public Sub ServiceDownEndsTheSearchInItsMessage()
        AddressSearchStandIn.PointAt("http://127.0.0.1:1", "http://127.0.0.1:1")
        Dim command As New RoadNameAddressCommand()
        ' found starts as True, so the False asserted below proves that SearchAddress set it.
        Dim found As Boolean = True
        _dialogs.Run(Sub() found = command.SearchAddress("세종대로"))

        Assert.False(found)
        Assert.Contains("WebException", _dialogs.Texts.Single())
    End Sub
End Class
