Imports System.IO
Imports Infragistics.Win.UltraWinGrid

' VIP grade change, 가족/소개 집계 and the upcoming reservations box, on MasterDB.
<Collection("SQL Server stand-in")>
Public Class PatientInfoTests
    Private ReadOnly _standIn As SqlServerStandIn
    Private ReadOnly _factory As OBROTRA.DBConnection.DBConnectionFactory
    ''' <summary>Customer_PK of the patients with chart numbers 1, 2, 3</summary>
    Private ReadOnly _pk As Integer()

    Public Sub New(standIn As SqlServerStandIn)
        _standIn = standIn
        _factory = Factory(standIn)
        ' A date three days back is counted by the period totals below, while the 2020 receipts
        ' fall outside that period.
        Dim recent = Format(Today.AddDays(-3), "yyyy-MM-dd")
        ' Patients 1 and 2 share regFamily 7. Patient 3 has no family and is later made to name
        ' patient 1 as its referrer.
        Sql(standIn, "MasterDB", "DELETE FROM CUSTOMER; DELETE FROM receipt; DELETE FROM Reservation_New; " &
            "INSERT INTO CUSTOMER (sn, name, sex, Birth, VIP, regFamily) VALUES ('1', '홍길동', 1, '1980-01-01', '실버', 7); " &
            "INSERT INTO CUSTOMER (sn, name, sex, Birth, VIP, regFamily) VALUES ('2', '홍엄마', 0, '1950-01-01', '', 7); " &
            "INSERT INTO CUSTOMER (sn, name, sex, Birth, VIP) VALUES ('3', '김소개', 0, '1990-01-01', '골드')")
        ' Customer_PK is generated by the table, so it is read back in chart-number order to give
        ' _pk(0), _pk(1) and _pk(2).
        _pk = Rows(standIn, "MasterDB", "SELECT Customer_PK FROM CUSTOMER ORDER BY sn").Rows.Cast(Of DataRow)().Select(Function(r) CInt(r(0))).ToArray()
        ' Values bind by position and @p3 is the recent date. Patient 1 gets a 2020 receipt and a
        ' recent one, patient 2 one recent receipt, and patient 3 one from 2020.
        Sql(standIn, "MasterDB", "UPDATE CUSTOMER SET suggcustPK = @p0 WHERE sn = '3'; " &
            "INSERT INTO receipt VALUES (@p0, '2020-01-10', 1000, 2000, 0); INSERT INTO receipt VALUES (@p0, @p3, 500, 0, 0); " &
            "INSERT INTO receipt VALUES (@p1, @p3, 0, 0, 3000); INSERT INTO receipt VALUES (@p2, '2020-01-10', 100, 0, 0)", _pk(0), _pk(1), _pk(2), recent)
    End Sub

    Private Function Totals(ByVal grid As UltraGrid) As String
        ' Each row becomes Name:VCount/TotalMoney/VIP. An empty cell adds nothing between its
        ' separators.
        Return String.Join(",", grid.Rows.Cast(Of UltraGridRow)().Select(Function(r) r.Cells("Name").Value & ":" & r.Cells("VCount").Value & "/" & r.Cells("TotalMoney").Value & "/" & r.Cells("VIP").Value))
    End Function

    <Fact>
    Public Sub VIPGradeIsChangedForTheGivenPatients()
        Dim form As New VIPChangeForm With {.FullConnectionFactory = _factory}
        form.SetVIPChangeInfoCustomPK(New ArrayList From {_pk(1), _pk(2)})
        Shown(form)
        Dim grade = Field(Of Control)(form, "cbo바꿀내용")
        ' The combo offers 골드 and 실버, although the two chosen patients hold '' and 골드. So the list
        ' comes from grades beyond those patients.
        Assert.Equal({"골드", "실버"}, CType(grade, Infragistics.Win.UltraWinEditors.UltraComboEditor).Items.Cast(Of Object)().Select(Function(i) i.ToString()))

        ' A grade that is not in the list can still be typed.
        grade.Text = "다이아"
        Dim change = Field(Of Button)(form, "btn변경")
        Assert.Contains("변경하시겠습니까", Answering(AddressOf change.PerformClick, DialogResult.No))
        Assert.Equal(DialogResult.None, form.DialogResult)
        ' Answering No leaves DialogResult at None, and every grade stays as seeded.
        Assert.Equal("실버,,골드", String.Join(",", Rows(_standIn, "MasterDB", "SELECT VIP FROM CUSTOMER ORDER BY Customer_PK").Rows.Cast(Of DataRow)().Select(Function(r) r(0))))

        Assert.Contains("변경하시겠습니까", Answering(AddressOf change.PerformClick, DialogResult.Yes))
        Assert.Equal(DialogResult.OK, form.DialogResult)
        ' Yes changes only the two given patients and sets DialogResult to OK. The first patient
        ' keeps 실버.
        Assert.Equal("실버,다이아,다이아", String.Join(",", Rows(_standIn, "MasterDB", "SELECT VIP FROM CUSTOMER ORDER BY Customer_PK").Rows.Cast(Of DataRow)().Select(Function(r) r(0))))
    End Sub

    <Fact>
    Public Sub FamilyAndReferralTotalsForAllTimeAndARange()
        Dim form = Shown(CType(Open("OtherPeopleAccountInfoForm"), Form))
        Dim family = Field(Of UltraGrid)(form, "ugrdFamily")
        Dim suggest = Field(Of UltraGrid)(form, "ugrdSuggest")
        ' The form type is Friend, so p_CustomerPK is set by reflection.
        form.GetType().GetProperty("p_CustomerPK").SetValue(form, _pk(0))
        Click(form, "btn집계_Click")
        ' Over all time, patient 1 has 2 visits worth 1000+2000+500 = 3500 and patient 2 has 1
        ' visit worth 3000. Patient 3, who was referred, has 1 visit worth 100, so TotalMoney sums
        ' the three receipt amounts.
        Assert.Equal("홍길동:2/3500/실버,홍엄마:1/3000/", Totals(family))
        Assert.Equal("김소개:1/100/골드", Totals(suggest))

        Field(Of RadioButton)(form, "rdoPeriod").Checked = True
        Click(form, "btn집계_Click")
        Assert.Equal("홍길동:1/500/실버,홍엄마:1/3000/", Totals(family))
        ' Within the period only the recent receipts count: 500 for patient 1 and 3000 for patient
        ' 2. Patient 3 has none there, so VCount and TotalMoney come out empty instead of 0.
        Assert.Equal("김소개://골드", Totals(suggest))

        family.Rows(1).Cells("Selector").Value = True
        suggest.Rows(0).Cells("Selector").Value = True
        ' Yes answers the confirmation. The drive callback gets the grade dialog, types VIP and
        ' queues the change click with BeginInvoke, so the click runs from the dialog's message
        ' loop and not inside the timer tick.
        Click(form, "btnVIP변경_Click", DialogResult.Yes, Sub(dialog)
                                                                              Field(Of Control)(dialog, "cbo바꿀내용").Text = "VIP"
                                                                              dialog.BeginInvoke(New Action(AddressOf Field(Of Button)(dialog, "btn변경").PerformClick))
                                                                          End Sub)
        ' The grid shows the new grade in place and keeps the period totals.
        Assert.Equal("홍길동:1/500/실버,홍엄마:1/3000/VIP", Totals(family))
        Assert.Equal("실버,VIP,VIP", String.Join(",", Rows(_standIn, "MasterDB", "SELECT VIP FROM CUSTOMER ORDER BY Customer_PK").Rows.Cast(Of DataRow)().Select(Function(r) r(0))))
        form.Close()
    End Sub

    <Fact>
    Public Sub TotalsAreExportedToASpreadsheetFile()
        Dim drive = Path.Combine(Path.GetTempPath(), "export-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(drive)
        Environment.SetEnvironmentVariable("SystemDrive", drive)
        ' A fresh SystemDrive folder receives the export, and the OpenFile stubs go first on PATH.
        Environment.SetEnvironmentVariable("PATH", Path.Combine(_standIn.RepoRoot, "stubs", "OpenFile") & Path.PathSeparator & Environment.GetEnvironmentVariable("PATH"))
        Dim command As New OtherPeopleAccountInfoCommand With {.FullConnectionFactory = _factory}
        Dim form = Shown(CType(Open("OtherPeopleAccountInfoForm"), Form))
        Click(form, "btnExcel_Click")
        Dim sheet = File.ReadAllText(Path.Combine(drive, "가족소계집계.xls"))
        Assert.Contains("소개자", sheet)
        ' The file is then opened: the opener stand-in lists it in opened.log beside it.
        Dim opened = Path.Combine(drive, "opened.log")
        Dim listed = Function() File.Exists(opened) AndAlso File.ReadAllText(opened).Contains("가족소계집계.xls")
        ' The file is opened by another process, so the log is polled up to 100 times at 100 ms,
        ' about 10 s, before the final check.
        For i = 1 To 100
            If listed() Then Exit For
            Threading.Thread.Sleep(100)
        Next
        Assert.True(listed())
        form.Close()
    End Sub

    <Fact>
    Public Sub ReservationBoxShowsTodayAndLaterDates()
        ' The first patient gets three reservations: yesterday, today and three days ahead.
        Sql(_standIn, "MasterDB", "INSERT INTO Reservation_New (Res_Customer_PK, Res_Date) VALUES (@p3, @p0); " &
            "INSERT INTO Reservation_New (Res_Customer_PK, Res_Date) VALUES (@p3, @p1); INSERT INTO Reservation_New (Res_Customer_PK, Res_Date) VALUES (@p3, @p2)",
            Format(Today.AddDays(-1), "yyyy-MM-dd"), Format(Today, "yyyy-MM-dd"), Format(Today.AddDays(3), "yyyy-MM-dd"), _pk(0))
        Dim box = Hosted(New ReservationTxtBoxComponent With {.FullConnectionFactory = _factory})
        box.SetCustomerPK(_pk(0))
        ' Yesterday is dropped. Today shows as 오늘, and the later date shows as MM-dd plus the
        ' weekday with the space removed, joined to it by /.
        Assert.Equal("오늘/" & Format(Today.AddDays(3), "MM-dd ddd").Replace(" ", ""), box.Text)
        box.SetCustomerPK(_pk(1))
        Assert.Equal("", box.Text)
        ' A patient with no reservations gets empty text and a P_ResKey of 0.
        Assert.Equal(0, box.P_ResKey)
    End Sub
End Class
