''' <summary>
''' Drives the KsDongle signature-pad control on this form. SetPort configures and checks the COM
''' port, and RequestSign sets the image size, minimum pixel count and timeout before sending a
''' request that shows sTitle. Both return the control's code, or -1 on any exception. When the
''' control raises OnRecvSignData, the image is written to sign.bmp in the application directory and
''' btnDCompletion is raised. btn삭제 calls SignComReqA0 and closes the form, and closing always calls
''' ClosePort.
''' </summary>
Friend Class KSNETForm
    Public Shared sTitle As String = "개인정보동의"
    Friend Function SetPort(ByVal Prm_PortNum As Integer, ByVal Prm_BaudRate As Integer) As Integer
        Dim iret As Integer
        Try
            KsDongle.SetComPort(CShort(Prm_PortNum), Prm_BaudRate)
            iret = KsDongle.CheckPort()
            Return iret
        Catch ex As Exception
            ' Any exception returns -1 instead of CheckPort's code, including the
            ' OverflowException CShort throws for a port number outside the Short range.
            Return (-1)
        End Try
    End Function

    Friend Sub ClosetPort()
        KsDongle.ClosePort()
    End Sub

    Friend Function RequestSign() As Integer
        Dim iret As Integer

        Try
            KsDongle.SetImageSize(2) '이미지사이즈설정(0:Small /1:Middle /2:Large)
            KsDongle.SetMinSignPixel(10) 'MinSignPixel(0~255)설정
            KsDongle.SetReqSignTimeout(0) '서명요청타임아웃설정

            iret = KsDongle.SignComReqA1(sTitle, "", "", "") '서명요청메세지설정및전송
            Return iret 'iret = 0 정상요청
        Catch ex As Exception
            Return (-1)
        End Try
    End Function

    Private Sub btn삭제_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn삭제.Click
        KsDongle.SignComReqA0()
        OBROTRA.OKChart.Tool.OKChartCustomMsgBox.OKChartMsgBox("다시 요청을 하십시오.", vbInformation, "OKChart", OBROTRA.OKChart.Tool.OKChartCustomMsgBox.NoticeLevel.Normal)
        Me.Close()
    End Sub

    Private Sub btn완료_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn완료.Click
        KsDongle.SignComReqA2()
    End Sub

    Private Sub KsDongle_OnRecvSignData(ByVal sender As System.Object, ByVal e As AxKSNET_DONGLELib._DKSNet_DongleEvents_OnRecvSignDataEvent) Handles KsDongle.OnRecvSignData
        Dim filedir As String

        filedir = My.Application.Info.DirectoryPath + "\sign.bmp"
        If KsDongle.SaveImage(e.data, filedir) <> 0 Then
            OBROTRA.OKChart.Tool.OKChartCustomMsgBox.OKChartMsgBox("이미지저장 실패입니다.", vbInformation, "OKChart", OBROTRA.OKChart.Tool.OKChartCustomMsgBox.NoticeLevel.Warning)
        End If

        ' This is raised even when SaveImage returned non-zero, so handlers cannot assume sign.bmp
        ' was written or refreshed.
        RaiseEvent btnDCompletion(Me, New System.EventArgs)
    End Sub

    Private Sub KSNETForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' Any exception from ClosePort is discarded so that closing is never blocked, for
            ' example after ClosetPort has already run.
            KsDongle.ClosePort()
        Catch ex As Exception
        End Try
    End Sub

    Public Event btnDCompletion(ByVal sender As Object, ByVal e As System.EventArgs)
End Class
