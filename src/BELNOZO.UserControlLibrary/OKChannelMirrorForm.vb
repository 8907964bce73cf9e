' Receives beacon messages, pulls a name and phone number from those starting with "BRA", and
' matches the number against customer records through OKChannelDAO. It then shows a desktop alert
' for the matched patient, with a reservation marker and photo, or an unregistered-patient notice.
' Each alert stores "pk|name|number" in its Data, which the button handler splits: 접수 raises
' btnD등록 with a shared args object, and 내역 opens the history form. Calls arriving off the UI
' thread are marshalled back before any work is done.
Imports System.Runtime.InteropServices
Imports OBROTRA.OKChart.Tool
Imports BELNOZO.CommonLibrary.CryptographyHelper
Imports System.IO
Imports System.Text.RegularExpressions

Partial Friend Class OKChannelMirrorForm

    ''' <summary>
    ''' Holds the single instance that GetInstance creates on first call and returns afterwards.
    ''' </summary>
    Private Shared Mirror As OKChannelMirrorForm
    ''' <summary>
    ''' A single args object is reused for every click on the "접수" button; Cancel is reset each time.
    ''' </summary>
    Private Shared m_ChannelEventArgs As OKChannelEventArgs
    ''' <summary>
    ''' Raised when 접수 is clicked; a handler that sets Cancel keeps the alert window open.
    ''' </summary>
    Event btnD등록(ByVal sender As Object, ByVal e As OKChannelEventArgs)
    ''' <summary>
    ''' Forwarded to the history form as its Major, which that form posts as Beaconkey.
    ''' </summary>
    Friend m_Major As String = ""

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        InitializeDesktopAlert()
    End Sub

    Public Property p_CustomerPK As Integer
    Public Property p_Name As String

    ''' <summary>
    ''' On any exception the error is shown in a message box and Nothing is returned, so callers
    ''' must check the result.
    ''' </summary>
    Public Shared Function GetInstance() As OKChannelMirrorForm

        Try
            If Mirror Is Nothing Then
                Mirror = New OKChannelMirrorForm
            End If
            Return Mirror
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Registers the three alert buttons by key; the keys 접수 and 내역 are what AlertButtonClicked
    ''' switches on, so renaming them here breaks that handler.
    ''' </summary>
    Private Sub InitializeDesktopAlert()
        Me.DesktopAlert.ButtonImageSize = New System.Drawing.Size(42, 25)
        Me.DesktopAlert.ButtonAppearance.ImageHAlign = Infragistics.Win.HAlign.Center
        Me.DesktopAlert.ButtonAppearance.ImageVAlign = Infragistics.Win.VAlign.Middle
        Me.DesktopAlert.ButtonAppearance.BorderColor = Color.White

        Dim Btn01 As Infragistics.Win.Misc.UltraDesktopAlertButton = Me.DesktopAlert.AlertButtons.Add("접수")
        Btn01.ToolTipText = "접수"
        Btn01.Appearance.Image = My.Resources.Resources.btn접수

        Dim Btn02 As Infragistics.Win.Misc.UltraDesktopAlertButton = Me.DesktopAlert.AlertButtons.Add("내역")
        Btn02.ToolTipText = "내역"
        Btn02.Appearance.Image = My.Resources.Resources.btn내역

        Dim Btn03 As Infragistics.Win.Misc.UltraDesktopAlertButton = Me.DesktopAlert.AlertButtons.Add("닫기")
        Btn03.ToolTipText = "닫기"
        Btn03.Appearance.Image = My.Resources.Resources.btn닫기
    End Sub

    Private Sub SendMessage()

    End Sub

    ''' <summary>
    ''' Each call restyles the alert and shows one window; when no photo is given the face_s
    ''' resource is shown instead, at the same 60x60 size.
    ''' </summary>
    Private Sub DesktopAlertShowWindowInfo(ByVal Prm_Text As String, ByVal Prm_Data As String, ByVal Prm_Image As Image)

        ' 전체 윈도우 색
        Me.DesktopAlert.Appearance.BackColor = Color.LightGreen
        Me.DesktopAlert.Appearance.BackColor2 = Color.White

        ' 버튼 색 
        Me.DesktopAlert.ButtonAppearance.BackColor = Color.Empty
        Me.DesktopAlert.ButtonAppearance.BackColor2 = Color.Empty

        Me.DesktopAlert.FixedSize = New System.Drawing.Size(255, 230)

        Dim WindowInfo As New Infragistics.Win.Misc.UltraDesktopAlertShowWindowInfo
        ' 캡션
        WindowInfo.Caption = "비콘으로부터 다음 정보를 전송 받았습니다."
        ' 텍스트 
        WindowInfo.Text = Prm_Text
        ' 데이터 
        WindowInfo.Data = Prm_Data
        ' 왼쪽 정렬 
        Me.DesktopAlert.TextAppearance.TextHAlign = Infragistics.Win.HAlign.Left
        ' 이미지 
        If Not Prm_Image Is Nothing Then
            WindowInfo.Image = Prm_Image
            Me.DesktopAlert.ImageSize = New System.Drawing.Size(60, 60)

        Else
            WindowInfo.Image = My.Resources.Resources.face_s

            Me.DesktopAlert.ImageSize = New System.Drawing.Size(60, 60)


        End If

        Me.DesktopAlert.Show(WindowInfo)

    End Sub


    Private Sub GetPhoneNumberCheckData(ByVal Prm_Name As String, ByVal Prm_Number As String)
        Try
            Dim sType As String = ""
            Dim sMsg As String = ""
            Dim bReCall As Boolean = True
            Dim ds As DataSet = Nothing
            Dim strReserved As String = ""
            Dim PhotoImage As Image = Nothing
            ' The number is reduced to digits, then its prefix decides whether the cell (C) or tel
            ' (T) column is searched first.
            Dim dao As New OKChannelDAO
            ''
            Prm_Number = System.Text.RegularExpressions.Regex.Replace(Prm_Number, "\D", "")
            ''
            If CellularPhoneStyleCheck(Prm_Number) Then
                sType = "C"
            Else
                sType = "T"
            End If
            ''
            ds = dao.GetPhoneCheckLeftDS(sType, Prm_Number)
            ' When the first column finds nothing, the other column is searched, so a mobile
            ' number stored as tel still matches.
            If ds.Tables(0).Rows.Count = 0 Then
                If sType = "C" Then
                    sType = "T"
                Else
                    sType = "C"
                End If
                ds = dao.GetPhoneCheckLeftDS(sType, Prm_Number)
            End If


            If Not ds Is Nothing AndAlso ds.Tables(0).Rows.Count > 0 Then
                For Each dRow As Object In ds.Tables(0).Rows
                    ''
                    Dim numberOnly = System.Text.RegularExpressions.Regex.Replace(CStr(dRow("phone")), "\D", "")
                    ' The LIKE search only narrows candidates; an alert is shown only when the
                    ' stored number, stripped to digits, equals the received one exactly. Several
                    ' exact matches each show their own alert.
                    If Prm_Number = numberOnly Then
                        Me.p_CustomerPK = CInt(dRow("Customer_Pk"))
                        Me.p_Name = CStr(dRow("name"))

                        ' 예약 체크 2010-02-06
                        If dao.CheckReservation(Me.p_CustomerPK) > 0 Then
                            strReserved = "<span style='color:Red;font-weight:bold;'>(예약)</span>"
                        Else
                            strReserved = ""
                        End If
                        ' 이미지 체크 
                        Dim res As DataSet = dao.GetImageDS(Me.p_CustomerPK)
                        ' Only the first image row is used, and its CustFace column is read as raw
                        ' image bytes.
                        If res.Tables(0).Rows.Count > 0 Then
                            Dim binaryImg As Byte() = DirectCast(res.Tables(0).Rows(0).Item("CustFace"), Byte())
                            PhotoImage = New Bitmap(New MemoryStream(binaryImg))
                        End If
                        ''
                        sMsg = "<br/>[" & Format(Now, "tt hh:mm") & "]"
                        sMsg += "<br/>차트에 예상되는 환자 <br/>"
                        sMsg += "<span style='color:Blue;font-weight:bold;'>" & Me.p_Name & "</span>  " & strReserved
                        sMsg += "<br/><br/>전송 받은 번호: " & Prm_Number
                        sMsg += "<br/>전송 받은 이름: " & Prm_Name & "<br/>"
                        ' The Data string "pk|name|number" is split by position in
                        ' AlertButtonClicked, so its order must stay the same.
                        Me.DesktopAlertShowWindowInfo(sMsg, Me.p_CustomerPK & "|" & Me.p_Name & "|" & Prm_Number, PhotoImage)
                        ' Any exact match means no unregistered-patient alert follows the loop.
                        bReCall = False
                    End If
                    ' Cleared after every row so a later match without a photo does not show the
                    ' previous patient's image.
                    PhotoImage = Nothing
                Next

                ' bReCall stays True only when no row matched exactly, so the unregistered notice
                ' appears once at most.
                If bReCall Then
                    Me.DefaultPatient(Prm_Name, Prm_Number)
                End If

            Else
                Me.DefaultPatient(Prm_Name, Prm_Number)
            End If

        Catch ex As Exception
            OKChartCustomMsgBox.OKChartMsgBox(ex.ToString, MsgBoxStyle.Information, "OKChart", OKChartCustomMsgBox.NoticeLevel.Info)

        End Try
    End Sub

    Private Sub DefaultPatient(ByVal Prm_Name As String, ByVal Prm_Number As String)
        Dim sMsg As String = ""
        ' A key of 0 marks an unregistered patient; clicking 접수 on this alert passes 0 as
        ' CustomerPK.
        Me.p_CustomerPK = 0
        Me.p_Name = Prm_Name
        sMsg = "<br/>[" & Format(Now, "tt hh:mm") & "]"
        sMsg += "<br/>차트에 등록되지 않은 환자입니다."
        sMsg += "<br/><br/>전송 받음 번호 :" & Prm_Number
        sMsg += "<br/>전송 받음 이름 :" & Prm_Name & "<br/>"
        Me.DesktopAlertShowWindowInfo(sMsg, Me.p_CustomerPK & "|" & Me.p_Name & "|" & Prm_Number, Nothing)
    End Sub

    ''' <summary>
    ''' True when the first three digits are one of the listed mobile prefixes; a number shorter
    ''' than three characters makes Substring throw, which returns False and so searches tel first.
    ''' </summary>
    Private Function CellularPhoneStyleCheck(ByVal Prm_Number As String) As Boolean
        Try

            Dim bRtn As Boolean = False
            Dim astrArr() As String = {"010", "011", "016", "017", "018", "019"}
            Dim i As Integer
            For i = 0 To astrArr.Length - 1
                If Prm_Number.Substring(0, 3) = astrArr(i) Then
                    bRtn = True
                    Exit For
                End If
            Next i

            Return bRtn
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Entry point for raw beacon text; any parse failure is swallowed by the empty Catch and the
    ''' message is dropped.
    ''' </summary>
    Public Sub ReceiveMessages(ByVal sMsg As String)
        Try

            If Me.InvokeRequired Then
                ' Invoke reruns this method on the UI thread, and Exit Sub stops the original call
                ' from processing the message a second time.
                Me.Invoke(New _ReceiveMessages(AddressOf ReceiveMessages), sMsg)
                Exit Sub
            End If

            ' A message shorter than three characters throws here and is dropped silently.
            Dim sTmpStr As String = sMsg.Substring(0, 3)

            If sTmpStr = "BRA" Then
                Dim PatientInfo() As String = sMsg.Split("{"c)
                ' Field 2 is the name and field 3 the number after splitting on "{"; for
                ' "BRA{a/}{NAME/}{010-1234-5678/}" the parts are "BRA", "a/}", "NAME/}",
                ' "010-1234-5678/}", giving "NAME" and "01012345678".
                Me.GetPhoneNumberCheckData(PatientInfo(2).Replace("/}", ""), PatientInfo(3).Replace("/}", "").Replace("-", ""))
            End If


        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Lets ReceiveMessages pass itself to Invoke for the cross-thread call.
    ''' </summary>
    Private Delegate Sub _ReceiveMessages(ByVal sMsg As String)

    Private Sub OKChannelMirrorForm_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed

    End Sub

    Private Sub OKChannelMirrorForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub DesktopAlert_AlertButtonClicked(ByVal sender As Object, ByVal e As Infragistics.Win.Misc.AlertButtonClickedEventArgs) Handles DesktopAlert.AlertButtonClicked
        Try
            ' aData(0) is the customer key, aData(1) the name and aData(2) the number, as packed
            ' by GetPhoneNumberCheckData or DefaultPatient.
            Dim aData As String() = e.WindowInfo.Data.ToString().Split("|"c)
            Select Case e.Button.Key
                Case "접수"
                    ' The same args object is reused for every click, so Cancel must be reset to
                    ' False or a cancel from an earlier click would carry over.
                    If m_ChannelEventArgs Is Nothing Then
                        m_ChannelEventArgs = New OKChannelEventArgs With {.CustomerPK = CInt(aData(0)), .Name = aData(1)}
                    Else
                        With m_ChannelEventArgs
                            .CustomerPK = CInt(aData(0))
                            .Name = aData(1)
                            .Cancel = False
                        End With
                    End If
                    RaiseEvent btnD등록(sender, m_ChannelEventArgs)
                    ' The window closes unless a handler set Cancel during the event.
                    e.CloseWindow = Not m_ChannelEventArgs.Cancel

                Case "내역"
                    ' Opens a separate history window for the alert's name and number, passing the
                    ' current m_Major.
                    Dim OKChannelMirrorForm As New OKChannelPatientListForm
                    OKChannelMirrorForm.PatientName = aData(1)
                    OKChannelMirrorForm.Major = m_Major
                    OKChannelMirrorForm.Cell = aData(2)
                    OKChannelMirrorForm.Show()
                    ' The alert stays open while the history window is shown.
                    e.CloseWindow = False
                Case Else

            End Select

        Catch ex As Exception
            OKChartCustomMsgBox.OKChartMsgBox(ex.ToString, MsgBoxStyle.Information, "OKChart", OKChartCustomMsgBox.NoticeLevel.Info)
        End Try
    End Sub
End Class
