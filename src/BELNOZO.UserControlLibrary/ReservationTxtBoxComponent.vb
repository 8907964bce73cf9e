' Shows a customer's reservation dates from today onward as the control's text and tooltip, using
' ReservationTxtBoxDAO. SetCustomerPK joins each date, formatted "MM-dd ddd" with spaces removed,
' using "/" separators. It also records a reservation key in P_ResKey.
Imports Infragistics.Win
Imports BELNOZO.CommonLibrary
Imports BELNOZO.OKChart.SMSManagerUtill

Public Class ReservationTxtBoxComponent

    Public WriteOnly Property FullConnectionFactory() As OBROTRA.DBConnection.DBConnectionFactory
        Set(ByVal value As OBROTRA.DBConnection.DBConnectionFactory)
            G_OKChartCF = value
        End Set
    End Property

    Private _P_ResKey As Integer = 0
    Public Property P_ResKey() As Integer
        Get
            Return _P_ResKey
        End Get
        Set(ByVal value As Integer)
            _P_ResKey = value
        End Set
    End Property

    Public Sub SetCustomerPK(ByVal Prm_CustomerPK As Integer)
        Dim toolInfo As New Infragistics.Win.UltraWinToolTip.UltraToolTipInfo("", ToolTipImage.Default, Nothing, DefaultableBoolean.Default)
        Try
            'tooltipManagerの設定
            ToolTipManager.SetUltraToolTip(Me, toolInfo)

            ' Resets the key first, so a previous customer's key is not kept.
            P_ResKey = 0
            Dim rtnDs As DataSet = ReservationTxtBoxDAO.GetInstance().ReservationDS(Prm_CustomerPK)
            Dim rtnTxt As String = ""

            For Each row In rtnDs.Tables(0).Rows
                ' A row dated today replaces everything built so far with "/오늘". Rows come sorted
                ' by date, so for today plus one later date the text ends as "오늘/" followed by the
                ' later date.
                If Format(CDate(row.Item("Res_Date")), "MM-dd ddd").Replace(Space(1), "") = Format(Now.Date, "MM-dd ddd").Replace(Space(1), "") Then
                    rtnTxt = "/오늘"
                Else
                    rtnTxt += "/" + Format(CDate(row.Item("Res_Date")), "MM-dd ddd").Replace(Space(1), "")
                End If
                ' Ends holding the key of the last, latest row; 0 when there are no
                ' rows.
                P_ResKey = row.Item("Res_Key")
            Next
            ' Drops the leading "/". With no rows rtnTxt is empty, so Remove throws, and the catch
            ' leaves the text and tooltip empty.
            Me.Text = rtnTxt.Remove(0, 1)
            toolInfo.ToolTipText = Me.Text
        Catch ex As Exception
            Me.Text = ""
            toolInfo.ToolTipText = ""
        End Try
    End Sub
End Class
