Namespace OKChart.Tool.UserSetting
    ''' <summary>
    ''' OK차트의 한의원 정보 (t_HospSetup의 키 한의원명, 한의원주소, 한의원전화번호, 한의원대표자).
    ''' 만들 때 한 번 읽는다.
    ''' </summary>
    Public Class DBUserSetting
        Public ReadOnly Property HospitalName As String
        Public ReadOnly Property HospitalAddress As String
        Public ReadOnly Property HospitalPhone As String
        Public ReadOnly Property HospitalBossName As String

        Public Sub New(ByVal connection As SqlConnection)
            Dim setting As New OBROTRA.Tool.UserSetting.DatabaseUserSetting(connection, "t_HospSetup")
            setting.GetSetting("한의원명", _HospitalName, "")
            setting.GetSetting("한의원주소", _HospitalAddress, "")
            setting.GetSetting("한의원전화번호", _HospitalPhone, "")
            setting.GetSetting("한의원대표자", _HospitalBossName, "")
        End Sub
    End Class
End Namespace
