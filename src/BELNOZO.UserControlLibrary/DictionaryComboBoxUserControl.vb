' Fills a combo box from the Value column of a dictionary dataset chosen by a group key. GroupKey
' must be set before LoadInformation or a drop-down, as both query with it. DropDownEvent decides
' whether each opening refetches the list.
Imports OBROTRA.OKChart.Tool.OKChartCustomMsgBox

Public Class DictionaryComboBoxUserControl

#Region "변수 선언"
    Private m_GroupKey As String = ""
    ''' <summary>
    ''' When True, each drop-down clears and reloads the items, which discards any entry that
    ''' SetText appended.
    ''' </summary>
    Private b_DropDown As Boolean = True
#End Region

    '=========================================================================
    Public WriteOnly Property DropDownEvent() As Boolean
        Set(value As Boolean)
            b_DropDown = value
        End Set
    End Property

    Public WriteOnly Property GroupKey As String
        Set(value As String)
            m_GroupKey = value
        End Set
    End Property

    Public WriteOnly Property FullConnectionFactory As OBROTRA.DBConnection.DBConnectionFactory
        Set(value As OBROTRA.DBConnection.DBConnectionFactory)
            ' The factory is kept in the shared G_OKChartCF rather than per instance, so the last
            ' factory assigned from any control is the one that applies.
            G_OKChartCF = value
        End Set
    End Property

    Public Sub LoadInformation()
        Dim clsDictionaryDAO As New DictionaryDAO
        Dim ds As DataSet = clsDictionaryDAO.DictionarayInfoDS(m_GroupKey)
        Me.Items.Clear()

        For Each dr In ds.Tables(0).Rows
            Me.Items.Add(dr("Value"))
        Next
    End Sub

    Public Sub SetText(Prm_Text As String, Prm_ItemName As String)
        Dim bResult As Boolean = False

        ' bResult becomes True on the first mismatch, and a match exits at once. It therefore
        ' stays False only with an empty list, and then nothing is shown. For items {A,B} and text
        ' C, both mismatch, so C is warned about, added and shown.
        For Each item In Items
            If item.ToString = Prm_Text Then
                Me.Text = Prm_Text
                Exit Sub
            Else
                bResult = True
            End If
        Next

        If bResult = True Then
            '< CM20130621 : CDC에서 물려온 한의원(DB)의 항목값에 콤보박스 항목이 없을 경우  해당 사유 알림(20130524)
            OKChartMsgBox("'" & Prm_Text & "'은 한의원에서 허용된 [" & Prm_ItemName & "] 항목 값이 아닙니다. 값을 수정하십시오.", MsgBoxStyle.Information, "OKChart", NoticeLevel.Normal)

            Me.Items.Add(Prm_Text)
            Me.Text = Prm_Text
        End If

    End Sub
    Private Sub DictionaryComboBoxUserControl_DropDown(sender As Object, e As EventArgs) Handles Me.DropDown
        If b_DropDown Then
            Dim clsDictionaryDAO As New DictionaryDAO
            Dim ds As DataSet = clsDictionaryDAO.DictionarayInfoDS(m_GroupKey)

            Me.Items.Clear()

            For Each dr In ds.Tables(0).Rows
                Me.Items.Add(dr("Value"))
            Next
        End If

    End Sub
End Class
