' Prints a reservation slip for the name, date and time passed to the constructor, to one of three
' targets chosen in a combo box. On load the form restores its checkboxes, extra text and target
' index from My.Settings and reads the clinic fields from the MasterDB connection. The print
' button sends index 0 or 1 to PrintRollOrDefaultPrinter and index 2 to Print단말기Printer. Both
' build the body from Func환자예약문자열 and, when checked, the extra text and Func한의원정보문자열. Afterwards
' the checkbox states and target index are saved and the dialog returns OK.
Imports OBROTRA.OKChart.Tool.UserSetting
Imports OBROTRA.OKChart.Tool

Friend Class ReservationPrintForm

    '==================================== 환자 정보
    Public Sub New(ByVal Prm_Name As String, ByVal Prm_Day As String, ByVal Prm_Time As String)
        ' The text boxes exist only after InitializeComponent, so the values are assigned after
        ' it.
        Me.InitializeComponent()
        Me.txt이름.Text = Prm_Name
        Me.txt예약일.Text = Prm_Day
        Me.txt예약시각.Text = Prm_Time
    End Sub

#Region "Private Method"

    Private Sub Print단말기Printer()

        ' The form is created only to host the AxKSNetPrinter control and is disposed in the
        ' Finally block.
        Dim F_KSNET As New FormKSNETPrinter()

        Try
            KSNETPrinter.KSNETPrinter_Init(F_KSNET.AxKSNetPrinter)
            F_KSNET.AxKSNetPrinter.PrintString("예 약 확 인", 2)
            KSNETPrinter.KSNETPrinter_PrintLine(F_KSNET.AxKSNetPrinter)
            ' Size 2 (large) for the patient block, while the extra text and clinic info use size
            ' 1.
            F_KSNET.AxKSNetPrinter.PrintString(Func환자예약문자열(), 2)

            '================================== 첫번째 인자는 출력할 문자열, 두번째 인자는 Size로 Small(1), Big(2) 2종류만 지원한다
            If Me.cbk추가문구출력여부.Checked = True Then
                F_KSNET.AxKSNetPrinter.PrintString(Me.txt추가문구.Text, 1)
                KSNETPrinter.KSNETPrinter_PrintLine(F_KSNET.AxKSNetPrinter)
            End If

            If Me.cbk한의원출력여부.Checked = True Then
                ' A newline is appended because Func한의원정보문자열 leaves its last line unterminated.
                F_KSNET.AxKSNetPrinter.PrintString(Func한의원정보문자열() & vbNewLine, 1)
            End If

            '================================== 두 줄 LineFeed 한 후 Cutting 명령어
            F_KSNET.AxKSNetPrinter.LineFeed(2)
            '================================== 종이 Cutting
            F_KSNET.AxKSNetPrinter.CutPaper()
        Finally
            '================================== Printer Port 닫기
            F_KSNET.AxKSNetPrinter.ClosePort()
            F_KSNET.Dispose()
        End Try
        '================================== 출력하였습니다 메시지
        KSNETPrinter.KSNETPrinter_ShowMsg()

    End Sub

    ''' <summary>
    ''' 예약 영수증 프린터 및 Default 프린터 출력
    ''' </summary>
    ''' <param name="IntTarget">0 : 영수증 프린터, 1 : 프린터</param>
    ''' <remarks></remarks>
    Private Sub PrintRollOrDefaultPrinter(ByVal IntTarget As Integer)

        ' The sizes are for the heading (16), patient block and extra text (14), divider (11) and
        ' clinic block (10).
        Dim fnt10 As New Font("굴림체", 16, FontStyle.Regular, GraphicsUnit.Point)
        Dim fnt11 As New Font("굴림체", 14, FontStyle.Regular, GraphicsUnit.Point)
        Dim fnt12 As New Font("굴림체", 11, FontStyle.Regular, GraphicsUnit.Point)
        Dim fnt13 As New Font("굴림체", 10, FontStyle.Regular, GraphicsUnit.Point)

        Dim CustomPrintDocument As New OBROTRA.CustomC1PrintPreviewControl.UDPC1PrintDocumentManager4POS

        CustomPrintDocument.P출력내용.Children.Add(New C1.C1Preview.RenderText("예 약 확 인" & vbNewLine & vbNewLine, fnt10, C1.C1Preview.AlignHorzEnum.Center))
        CustomPrintDocument.P출력내용.Children.Add(New C1.C1Preview.RenderText(Me.Func환자예약문자열() & vbNewLine, fnt11))

        If Me.cbk추가문구출력여부.Checked = True Then
            CustomPrintDocument.P출력내용.Children.Add(New C1.C1Preview.RenderText(Me.txt추가문구.Text & vbNewLine, fnt11))
        End If

        ' The 40-dash divider is added whether or not either checkbox is set.
        CustomPrintDocument.P출력내용.Children.Add(New C1.C1Preview.RenderText(StrDup(40, "-") & vbNewLine, fnt12))

        If Me.cbk한의원출력여부.Checked = True Then
            CustomPrintDocument.P출력내용.Children.Add(New C1.C1Preview.RenderText(Me.Func한의원정보문자열(), fnt13))
        End If

        Dim strFuc As String
        ' Any IntTarget other than 0 goes to the system default printer.
        If IntTarget = 0 Then
            strFuc = ReceiptPrinter.GetReciptPrintDeviceName()
        Else
            strFuc = OBROTRA.Tool.SystemInfo.GetDefaultPrinterName()
        End If
        ' The 150mm width is set only for the default printer, so the receipt printer keeps the
        ' document's own width.
        If IntTarget = 1 Then CustomPrintDocument.P용지출력너비 = "150mm"

        CustomPrintDocument.Print2POSPrinter(strFuc)

        fnt10.Dispose()
        fnt11.Dispose()
        fnt12.Dispose()
        fnt13.Dispose()

    End Sub

    Private Function Func환자예약문자열() As String

        Dim strTarget As String = ""
        ' Each line ends in vbNewLine, so the extra vbNewLine added by callers leaves a blank line
        ' after the block.
        strTarget &= "이    름:" & Me.txt이름.Text & vbNewLine
        strTarget &= "예 약 일:" & Me.txt예약일.Text & vbNewLine
        strTarget &= "예약시각:" & Me.txt예약시각.Text & vbNewLine

        Return strTarget

    End Function

    Private Function Func한의원정보문자열() As String

        Dim strTarget As String = ""
        strTarget &= "한의원:" & Me.txt한의원.Text & vbNewLine
        strTarget &= "소재지:" & Me.txt소재지.Text & vbNewLine
        strTarget &= "전화번호:" & Me.txt전화번호.Text & vbNewLine
        strTarget &= "대표자:" & Me.txt대표자.Text

        Return strTarget

    End Function

    ''' <summary>
    ''' The extra text itself is not saved here; btn추가문구저장 saves it separately. Closing with btn닫기
    ''' saves none of these values.
    ''' </summary>
    Private Sub Save출력여부출력대상프린터설정값()

        My.Settings.추가문구출력여부 = Me.cbk추가문구출력여부.Checked
        My.Settings.한의원출력여부 = Me.cbk한의원출력여부.Checked
        My.Settings.프린트설정 = Me.cbo출력대상프린터.SelectedIndex
        My.Settings.Save()

    End Sub

#End Region

#Region "Private Event"

    Private Sub ReservationPrintForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try

            Me.btn출력.Select()
            Me.cbo출력대상프린터.Items.Clear()
            Me.cbo출력대상프린터.Items.Add("영수증프린터")
            Me.cbo출력대상프린터.Items.Add("기본프린터")
            Me.cbo출력대상프린터.Items.Add("단말기프린터")

            Me.cbk추가문구출력여부.Checked = My.Settings.추가문구출력여부
            Me.txt추가문구.Text = My.Settings.추가문구
            Me.cbk한의원출력여부.Checked = My.Settings.한의원출력여부
            ' A stored index outside 0 to 2 makes this assignment throw, and the Catch then skips
            ' loading the clinic fields.
            Me.cbo출력대상프린터.SelectedIndex = My.Settings.프린트설정

            Dim DB_UserSetting As New DBUserSetting(CType(LibraryModule.G_OKChartCF.GetConnection("MasterDB"), System.Data.SqlClient.SqlConnection))
            Me.txt한의원.Text = DB_UserSetting.HospitalName
            Me.txt소재지.Text = DB_UserSetting.HospitalAddress
            Me.txt전화번호.Text = DB_UserSetting.HospitalPhone
            Me.txt대표자.Text = DB_UserSetting.HospitalBossName
            DB_UserSetting = Nothing


        Catch ex As Exception
            ' On any failure the full exception text is shown, and the fields set before the
            ' failure keep their values.
            OKChartCustomMsgBox.OKChartMsgBox(ex.ToString, MsgBoxStyle.Information Or MsgBoxStyle.OkOnly, "OKChart", CType(0, OKChartCustomMsgBox.NoticeLevel))
        End Try

    End Sub

#End Region

#Region "Ultra Button Event"

    Private Sub btn출력_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn출력.Click

        ' Any other index, such as -1 with nothing selected, prints nothing but still saves the
        ' settings and returns OK.
        Select Case Me.cbo출력대상프린터.SelectedIndex
            Case 0, 1
                PrintRollOrDefaultPrinter(Me.cbo출력대상프린터.SelectedIndex)
            Case 2
                Print단말기Printer()
        End Select

        Save출력여부출력대상프린터설정값()
        ' Setting DialogResult closes the form when it is shown modally.
        Me.DialogResult = Windows.Forms.DialogResult.OK

    End Sub

    Private Sub btn닫기_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn닫기.Click
        Me.Close()
    End Sub

    Private Sub btn추가문구저장_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn추가문구저장.Click
        My.Settings.추가문구 = Me.txt추가문구.Text
        My.Settings.Save()
    End Sub

#End Region

End Class
