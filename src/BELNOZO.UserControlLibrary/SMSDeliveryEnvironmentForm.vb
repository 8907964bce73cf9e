' Edits two hospital-wide settings kept in T_HOSPSETUP through the "MasterDB" connection: whether
' delivery SMS is used, and its message text. Load reads both values into the checkbox and the
' text box. The checkbox enables or disables the message controls. The select button fills the
' text from the favourite-message dialog, and OK writes both values back and closes the form. Load
' reads G_OKChartCF, so FullConnectionFactory must be assigned before the form is shown.
Imports OBROTRA.Tool
Imports BELNOZO.OKChart.SMSManager

Public Class SMSDeliveryEnvironmentForm
    Private m_CTISetting As UserSetting.DatabaseUserSetting

    Public WriteOnly Property FullConnectionFactory() As OBROTRA.DBConnection.DBConnectionFactory
        Set(ByVal Value As OBROTRA.DBConnection.DBConnectionFactory)
            G_OKChartCF = Value
        End Set
    End Property

    Private Sub SMSSetEnvironmentForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        m_CTISetting = New UserSetting.DatabaseUserSetting(G_OKChartCF.GetConnection("MasterDB"), "T_HOSPSETUP")

        Dim 사용여부 As Boolean = False
        m_CTISetting.GetSetting("BELNOZO-배송문자사용여부", 사용여부, False)
        chk사용여부.Checked = 사용여부
        ' Enabled states are set here directly because assigning Checked raises CheckedChanged
        ' only when the value changes, so an unchanged False would never reach that handler.
        If chk사용여부.Checked Then
            txtMsg.Enabled = True
            btn문자선택.Enabled = True
            btn문자취소.Enabled = True
        Else
            txtMsg.Enabled = False
            btn문자선택.Enabled = False
            btn문자취소.Enabled = False
        End If

        Dim 문자 As String = ""
        m_CTISetting.GetSetting("BELNOZO-배송문자", 문자, "")
        txtMsg.Text = 문자
    End Sub

    Private Sub btn문자선택_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn문자선택.Click
        Try
            Using l_Form As New SMSFavoriteForm
                l_Form.OkChartCF = G_OKChartCF
                ' Only an OK result replaces the text, and any exception from the favourite dialog
                ' is caught, so the text stays as it was.
                If l_Form.ShowDialog() = DialogResult.OK Then
                    txtMsg.Text = l_Form.SelectMessage()
                End If
            End Using
        Catch ex As Exception

        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
        ' Both keys are saved even when usage is unchecked, so the disabled message text is still
        ' kept.
        m_CTISetting.SaveSetting("BELNOZO-배송문자사용여부", chk사용여부.Checked)
        m_CTISetting.SaveSetting("BELNOZO-배송문자", txtMsg.Text)

        OBROTRA.OKChart.Tool.OKChartCustomMsgBox.OKChartMsgBox("저장이 완료되었습니다.", MsgBoxStyle.Information, "OKChart", OBROTRA.OKChart.Tool.OKChartCustomMsgBox.NoticeLevel.Normal)
        Me.Close()
    End Sub

    Private Sub chk사용여부_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chk사용여부.CheckedChanged
        If chk사용여부.Checked Then
            txtMsg.Enabled = True
            btn문자선택.Enabled = True
            btn문자취소.Enabled = True
        Else
            txtMsg.Enabled = False
            btn문자선택.Enabled = False
            btn문자취소.Enabled = False
        End If
    End Sub

    Private Sub btn문자취소_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn문자취소.Click
        ' Only the text box is cleared here; the empty value reaches the database only when OK is
        ' pressed.
        txtMsg.Text = ""
    End Sub
End Class
