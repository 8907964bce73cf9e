' Builds a drop-down menu of stored message groups and sends every message of the chosen group to
' one customer through the SMS manager. LoadInformation reads group names through GrpMsgDAO and
' fills the toolbar manager with one button per group plus a settings entry, then attaches that
' popup to ddbtnMsg. A SetGroupMessage overload records the target key, number and name and loads
' the customer record, and a menu click then reaches SendGroupMessage, which validates, checks
' refusal and queues one item per message row. FullConnectionFactory sets the shared G_OKChartCF
' used by the SMS manager, and LoadInformation must run before the other calls because it creates
' m_DAO and m_common.
Imports Infragistics.Win.UltraWinToolbars
Imports BELNOZO.OKChart.SMSManager
Imports OBROTRA.OKChart.Tool.OKChartCustomMsgBox

Public Class GrpMsgUserControl

#Region "Declare Properties"
    Private m_DAO As GrpMsgDAO
    Private m_common As BELNOZO.CommonLibrary.CommonLibrary
    ''' <summary>
    ''' Sentinel meaning no number was supplied; SettingPatient replaces it with the record's cell
    ''' number when a customer key is positive.
    ''' </summary>
    Private m_PhoneNumber As String = "없음"
    Private m_Name As String = ""
    ''' <summary>
    ''' Zero or less means no customer record: the refusal check is skipped, CustomerName comes from
    ''' m_Name and the chart number stays empty.
    ''' </summary>
    Private m_CustomerPK As Integer = 0
    ''' <summary>
    ''' Filled only for a positive key; SendGroupMessage reads its first row for SMSRefuse, Name and
    ''' SN.
    ''' </summary>
    Private m_dsCustomer As DataSet
#End Region

#Region "Declare Custom Event"
    ''' <summary>
    ''' Raised from ddbtnMsg's DroppingDown with the same CancelEventArgs, so a host handler can set
    ''' Cancel to stop the menu opening.
    ''' </summary>
    Public Event btnDDroppingDown(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
#End Region

#Region "DB Connection Properties"

    Public WriteOnly Property FullConnectionFactory() As OBROTRA.DBConnection.DBConnectionFactory
        Set(ByVal value As OBROTRA.DBConnection.DBConnectionFactory)
            ' Stored in a shared field, not on this instance; SendGroupMessage hands it to each
            ' new SMSManagerInterface.
            G_OKChartCF = value
        End Set
    End Property
#End Region

    Public Sub LoadInformation()
        Try
            m_common = New BELNOZO.CommonLibrary.CommonLibrary
            m_DAO = New GrpMsgDAO
            ' An empty filter is passed to list all group masters.
            Dim result As DataSet = m_DAO.SelectGrpMsgMst("")
            Dim ddbtnMenu As New PopupMenuTool("PopupMenuTool")
            ToolbarsManager.Tools.Add(ddbtnMenu)
            If result.Tables(0).Rows.Count > 0 AndAlso result IsNot Nothing Then
                For Each row As DataRow In result.Tables(0).Rows
                    ' The group name serves as both the tool key and its caption, and ToolClick
                    ' sends that key on to SendGroupMessage as the group to look up.
                    Dim tool As New ButtonTool(row("GrpName"))
                    tool.SharedProps.Caption = row("GrpName")
                    ToolbarsManager.Tools.Add(tool)
                    ddbtnMenu.Tools.AddTool(row("GrpName"))
                Next
            End If
            ' The settings entry is appended after all groups, so it is always the last item in
            ' the menu.
            Dim ButtonMng As New ButtonTool("환경설정")
            ButtonMng.SharedProps.Caption = "환경설정"
            ToolbarsManager.Tools.Add(ButtonMng)
            ddbtnMenu.Tools.AddTool("환경설정")
            ddbtnMsg.PopupItemKey = "PopupMenuTool"
            ddbtnMsg.PopupItemProvider = ToolbarsManager
        Catch ex As Exception
            If m_common IsNot Nothing Then
                ' Log file name is the current date as yyyy-MM-dd followed by GrpMst.txt, so each
                ' day writes to its own file.
                m_common.WriteLog(Format(Now.Date, "yyyy-MM-dd") & "GrpMst.txt", "LoadInformation ex : " & ex.ToString)
            End If
            OKChartMsgBox(ex.ToString, MsgBoxStyle.Information, "OKChart", NoticeLevel.Normal)
        End Try
    End Sub

    Public Function SetGroupMessage(ByVal Prm_CustomerPK As Integer, ByVal Prm_PhoneNumber As String) As Boolean
        Try
            m_PhoneNumber = Prm_PhoneNumber
            m_CustomerPK = Prm_CustomerPK
            ' With a key of zero or less no record is loaded, and the given number and name are
            ' used as they are.
            If Prm_CustomerPK > 0 Then
                m_dsCustomer = m_DAO.CustomerDS(Prm_CustomerPK)
            End If
            ' SettingPatient reloads the record and returns False if that load or the cell lookup
            ' throws.
            Return SettingPatient(Prm_CustomerPK)
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Function SetGroupMessage(ByVal Prm_CustomerPK As Integer, ByVal Prm_PhoneNumber As String, ByVal Prm_Name As String) As Boolean
        Try
            m_PhoneNumber = Prm_PhoneNumber
            m_CustomerPK = Prm_CustomerPK
            m_Name = Prm_Name
            If Prm_CustomerPK > 0 Then
                m_dsCustomer = m_DAO.CustomerDS(Prm_CustomerPK)
            End If
            Return SettingPatient(Prm_CustomerPK)
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Function SetGroupMessage(ByVal Prm_CustomerPK As Integer) As Boolean
        ' Resets to the sentinel so the record's cell number is always taken, replacing any number
        ' left from an earlier call.
        m_PhoneNumber = "없음"
        m_CustomerPK = Prm_CustomerPK
        Return SettingPatient(Prm_CustomerPK)
    End Function
    Private Function SettingPatient(ByVal Prm_CustomerPK As Integer) As Boolean
        Try
            If Prm_CustomerPK > 0 Then
                m_dsCustomer = m_DAO.CustomerDS(Prm_CustomerPK)
                ' "없음" means the caller gave no number, so only then is the record's cell number
                ' used. The one-argument overload gives no number, so the record's number is used.
                If m_PhoneNumber = "없음" Then
                    ' Only the first row of the customer data set is read.
                    m_PhoneNumber = m_dsCustomer.Tables(0).Rows(0).Item("cell")
                End If
            End If
            Return True
        Catch ex As Exception
            m_common.WriteLog(Format(Now.Date, "yyyy-MM-dd") & "GrpMst.txt", "SettingPatient ex : " & ex.ToString)
            Return False
        End Try
    End Function

    Private Function SendGroupMessage(ByVal Prm_GroupName As String) As Boolean
        Try
            Dim Cnt As Integer = 0
            Dim CustomerName As String = ""
            Dim SN As String = ""

            Dim SMS As SMSManagerInterface = New SMSManagerInterface
            SMS.FullConnectionFactory = G_OKChartCF


            ' An empty number or one failing the cellular format check stops the send before any
            ' group lookup.
            If m_PhoneNumber = "" OrElse Not m_common.CellularPhoneStyleCheck(m_PhoneNumber) Then
                OKChartMsgBox(" 휴대폰번호 오류입니다.<br/> 번호를 수정하십시오.", MsgBoxStyle.Information, "OKChart", NoticeLevel.Normal)
                Return False
            End If

            Dim result As DataSet = m_DAO.SelectGrpMsg(Prm_GroupName)
            If result.Tables(0).Rows.Count = 0 Then
                OKChartMsgBox("묶음문자가 존재하지 않습니다. [환경설정]에서 확인하십시오.", MsgBoxStyle.Information, "OKChart", NoticeLevel.Normal)
                Return False
            End If

            ' 수신거부 Check
            If m_CustomerPK > 0 Then
                ' A value of "1" asks for confirmation; DefaultButton2 makes No the default, and
                ' No ends the send with False.
                If m_common.CheckDBNull(m_dsCustomer.Tables(0).Rows(0).Item("SMSRefuse")) = "1" Then
                    If OKChartMsgBox("수신거부로 지정된 대상자입니다. 그래도 전송하시겠습니까? <br/><br/>", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "OKChart", NoticeLevel.Normal) = MsgBoxResult.No Then Return False
                End If

                CustomerName = m_dsCustomer.Tables(0).Rows(0).Item("Name")
                SN = m_dsCustomer.Tables(0).Rows(0).Item("SN")
            Else
                CustomerName = m_Name
            End If
            ' Every row of the group becomes one queued item, all sharing the same customer,
            ' number and chart number.
            For Each row As DataRow In result.Tables(0).Rows
                Dim list As New SMSSMSSendListVO

                list.CustomerPK = m_CustomerPK
                list.SelectedFlag = True
                list.CustomerName = CustomerName
                list.CustomerChartNum = SN
                list.CustomerCell = m_PhoneNumber
                list.SmsMessage = row("Message")
                ' The literal value "오늘" sends immediately; any other value is treated as a
                ' reservation.
                If row("StartCase").ToString = "오늘" Then
                    list.SendReservation = False
                Else
                    list.SendReservation = True
                    ' All non-digits are stripped and the rest is the day offset, so a StartCase
                    ' of "D+3" gives digits "3" and a send date three days after today.
                    Dim SendDay As Date = Now.Date.AddDays(System.Text.RegularExpressions.Regex.Replace(row("StartCase"), "\D", ""))
                    ' The reservation string is the date as yyyy-MM-dd, a space, then the row's
                    ' ReservationTime text.
                    list.SendReservationDate = Format(SendDay, "yyyy-MM-dd") & " " & row("ReservationTime")
                End If
                list.SMSType = row("SMSType")
                If list.SMSType = "MMS" Then
                    ' File data and file name are copied only for MMS rows; other types leave them
                    ' unset.
                    list.FILE = row("MMSFile")
                    list.FILEName = row("MMSFileName")
                End If
                SMS.OKSMS_addItem(list)
            Next
            ' Sends all queued items at once; the returned count drives the completion notice, and
            ' the method still returns True when the count is zero.
            Cnt = SMS.DirectlySendMMS()
            If Cnt > 0 Then
                OKChartMsgBox(Cnt & "건을 전송 완료 했습니다.", MsgBoxStyle.Information, "OKChart", NoticeLevel.Normal)
            End If
            Return True
        Catch ex As Exception
            m_common.WriteLog(Format(Now.Date, "yyyy-MM-dd") & "GrpMst.txt", "SendGroupMessage ex : " & ex.ToString)
            OKChartMsgBox(ex.ToString, MsgBoxStyle.Information, "OKChart", NoticeLevel.Normal)
            Return False
        End Try
    End Function

    Private Sub ToolbarsManager_ToolClick(sender As Object, e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles ToolbarsManager.ToolClick
        Try
            Select Case e.Tool.Key
                Case "환경설정"
                    Using form As New GrpMsgEnvironmentForm
                        form.ShowDialog()
                    End Using
                    ' Clearing every tool before LoadInformation lets the menu be rebuilt from
                    ' scratch, so groups changed in the settings dialog appear.
                    ToolbarsManager.Tools.Clear()
                    Call LoadInformation()
                Case Else
                    ' Any key other than the settings key is taken as a group name.
                    Call SendGroupMessage(e.Tool.Key)
            End Select
        Catch ex As Exception
            m_common.WriteLog(Format(Now.Date, "yyyy-MM-dd") & "GrpMst.txt", "ToolClick ex : " & ex.ToString)
            OKChartMsgBox(ex.ToString, MsgBoxStyle.Information, "OKChart", NoticeLevel.Normal)
        End Try
    End Sub
    Private Sub ddbtnMsg_Click(sender As Object, e As System.EventArgs) Handles ddbtnMsg.Click

    End Sub


    Private Sub ddbtnMsg_DroppingDown(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles ddbtnMsg.DroppingDown
        RaiseEvent btnDDroppingDown(sender, e)
    End Sub

End Class
