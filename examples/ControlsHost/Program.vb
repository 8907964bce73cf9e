''' <summary>
''' Example host of the controls library: makes the connection factory for the SQL Server (first
''' argument, or the stand-in on 127.0.0.1,1433), hands it to the library's entry points, and opens
''' each public control and dialog from a list (double-click or Enter).
''' </summary>
Module Program
    ''' <summary>
    ''' The one connection factory that Main builds and every entry and helper hands to its command,
    ''' form or control; it must be set before the list can open anything.
    ''' </summary>
    Private cf As OBROTRA.DBConnection.DBConnectionFactory
    ''' <summary>
    ''' Declared WithEvents so that beacon_btnD등록 runs for events from this instance only; the
    ''' beacon-message entry creates it on first use and reuses it after that, while the instances
    ''' other entries create are not hooked.
    ''' </summary>
    Private WithEvents beacon As OKChannelCommand

    Sub Main(ByVal args As String())
        ' Visual styles must be enabled before the first form or control is created, or the
        ' dialogs opened below would draw in the classic style.
        Application.EnableVisualStyles()
        cf = New OBROTRA.DBConnection.DBConnectionFactory(If(args.Length > 0, args(0), "Data Source=127.0.0.1,1433;User ID=sa;Password=<sa-password>"))

        ' Each key is both the text shown in the list and the lookup key used by open, so keys
        ' must be unique: the From initializer calls Add, and a repeated key throws when Main
        ' starts. Each Action builds its object again on every run, so only beacon keeps anything
        ' between runs.
        Dim entries As New Dictionary(Of String, Action) From {
            {"BlackNewCustomerCommand: 신환 경고 명단", Sub() Call New BlackNewCustomerCommand With {.FullConnectionFactory = cf}.BlackNewCustomerShowDialog()},
            {"BlackNewCustomerCommand: 경고 명단 확인 (FindBlackNewCustomer)", Sub() FindBlackNewCustomer()},
            {"GenDrugAmountCommand: 용량 관리", Sub() Call New GenDrugAmountCommand With {.FullConnectionFactory = cf}.ShowGenDrugAmountManager()},
            {"GenDrugAmountCommand: 용량 선택", Sub() ShowDrugAmount("SelectGenDrugAmount", Function(c) c.SelectGenDrugAmount())},
            {"GenDrugAmountCommand: 단축코드로 용량 (GetKeySignGenDrugAmount)", Sub() ShowDrugAmount("GetKeySignGenDrugAmount", Function(c) c.GetKeySignGenDrugAmount(InputBox("단축코드", "GetKeySignGenDrugAmount")))},
            {"GenDrugAmountCommand: 첫 용량 (GetFirstGenDrugAmount)", Sub() ShowDrugAmount("GetFirstGenDrugAmount", Function(c) c.GetFirstGenDrugAmount())},
            {"GenDrugAmountCommand: 용량 추가 (AppendGenDrugAmount)", Sub() ShowDrugAmount("AppendGenDrugAmount", AddressOf AppendDrugAmount)},
            {"DictionaryDBControl: 항목 추가 (InsertValues)", Sub() EditDictionary(Function(d, group) d.InsertValues(group, InputBox("항목", "InsertValues")))},
            {"DictionaryDBControl: 빈 그룹 채우기 (InsertValues4EmptyGroup)", Sub() EditDictionary(Function(d, group) d.InsertValues4EmptyGroup(group, InputBox("항목 (쉼표로 구분)", "InsertValues4EmptyGroup", "가,나,다").Split(","c)))},
            {"OKChannelCommand: 비콘 알림", Sub() Call New OKChannelCommand With {.FullConnectionFactory = cf}.DesktopAlertStart()},
            {"OKChannelCommand: 비콘 알림 + 비콘 메시지 (010-1234-5678)", Sub()
                                                                      ' Both statements after Then belong to the
                                                                      ' single-line If, so DesktopAlertStart runs only
                                                                      ' when the instance is first created; later runs
                                                                      ' only feed another message.
                                                                      If beacon Is Nothing Then beacon = New OKChannelCommand With {.FullConnectionFactory = cf} : beacon.DesktopAlertStart()
                                                                      ' The message carries three values, each wrapped in
                                                                      ' {…/}, after a BRA prefix; any btnD등록 event this
                                                                      ' leads to reaches beacon_btnD등록 because beacon is
                                                                      ' the WithEvents field.
                                                                      beacon.ReceiveMessages("BRA{12345/}{홍길동/}{010-1234-5678/}")
                                                                  End Sub},
            {"CATInterface: 카드 단말기 (면세 1000, 과세 11000)", Sub() MessageBox.Show("SendCATAmt: " & New CATInterface().SendCATAmt(1000, 11000))},
            {"CATInterface: SMT 카드 단말기 (면세 1000, 과세 11000)", Sub() MessageBox.Show("SendSMTCATAmt: " & New CATInterface().SendSMTCATAmt(1000, 11000))},
            {"OtherPeopleAccountInfoCommand: 가족 소계 (환자 1)", Sub() Call New OtherPeopleAccountInfoCommand With {.FullConnectionFactory = cf}.OtherPeopleAccountInfoShowDialog(1)},
            {"ReservationPrintCommand: 예약증 출력", Sub() Call New ReservationPrintCommand With {.FullConnectionFactory = cf}.ReservationPrintShowDialog("홍길동", Format(Today, "yyyy-MM-dd"), "10:00")},
            {"RoadNameAddressCommand: 주소 검색", Sub() SearchAddress()},
            {"EnviromentIOForm", Sub() Call New EnviromentIOForm With {.FullConnectionFactory = cf}.ShowDialog()},
            {"GrpMsgEnvironmentForm", Sub() Call New GrpMsgEnvironmentForm With {.FullConnectionFactory = cf}.ShowDialog()},
            {"SMSDeliveryEnvironmentForm", Sub() Call New SMSDeliveryEnvironmentForm With {.FullConnectionFactory = cf}.ShowDialog()},
            {"SMSNewPatientEnvironmentForm", Sub() Call New SMSNewPatientEnvironmentForm With {.FullConnectionFactory = cf}.ShowDialog()},
            {"ShortCutZipCodeForm", Sub() Call New ShortCutZipCodeForm With {.FullConnectionFactory = cf}.ShowDialog()},
            {"ShortCutZipCodeForm: 단축주소 찾기 (GetShortCutAddress)", Sub() FindShortCutAddress()},
            {"UserMemoForm", Sub() Call New UserMemoForm With {.FullConnectionFactory = cf, .UserID = "admin"}.ShowDialog()},
            {"VIPChangeForm (환자 1)", Sub()
                                           Dim frm As New VIPChangeForm With {.FullConnectionFactory = cf}
                                           ' The patient key goes in as an ArrayList holding the
                                           ' single integer 1, and it is set before ShowDialog,
                                           ' which blocks until the form closes.
                                           frm.SetVIPChangeInfoCustomPK(New ArrayList From {1})
                                           frm.ShowDialog()
                                       End Sub},
            {"ZipCodeForm", Sub() Call New ZipCodeForm With {.FullConnectionFactory = cf}.ShowDialog()},
            {"SMTForm", Sub() Call New SMTForm().ShowDialog()},
            {"CapsLockControlComponent", Sub() ShowControl(CapsLockBox())},
            {"CustomerImageSignUserControl", Sub() ShowControl(New CustomerImageSignUserControl())},
            {"CustomerImageSignUserControl (KSNET 패드, COM1)", Sub() ShowControl(New CustomerImageSignUserControl With {.UseKSNET = True, .KSNETCOMPort = 1, .KSNETBaudRate = 9600, .SignDataRow = SignRow(), .SignColumnName = "Sign"})},
            {"CustomerImageSignUserControl (SPECOM 패드, COM1)", Sub() ShowControl(New CustomerImageSignUserControl With {.UseKSNET = True, .KSNETCOMPort = 1, .KSNETBaudRate = 9600, .SignPadModel = "SPECOM", .SignDataRow = SignRow(), .SignColumnName = "Sign"})},
            {"DictionaryComboBoxUserControl", Sub() ShowControl(LoadedDictionaryCombo())},
            {"DictionaryComboBoxUserControl (SetText)", Sub() ShowControl(Loaded(LoadedDictionaryCombo(), Sub(c) c.SetText(InputBox("값", "SetText"), "예제")))},
            {"DictionaryListBoxComponent", Sub() ShowControl(LoadedDictionaryList())},
            {"DictionaryMasterUserControl", Sub() ShowControl(LoadedDictionaryMaster())},
            {"EnviromentIOUserControl", Sub() ShowControl(Loaded(New EnviromentIOUserControl With {.FullConnectionFactory = cf}, Sub(c) c.LoadInformation()))},
            {"GrpMsgUserControl", Sub() ShowControl(Loaded(New GrpMsgUserControl With {.FullConnectionFactory = cf}, Sub(c) c.LoadInformation()))},
            {"GrpMsgUserControl (환자 번호 입력)", Sub() ShowControl(PatientGroupMessage(CInt(InputBox("환자 번호", "묶음문자", "1"))))},
            {"ImageSignUserControl", Sub() ShowControl(New ImageSignUserControl With {.FullConnectionFactory = cf})},
            {"ImageSignUserControl (환자 1, KSNET 패드)", Sub() ShowControl(PatientConsent("KSNET"))},
            {"ImageSignUserControl (환자 1, SPECOM 패드)", Sub() ShowControl(PatientConsent("SPECOM"))},
            {"InfraGridColumsButtonUserControl", Sub() ShowControl(ColumnsButtonWithGrid())},
            {"MPatientSearchUserControl", Sub() ShowControl(PatientSearch())},
            {"NoticeBoardUserControl", Sub() ShowControl(Loaded(New NoticeBoardUserControl With {.FullConnectionFactory = cf}, Sub(c) c.LoadInformation()))},
            {"ReservationTxtBoxComponent", Sub() ShowControl(Loaded(New ReservationTxtBoxComponent With {.FullConnectionFactory = cf}, Sub(c) c.SetCustomerPK(1)))},
            {"RoadNameAddressUserControl", Sub() ShowControl(Loaded(New RoadNameAddressUserControl With {.FullConnectionFactory = cf}, Sub(c) AddHandler c.btnDSelect, AddressOf ShowSelection))},
            {"RoadNameAddress2UserControl", Sub() ShowControl(Loaded(New RoadNameAddress2UserControl(), Sub(c) AddHandler c.btnDSelect, AddressOf ShowSelection))},
            {"ZipCodeUserControl", Sub() ShowControl(Loaded(New ZipCodeUserControl With {.FullConnectionFactory = cf}, Sub(c) AddHandler c.btnDSelect, AddressOf ShowZipCode))}}

        ' With IntegralHeight off, the fill-docked list takes the whole client area instead of
        ' shrinking to a whole number of item rows.
        Dim list As New ListBox With {.Dock = DockStyle.Fill, .IntegralHeight = False}
        ' The keys are copied into an array so that AddRange can add them all in one call.
        list.Items.AddRange(New List(Of String)(entries.Keys).ToArray())
        ' Shared by double-click and Enter. Any exception thrown by an entry is shown with its
        ' full text under the entry's name, and the host keeps running. This covers typed input
        ' that fails to convert, such as CInt or CSng on empty or non-numeric text.
        Dim open As Action = Sub()
                                 ' There is no selection when the user double-clicks an empty part
                                 ' of the list or presses Enter before choosing an item.
                                 If list.SelectedItem Is Nothing Then Return
                                 Try
                                     entries(CStr(list.SelectedItem)).Invoke()
                                 Catch ex As Exception
                                     MessageBox.Show(ex.ToString(), CStr(list.SelectedItem))
                                 End Try
                             End Sub
        AddHandler list.DoubleClick, Sub() open()
        AddHandler list.KeyDown, Sub(sender, e) If e.KeyCode = Keys.Enter Then open()
        Dim main As New Form With {.Text = "BELNOZO.UserControlLibrary 예제", .Size = New Size(420, 640)}
        main.Controls.Add(list)
        ' Application.Run blocks until the main form closes; every entry opens its dialog modally
        ' over it.
        Application.Run(main)
    End Sub

    ''' <summary>
    ''' Runs a setup step on a control and returns that same control, so the setup fits inside the
    ''' single expression passed to ShowControl. The type parameter T keeps the concrete type, so
    ''' the lambda can call the control's own members. The step runs before the control is placed on
    ''' any form.
    ''' </summary>
    Private Function Loaded(Of T As Control)(ByVal control As T, ByVal load As Action(Of T)) As T
        load(control)
        Return control
    End Function

    Private Function LoadedDictionaryCombo() As DictionaryComboBoxUserControl
        ' The group key is set as a property before LoadInformation, so the list loads with that
        ' group.
        Dim combo As New DictionaryComboBoxUserControl With {.FullConnectionFactory = cf, .GroupKey = "예제"}
        combo.LoadInformation()
        Return combo
    End Function

    Private Function LoadedDictionaryList() As Control
        Dim list As New DictionaryListBoxComponent With {.FullConnectionFactory = cf, .GroupKey = "예제"}
        list.LoadInformation()
        Return list
    End Function

    Private Function LoadedDictionaryMaster() As Control
        Dim master As New DictionaryMasterUserControl With {.FullConnectionFactory = cf}
        ' Unlike the combo and the list box, the master control takes its group as an argument to
        ' LoadInformation.
        master.LoadInformation("예제")
        Return master
    End Function

    ''' <summary>The patient search for "길"; a double-clicked patient is shown in a message.</summary>
    Private Function PatientSearch() As Control
        Dim search As New MPatientSearchUserControl With {.FullConnectionFactory = cf}
        ' The handler is attached before the search, so no btnDSelect event can arrive unhandled.
        AddHandler search.btnDSelect, Sub(sender, e) MessageBox.Show(e.p_Name & " (" & e.p_SN & ")", "btnDSelect")
        search.SearchCustomer("길")
        Return search
    End Function

    ''' <summary>A password box with the Caps Lock hint on it.</summary>
    Private Function CapsLockBox() As Control
        Dim box As New TextBox With {.PasswordChar = "*"c}
        ' The hint component is only linked to the box through pCapsLockControl; the box is what
        ' gets shown.
        Dim hint As New CapsLockControlComponent With {.pCapsLockControl = box}
        Return box
    End Function

    ''' <summary>A small grid with the 컬럼설정 button above it.</summary>
    Private Function ColumnsButtonWithGrid() As Control
        Dim table As New DataTable()
        table.Columns.Add("이름") : table.Columns.Add("전화")
        table.Rows.Add("홍길동", "010-1234-5678")
        Dim grid As New Infragistics.Win.UltraWinGrid.UltraGrid With {.Dock = DockStyle.Fill}
        grid.SetDataBinding(table, "")
        Dim panel As New Panel()
        panel.Controls.Add(grid)
        ' The top-docked button is added after the fill-docked grid, so layout docks the button
        ' first. The grid then fills the space below it instead of lying underneath it. The column
        ' list names both columns of the table.
        panel.Controls.Add(New InfraGridColumsButtonUserControl With {.Dock = DockStyle.Top, .TargetGrid = grid, .TargetGridColumnsName = New ArrayList From {"이름", "전화"}})
        Return panel
    End Function

    ''' <summary>A row with a Sign column for the signature box to save into.</summary>
    Private Function SignRow() As DataRow
        Dim table As New DataTable()
        ' The Sign column is typed Byte() so it can hold the saved signature image.
        table.Columns.Add("Sign", GetType(Byte()))
        ' Rows.Add with no values adds one empty row and returns it. Each call builds a new table,
        ' so no signature is kept from one run to the next.
        Return table.Rows.Add()
    End Function

    ''' <summary>The consent of patient 1, loaded if saved before, with the pad on COM1.</summary>
    Private Function PatientConsent(ByVal model As String) As Control
        ' Patient key 1, today's date as yyyy-MM-dd, and the pad on COM1 at 9600 baud with the
        ' model given by the caller.
        Dim consent As New ImageSignUserControl With {.FullConnectionFactory = cf, .CustomPK = 1, .RequesterName = "홍길동", .RegDate = Format(Today, "yyyy-MM-dd"),
                                                      .UseKSNET = True, .KSNETCOMPort = 1, .KSNETBaudRate = 9600, .SignPadModel = model}
        ' The saved consent is fetched in the Load handler, so the fetch happens when
        ' ShowControl's form first shows the control, not when it is constructed.
        AddHandler consent.Load, Sub() consent.GetPersonInfoAgreementData(1)
        Return consent
    End Function

    Private Sub beacon_btnD등록(ByVal sender As Object, ByVal e As OKChannelEventArgs) Handles beacon.btnD등록
        MessageBox.Show("접수: 환자 " & e.CustomerPK & " " & e.Name)
    End Sub

    ''' <summary>SearchAddress with a typed keyword; shows what it returns.</summary>
    Private Sub SearchAddress()
        Dim command As New RoadNameAddressCommand With {.FullConnectionFactory = cf}
        Dim found = command.SearchAddress(InputBox("검색어", "주소 검색", "세종대로"))
        ' Shows the return value followed by the ZipCode, Address and AddressType that the command
        ' holds after the search.
        MessageBox.Show(found & ": " & command.ZipCode & " | " & command.Address & " | " & command.AddressType.ToString(), "SearchAddress")
    End Sub

    ''' <summary>The 묶음문자 button loaded for the patient with that number.</summary>
    Private Function PatientGroupMessage(ByVal customerPK As Integer) As Control
        Dim button As New GrpMsgUserControl With {.FullConnectionFactory = cf}
        ' The control is loaded first, then pointed at the patient.
        button.LoadInformation()
        button.SetGroupMessage(customerPK)
        Return button
    End Function

    ''' <summary>FindBlackNewCustomer with a typed name and birth year; shows what it returns and the listed contents.</summary>
    Private Sub FindBlackNewCustomer()
        Dim command As New BlackNewCustomerCommand With {.FullConnectionFactory = cf}
        Dim contents As String = ""
        ' contents is passed ByRef and starts as "", so it shows empty unless FindBlackNewCustomer
        ' sets it. The birth year goes in as the typed text.
        Dim found = command.FindBlackNewCustomer(InputBox("이름", "FindBlackNewCustomer", "홍길동"), InputBox("출생연도", "FindBlackNewCustomer", "1980"), contents)
        MessageBox.Show(found & ": " & contents, "FindBlackNewCustomer")
    End Sub

    ''' <summary>Runs one of GenDrugAmountCommand's calls; shows what it returns and the values it leaves.</summary>
    Private Sub ShowDrugAmount(ByVal name As String, ByVal run As Func(Of GenDrugAmountCommand, Boolean))
        Dim command As New GenDrugAmountCommand With {.FullConnectionFactory = cf}
        ' A new command is made for each run, so the values shown afterwards are only those the
        ' called method left on it.
        Dim found = run(command)
        MessageBox.Show(String.Format("{0}: 단축코드 {1}, 첩수 {2}, 용량 {3}, 일투 {4}, 일수 {5}, 총팩수 {6}", found, command.KeySign, command.ChupSu, command.Weight, command.DAYTU, command.TxCount, command.PakSu), name)
    End Sub

    ''' <summary>The five typed values handed to AppendGenDrugAmount.</summary>
    Private Function AppendDrugAmount(ByVal command As GenDrugAmountCommand) As Boolean
        ' The default text, split on single spaces, gives ChupSu 20, Weight 60, DAYTU 2, TxCount 3
        ' and PakSu 40. Fewer than five parts, or doubled spaces that leave empty parts, throw
        ' here or in the conversions, and open catches the exception.
        Dim v = InputBox("첩수 용량 일투 일수 총팩수", "AppendGenDrugAmount", "20 60 2 3 40").Split(" "c)
        command.ChupSu = CSng(v(0)) : command.Weight = CInt(v(1)) : command.DAYTU = CSng(v(2)) : command.TxCount = CInt(v(3)) : command.PakSu = CSng(v(4))
        Return command.AppendGenDrugAmount()
    End Function

    ''' <summary>Runs an insert of DictionaryDBControl on a typed group; shows what it returns and the group's
    ''' values (DictionarayDS: all, DictionarayInfoDS: the visible ones).</summary>
    Private Sub EditDictionary(ByVal insert As Func(Of DictionaryDBControl, String, Boolean))
        Dim dictionary As New DictionaryDBControl With {.FullConnectionFactory = cf}
        Dim group = InputBox("그룹", "DictionaryDBControl", "예제")
        Dim found = insert(dictionary, group)
        ' Select("", "Seq") returns every row sorted by Seq, and the Value fields are joined with
        ' ", ". If DictionaryDBControl returns Nothing after its own error message, ds.Tables
        ' throws here and open reports that too.
        Dim values = Function(ds As DataSet) String.Join(", ", From r In ds.Tables(0).Select("", "Seq") Select CStr(r("Value")))
        ' {1} is vbCrLf, so the message shows the result, then all of the group's values, then the
        ' visible values, on three lines.
        MessageBox.Show(String.Format("{0}{1}전체: {2}{1}표시: {3}", found, vbCrLf, values(dictionary.DictionarayDS(group)), values(dictionary.DictionarayInfoDS(group))), "DictionaryDBControl")
    End Sub

    ''' <summary>GetShortCutAddress with a typed alias; shows what it returns and leaves in ZipCode, Address and ShortCutName.</summary>
    Private Sub FindShortCutAddress()
        Dim form As New ShortCutZipCodeForm With {.FullConnectionFactory = cf}
        Dim found = form.GetShortCutAddress(InputBox("단축주소 이름", "GetShortCutAddress"))
        MessageBox.Show(found & ": " & form.ZipCode & " | " & form.Address & " | " & form.ShortCutName, "GetShortCutAddress")
    End Sub

    ''' <summary>
    ''' The Hashtable signature matches ZipCodeUserControl's btnDSelect; the handler reads the
    ''' ZIPCode and Address keys.
    ''' </summary>
    Private Sub ShowZipCode(ByVal hsResult As Hashtable, ByVal e As EventArgs)
        MessageBox.Show(CStr(hsResult("ZIPCode")) & " | " & CStr(hsResult("Address")), "btnDSelect")
    End Sub

    ''' <summary>
    ''' Both road-name address controls share this handler because both raise btnDSelect with a
    ''' ZipCodeEventArgs.
    ''' </summary>
    Private Sub ShowSelection(ByVal sender As Object, ByVal e As ZipCodeEventArgs)
        MessageBox.Show(e.ZipCode & " | " & e.RoadNameAddress & " | " & e.Address, "btnDSelect")
    End Sub

    Private Sub ShowControl(ByVal control As Control)
        ' The title is the runtime type name, so CapsLockBox shows as TextBox and
        ' ColumnsButtonWithGrid shows as Panel.
        Using frm As New Form With {.Text = control.GetType().Name, .Size = New Size(800, 600)}
            control.Dock = DockStyle.Fill
            frm.Controls.Add(control)
            ' When ShowDialog returns, Using disposes the form, and with it the control that was
            ' added to it; each entry therefore builds a new control for every run.
            frm.ShowDialog()
        End Using
    End Sub
End Module
