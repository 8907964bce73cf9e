' Opens the beacon alert window and relays messages and registration events between it and the
' host. The host sets FullConnectionFactory, which stores the factory in the shared G_OKChartCF,
' and then calls DesktopAlertStart. That method reads the BELNOZO-BEACONMAJOR setting from
' T_HOSPSETUP in MasterDB and shows the form that OKChannelMirrorForm.GetInstance returns. After
' that, ReceiveMessages forwards text to the form, and the form's btnD등록 event is raised again for
' the host.
Imports OBROTRA.DBConnection
Imports OBROTRA.OKChart.Tool
Public Class OKChannelCommand
    Private WithEvents m_OKChannel As OKChannelMirrorForm '오케이채널미러폼
    Public WriteOnly Property FullConnectionFactory As OBROTRA.DBConnection.DBConnectionFactory
        Set(value As OBROTRA.DBConnection.DBConnectionFactory)
            G_OKChartCF = value
        End Set
    End Property
    Public Event btnD등록(sender As Object, e As OKChannelEventArgs)
    Public Function DesktopAlertStart() As Boolean
        Try
            Dim M_Beacon As String = ""
            Dim dbHelper As New OBROTRA.Tool.UserSetting.DatabaseUserSetting(G_OKChartCF.GetConnection("MasterDB"), "T_HOSPSETUP")
            dbHelper.GetSetting("BELNOZO-BEACONMAJOR", M_Beacon, "")
            ' An empty setting shows a notice and returns False before m_OKChannel is assigned.
            If M_Beacon.Length > 0 Then
                m_OKChannel = OKChannelMirrorForm.GetInstance()
                m_OKChannel.m_Major = M_Beacon
                m_OKChannel.Show()
            Else
                OKChartCustomMsgBox.OKChartMsgBox("Beacon Major 키값이 등록되지 않았습니다.<br/> 등록해 주십시오.", MsgBoxStyle.Information, "OKChart", OKChartCustomMsgBox.NoticeLevel.Normal)
                Return False
            End If
            Return True
        Catch ex As Exception
            ' Any exception returns False without a message, unlike the missing-setting case.
            Return False
        End Try
    End Function
    ''' <summary>Hands a beacon message ("BRA{..}{name/}{number/}") to the alert window.</summary>
    Public Sub ReceiveMessages(ByVal sMsg As String)
        ' Needs an earlier DesktopAlertStart that reached the assignment to m_OKChannel, because
        ' until then the field is Nothing.
        m_OKChannel.ReceiveMessages(sMsg)
    End Sub
    Public Sub m_OKChannel_btnD등록(sender As Object, e As OKChannelEventArgs) Handles m_OKChannel.btnD등록
        RaiseEvent btnD등록(sender, e)
    End Sub
End Class
