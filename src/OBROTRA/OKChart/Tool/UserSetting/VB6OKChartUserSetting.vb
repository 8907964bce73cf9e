Namespace OKChart.Tool.UserSetting
    ''' <summary>
    ''' VB6 OK차트가 GetSetting/SaveSetting으로 쓰는 사용자 설정
    ''' (HKCU\Software\VB and VBA Program Settings\Ok Chart).
    ''' </summary>
    Public Class VB6OKChartUserSetting
        Private Const AppName As String = "Ok Chart"

        ''' <summary>KSNET 카드 단말기의 COM 포트 번호 (KSNET\PortNum, 없으면 1)</summary>
        Public ReadOnly Property KSNETPortNum As Integer
            Get
                Return CInt(Val(GetSetting(AppName, "KSNET", "PortNum", "1")))
            End Get
        End Property

        ''' <summary>KSNET 카드 단말기의 통신 속도 (KSNET\PortSpeed, 없으면 9600)</summary>
        Public ReadOnly Property KSNETPortSpeed As Integer
            Get
                Return CInt(Val(GetSetting(AppName, "KSNET", "PortSpeed", "9600")))
            End Get
        End Property
    End Class
End Namespace
