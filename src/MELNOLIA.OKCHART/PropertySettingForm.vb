' Lets the user edit the backup file extension held by XMLSupport, which must be assigned before
' the form loads because Load reads it. Save stores the text without dots, swaps zip or rar for
' config after a notice, and leaves the setting unchanged when the box is empty; Save and Cancel
' both close the form.
Imports MELNOLIA.OKCHART.OKAdmin.Support

Public Class PropertySettingForm

    Protected Friend Property XMLSupport As XMLSupportBase = Nothing

#Region " 출력 "


#End Region

#Region " 입력 "

#Region " Me "

    Private Sub PropertySettingForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.uxBackupFileExtentionNameTB.Text = Me.XMLSupport.BackupFileExtensionXML
    End Sub

#End Region

#Region " Button "

    Private Sub uxResetExtentionToZipUB_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxResetExtentionToZipUB.Click
        ' Resets the box to config, the same default that Save falls back to.
        Me.uxBackupFileExtentionNameTB.Text = "config"
    End Sub

    Private Sub uxSaveUB_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxSaveUB.Click
        If Not Me.uxBackupFileExtentionNameTB.Text = String.Empty Then
            Dim extension As String = Me.uxBackupFileExtentionNameTB.Text

            ' The comparison ignores dots and case, so '.ZIP' and 'z.ip' are both rejected.
            If extension.Replace(".", "").ToString().ToLower() = "zip" OrElse _
                extension.Replace(".", "").ToString().ToLower() = "rar" Then

                MessageBox.Show("확장명 .zip 또는 .rar 을 사용할 수 없습니다." & vbCrLf & _
                                "기본 확장명인 .config 로 저장합니다.", "백업확장명", MessageBoxButtons.OK, MessageBoxIcon.Information)

                Me.XMLSupport.BackupFileExtensionXML = "config"
            Else
                Me.XMLSupport.BackupFileExtensionXML = extension.Replace(".", "").ToString()
            End If
        End If
        Me.Close()
    End Sub

    Private Sub uxCancelUB_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxCancelUB.Click
        Me.Close()
    End Sub

#End Region

#End Region

End Class
