Imports OBROTRA.DBConnection
Imports OBROTRA.OKChart.Tool
Public Class EnviromentIOForm

    WriteOnly Property FullConnectionFactory As DBConnectionFactory
        Set(value As DBConnectionFactory)
            ' EnviromentIODAO's constructor reads G_OKChartCF, so set this before the form loads.
            G_OKChartCF = value
        End Set
    End Property

    Private Sub EnviromentIOForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Try
            Me.EnviromentIOUserControl.LoadInformation()
        Catch ex As Exception
            ' Any failure in LoadInformation, including an unset connection factory, shows this
            ' notice and then closes the form.
            Call OKChartMsgBox("데이터베이스 서버를 먼저 지정하십시오.", MsgBoxStyle.Information, "OKChart", OKChartCustomMsgBox.NoticeLevel.Information)
            Me.Close()
        End Try

    End Sub

    Private Sub btn닫기_Click(sender As Object, e As EventArgs) Handles btn닫기.Click
        Me.Close()
    End Sub
End Class
