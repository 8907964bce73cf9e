' Edits three new-patient SMS settings, stored through DatabaseUserSetting in T_HOSPSETUP on the
' "MasterDB" connection: whether the message is used, its text, and when it is sent.
' FullConnectionFactory must be set before the form loads, because Load and the message-picker
' button both read G_OKChartCF. Load reads the settings, fills the schedule combo and enables the
' controls to match the checkbox. OK writes all three back under the same keys and closes the form
' only after they have been saved.
Imports OBROTRA.DBConnection
Imports OBROTRA.OKChart.Tool
Imports OBROTRA.Tool
Imports BELNOZO.OKChart.SMSManager
Public Class SMSNewPatientEnvironmentForm
    Private m_CTISetting As UserSetting.DatabaseUserSetting

    ''' <summary>
    ''' Assigns the shared G_OKChartCF, which is also used elsewhere, so setting it here changes the
    ''' connection factory for that other code too.
    ''' </summary>
    Public WriteOnly Property FullConnectionFactory As DBConnectionFactory
        Set(ByVal value As DBConnectionFactory)

            ' 전체 DB를 처리할 변수에 값을 입력
            G_OKChartCF = value

        End Set
    End Property

    Private Sub SMSNewPatientEnvironmentForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' m_CTISetting is created only in Load, and btnOK_Click saves through it.
            m_CTISetting = New UserSetting.DatabaseUserSetting(G_OKChartCF.GetConnection("MasterDB"), "T_HOSPSETUP")

            Dim chkUseNewPatientMsg As Boolean = False
            Dim newPatientSMSMsg As String = ""
            Dim newPatientSMSSchedule As String = ""

            m_CTISetting.GetSetting("BELNOZO-신규환자문자사용여부", chkUseNewPatientMsg, False)
            chk사용여부.Checked = chkUseNewPatientMsg

            ' Same enabling rule as chk사용여부_CheckedChanged, applied here so the controls match the
            ' loaded value.
            If chk사용여부.Checked Then
                txtMsg.Enabled = True
                btn문자선택.Enabled = True
                btn문자취소.Enabled = True
                cbo시작설정.Enabled = True
            Else
                txtMsg.Enabled = False
                btn문자선택.Enabled = False
                btn문자취소.Enabled = False
                cbo시작설정.Enabled = False
            End If

            m_CTISetting.GetSetting("BELNOZO-신규환자문자", newPatientSMSMsg, "")
            txtMsg.Text = newPatientSMSMsg

            'Combo box에 시간읽어오기--------------------------------
            cbo시작설정.Items.Clear()

            ' The combo index is what gets saved: 0 is immediate, 1 to 12 are that many hours
            ' later, and 13 is the next day, so reordering these items changes what stored values
            ' mean.
            cbo시작설정.Items.Add("즉시")
            For i As Integer = 1 To 12
                cbo시작설정.Items.Add(CStr(i) + "시간 후", CStr(i) + "시간 후")
            Next
            cbo시작설정.Items.Add("익일", "익일")

            m_CTISetting.GetSetting("BELNOZO-신규환자문자설정", newPatientSMSSchedule, "0")

            ' The stored string is converted to an index, e.g. "3" selects "3시간 후" and the default
            ' "0" selects immediate.
            cbo시작설정.SelectedIndex = newPatientSMSSchedule
            '-------------------------------------------


        Catch ex As Exception

            OKChartCustomMsgBox.OKChartMsgBox(ex.ToString(), vbInformation + vbOKOnly, "OKChart")

        End Try
    End Sub

    Private Sub btn문자선택_Click(sender As Object, e As EventArgs) Handles btn문자선택.Click
        Try

            Using newSMSFavoriteForm As New SMSFavoriteForm()


                newSMSFavoriteForm.OkChartCF = G_OKChartCF

                If DialogResult.OK = newSMSFavoriteForm.ShowDialog() Then

                    ' The text box changes only when the dialog returns OK; cancelling leaves the
                    ' current message.
                    txtMsg.Text = newSMSFavoriteForm.SelectMessage()

                End If
            End Using

        Catch ex As Exception

            OKChartCustomMsgBox.OKChartMsgBox(ex.ToString(), vbInformation + vbOKOnly, "OKChart")

        End Try
    End Sub

    Private Sub btn문자취소_Click(sender As Object, e As EventArgs) Handles btn문자취소.Click
        txtMsg.Text = ""
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click


        Try
            m_CTISetting.SaveSetting("BELNOZO-신규환자문자사용여부", chk사용여부.Checked)
            m_CTISetting.SaveSetting("BELNOZO-신규환자문자", txtMsg.Text)
            ' Saved under the same keys Load reads, with the schedule kept as the combo index, not
            ' its text.
            m_CTISetting.SaveSetting("BELNOZO-신규환자문자설정", cbo시작설정.SelectedIndex)
        Catch ex As Exception
            OKChartCustomMsgBox.OKChartMsgBox(ex.ToString(), vbInformation + vbOKOnly, "OKChart")
            ' Returning here skips the success message and leaves the form open so the user can
            ' try again.
            Return
        End Try

        OKChartCustomMsgBox.OKChartMsgBox("저장이 완료되었습니다.", vbInformation + vbOKOnly, "OKChart")
        Me.Close()
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' All four message controls follow the checkbox, so a disabled message cannot be edited or
    ''' scheduled.
    ''' </summary>
    Private Sub chk사용여부_CheckedChanged(sender As Object, e As EventArgs) Handles chk사용여부.CheckedChanged
        If chk사용여부.Checked Then
            txtMsg.Enabled = True
            btn문자선택.Enabled = True
            btn문자취소.Enabled = True
            cbo시작설정.Enabled = True

        Else
            txtMsg.Enabled = False
            btn문자선택.Enabled = False
            btn문자취소.Enabled = False
            cbo시작설정.Enabled = False
        End If
    End Sub


End Class
