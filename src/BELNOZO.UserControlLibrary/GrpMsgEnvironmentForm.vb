' A Windows Forms editor for message groups and the messages inside each group, with all reads and
' saves going through GrpMsgDAO. Loading fills the group grid, and activating a group row loads
' that group's messages into the second grid. The same message table is bound to the detail
' controls, so edits there go into the current message row. m_GrpPK holds the active group's PK
' and gates most message actions. Group add, delete and move renumber Seq from grid row indexes,
' and closing the form calls the DAO's DeleteGrpMsg.
Imports System.Data.SqlClient
Imports OBROTRA.OKChart.Tool
Imports OBROTRA.Tool
Imports Infragistics.Win.UltraWinGrid

Public Class GrpMsgEnvironmentForm

#Region " Property "

    ''' <summary>
    ''' Created in the Load handler; every load, save and delete below, including the one in the
    ''' Closed handler, depends on it.
    ''' </summary>
    Private m_DAO As GrpMsgDAO
    ''' <summary>
    ''' Group table bound to ugrd묶음문자; replaced by a fresh read after each successful group save.
    ''' </summary>
    Private m_dsGrpMsgMst As DataSet
    ''' <summary>
    ''' Messages of the active group; it also feeds the detail control bindings, so each time it is
    ''' replaced DefineDataBinding must run again.
    ''' </summary>
    Private m_dsGrpMsgCMst As DataSet

#End Region

    '필수속성-전체 커넥션 팩토리 Property
    Public WriteOnly Property FullConnectionFactory() As OBROTRA.DBConnection.DBConnectionFactory
        Set(ByVal Value As OBROTRA.DBConnection.DBConnectionFactory)
            ' Kept in the shared G_OKChartCF, which btn문자선택 later hands to SMSFavoriteForm.
            G_OKChartCF = Value
        End Set
    End Property

    Private Sub LoadGrpMsgMst()
        m_dsGrpMsgMst = m_DAO.GrpMsgMstDS()
        ugrd묶음문자.SetDataBinding(m_dsGrpMsgMst.Tables(0), "", True)
    End Sub

    ''' <summary>
    ''' Rebinds the message grid first, then the detail controls, so the controls point at the new
    ''' table; with no rows the controls show nothing bound, so they are reset to an empty message,
    ''' LMS and the first start choice.
    ''' </summary>
    Private Sub LoadGrpMsgCMst(ByVal Prm_GrpPK As Integer)
        m_dsGrpMsgCMst = m_DAO.GrpMsgCMstDS(Prm_GrpPK)
        ugrd문자.SetDataBinding(m_dsGrpMsgCMst.Tables(0), "", True)

        DefineDataBinding()
        If ugrd문자.Rows.Count = 0 Then
            txtMsg.Text = ""
            btn문자타입.Text = "LMS"
            txt파일이름.Text = ""
            cbo시작설정.SelectedIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' Each binding is cleared before it is added, because adding a second binding for the same
    ''' property throws; all five bind to the table the grid shows, so they follow its current row.
    ''' </summary>
    Private Sub DefineDataBinding()
        Try
            Me.txtMsg.DataBindings.Clear()
            Me.txtMsg.DataBindings.Add("Text", m_dsGrpMsgCMst.Tables(0), "Message")

            Me.btn문자타입.DataBindings.Clear()
            Me.btn문자타입.DataBindings.Add("Text", m_dsGrpMsgCMst.Tables(0), "SMSType")

            Me.txt파일이름.DataBindings.Clear()
            Me.txt파일이름.DataBindings.Add("Text", m_dsGrpMsgCMst.Tables(0), "MMSFileName")

            Me.cbo시작설정.DataBindings.Clear()
            Me.cbo시작설정.DataBindings.Add("Value", m_dsGrpMsgCMst.Tables(0), "StartCase")

            Me.txt예약전송시각.DataBindings.Clear()
            Me.txt예약전송시각.DataBindings.Add("Text", m_dsGrpMsgCMst.Tables(0), "ReservationTime")

        Catch ex As Exception
            ' Binding errors are only shown, not rethrown, so the caller goes on with whatever
            ' bindings were made.
            OKChartCustomMsgBox.OKChartMsgBox(ex.ToString, MsgBoxStyle.OkOnly, "", CType(0, OKChartCustomMsgBox.NoticeLevel))
        End Try
    End Sub

    Private Sub GrpMsgEnvironmentForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try

            m_DAO = New GrpMsgDAO()
            LoadGrpMsgMst()

            'XX일후 콤보에 목록을 추가한다.
            cbo시작설정.Items.Clear()
            ' Index 0 is today and index N is "N일 후" for N from 1 to 365, e.g. index 3 is "3일 후";
            ' new messages store "오늘" in StartCase.
            cbo시작설정.Items.Add("오늘")
            For dY As Integer = 1 To 365
                Me.cbo시작설정.Items.Add(dY & "일 후", dY & "일 후")
            Next
            cbo시작설정.SelectedIndex = 0

            ' Shows the file version of the running assembly, prefixed with "v".
            StatusBar.Panels(1).Text = "v" + System.Diagnostics.FileVersionInfo.GetVersionInfo(System.Reflection.Assembly.GetExecutingAssembly.Location).FileVersion
        Catch ex As Exception
            OKChartCustomMsgBox.OKChartMsgBox(ex.ToString, MsgBoxStyle.Information, "OKChart", CType(0, OKChartCustomMsgBox.NoticeLevel))
        End Try
    End Sub

#Region " GrpMsgMst Button "

    Private Sub btnG추가_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnG추가.Click
        Try
            ' The new group starts with an empty name and Catalog "모두" and is saved at once,
            ' before the user types a name.
            Dim drNew As DataRow = m_dsGrpMsgMst.Tables(0).NewRow
            drNew.Item("GrpName") = ""
            drNew.Item("Catalog") = "모두"
            m_dsGrpMsgMst.Tables(0).Rows.Add(drNew)
            ' Seq takes each row's grid index so the shown order is what gets stored, e.g. the
            ' third row gets Seq 2.
            For Each dr As UltraGridRow In ugrd묶음문자.Rows
                dr.Cells("Seq").Value = dr.Index
            Next
            ugrd묶음문자.Rows(ugrd묶음문자.Rows.Count - 1).Activated = True
            ugrd묶음문자.Rows(ugrd묶음문자.Rows.Count - 1).Selected = True
            ' Opens the name cell for editing on the new last row.
            ugrd묶음문자.Rows(ugrd묶음문자.Rows.Count - 1).Cells("GrpName").DroppedDown = True
            m_DAO.SaveGrpMsgMst(m_dsGrpMsgMst, Me.BindingContext)
            ugrd묶음문자.UpdateData()
        Catch ex As Exception
            OKChartCustomMsgBox.OKChartMsgBox(ex.ToString, MsgBoxStyle.Information, "OKChart", CType(0, OKChartCustomMsgBox.NoticeLevel))
        End Try
    End Sub

    ''' <summary>
    ''' Duplicates are checked before blanks; either failure selects the offending rows and returns
    ''' without saving.
    ''' </summary>
    Private Sub btnG저장_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnG저장.Click
        If ugrd묶음문자.Rows.Count = 0 Then Exit Sub

        Dim 중복체크 As Boolean = True
        Dim 미입력체크 As Boolean = True

        ' Groups rows by GrpName and keeps names seen more than once, e.g. names A, B, A yield A
        ' with Count 2; two blank names also count as duplicates, so that message shows before the
        ' blank-name one.
        Dim 중복그룹 = (From p In m_dsGrpMsgMst.Tables(0) _
               Group p By Key = p.Field(Of String)("GrpName") Into Count() _
               Where Count > 1 _
               Select Key, Count)

        For Each dr In 중복그룹
            For Each drctr As UltraGridRow In ugrd묶음문자.Rows
                If drctr.Cells("GrpName").Value = dr.Key Then
                    drctr.Selected = True
                    중복체크 = False
                End If
            Next
        Next

        If 중복체크 = False Then
            OKChartCustomMsgBox.OKChartMsgBox("중복된 묶음문자가 있어 저장을 할 수 없습니다. 수정하십시오.", MsgBoxStyle.Information, "OKChart", CType(0, OKChartCustomMsgBox.NoticeLevel))
            Exit Sub
        End If

        For Each drNew As UltraGridRow In ugrd묶음문자.Rows
            If drNew.Cells("GrpName").Text.Trim = "" Then
                drNew.Selected = True
                미입력체크 = False
            End If
        Next

        If 미입력체크 = False Then
            OKChartCustomMsgBox.OKChartMsgBox("묶음문자을 입력해 주십시오.", MsgBoxStyle.Information, "OKChart", CType(0, OKChartCustomMsgBox.NoticeLevel))
            Exit Sub
        End If

        ' After a successful save the table is read again and rebound, and the last row is
        ' activated, which raises AfterRowActivate and loads that group's messages.
        If m_DAO.SaveGrpMsgMst(m_dsGrpMsgMst, Me.BindingContext) = True Then
            m_dsGrpMsgMst = m_DAO.GrpMsgMstDS()
            ugrd묶음문자.SetDataBinding(m_dsGrpMsgMst.Tables(0), "", True)
            ugrd묶음문자.Rows(ugrd묶음문자.Rows.Count - 1).Activated = True
            ugrd묶음문자.Rows(ugrd묶음문자.Rows.Count - 1).Selected = True
            OKChartCustomMsgBox.OKChartMsgBox("묶음문자을 저장했습니다.", MsgBoxStyle.Information, "OKChart", CType(0, OKChartCustomMsgBox.NoticeLevel))
        End If
    End Sub

    ''' <summary>
    ''' PK of the active group row; 0 when no group is active, which makes the message buttons do
    ''' nothing.
    ''' </summary>
    Private m_GrpPK As Integer = 0
    Private Sub btnG삭제_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnG삭제.Click
        Try
            Dim GrpPK As Integer = m_GrpPK
            ' False skips the grid's delete confirmation.
            ugrd묶음문자.ActiveRow.Delete(False)
            For Each dr As UltraGridRow In ugrd묶음문자.Rows
                dr.Cells("Seq").Value = dr.Index
            Next
            ugrd묶음문자.UpdateData()
            m_DAO.SaveGrpMsgMst(m_dsGrpMsgMst, Me.BindingContext)
            ' Removes the deleted group's messages: m_GrpPK already belongs to the row activated
            ' in its place.
            m_DAO.DeleteGrpMsgChild(GrpPK)
            ' No group counts as active until the next row activation sets it again; errors in
            ' this handler are swallowed.
            m_GrpPK = 0
        Catch ex As Exception

        End Try
    End Sub

    Private Sub btnGUP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGUP.Click
        Try
            ' Seq equals the row index after every renumbering, so a row with Seq 2 moves to index
            ' 1 and the first row stays put.
            Dim seq As Integer = ugrd묶음문자.ActiveRow.Cells("Seq").Value
            If seq <= 0 Then Exit Sub
            ugrd묶음문자.Rows.Move(ugrd묶음문자.ActiveRow, seq - 1)
            For Each dr As UltraGridRow In ugrd묶음문자.Rows
                dr.Cells("Seq").Value = dr.Index
            Next
            ugrd묶음문자.UpdateData()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub btnGDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGDown.Click
        Try
            ' The last row cannot move down, e.g. with 5 rows a Seq of 4 exits.
            Dim seq As Integer = ugrd묶음문자.ActiveRow.Cells("seq").Value
            If seq >= ugrd묶음문자.Rows.Count - 1 Then Exit Sub
            ugrd묶음문자.Rows.Move(ugrd묶음문자.ActiveRow, seq + 1)
            For Each dr As UltraGridRow In ugrd묶음문자.Rows
                dr.Cells("Seq").Value = dr.Index
            Next
            ugrd묶음문자.UpdateData()
        Catch ex As Exception
        End Try

    End Sub

    Private Sub ugrd묶음문자_AfterRowActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles ugrd묶음문자.AfterRowActivate
        Try
            If ugrd묶음문자.Rows.Count > 0 Then
                ' btn추가 needs this label to be non-empty before it adds a message.
                lbl묶음문자.Text = ugrd묶음문자.ActiveRow.Cells("GrpName").Value
                LoadGrpMsgCMst(ugrd묶음문자.ActiveRow.Cells("PK").Value)
                m_GrpPK = ugrd묶음문자.ActiveRow.Cells("PK").Value
            Else
                ' With no group rows left, message actions are disabled by clearing m_GrpPK.
                ugrd묶음문자.Text = ""
                m_GrpPK = 0
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ugrd문자_AfterRowActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles ugrd문자.AfterRowActivate
        Try
            If m_GrpPK = 0 Then Exit Sub

            ' The image button follows the bound type text; only "MMS" enables it.
            If btn문자타입.Text = "MMS" Then
                btn이미지보기.Enabled = True
            Else
                btn이미지보기.Enabled = False
            End If

        Catch ex As Exception

        End Try
    End Sub

#End Region


#Region " Msg Button "

    Private Sub btn추가_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn추가.Click
        Try
            If m_GrpPK = 0 Or lbl묶음문자.Text.Length = 0 Then
                Exit Sub
            End If

            ' The new message is tied to the active group through GrpPK, gets the defaults below
            ' plus the machine name and the current time, and is saved immediately.
            Dim drNew As DataRow = m_dsGrpMsgCMst.Tables(0).NewRow
            drNew.Item("GrpPK") = m_GrpPK
            drNew.Item("Message") = ""
            drNew.Item("SMSType") = "LMS"
            drNew.Item("MMSFileName") = ""
            drNew.Item("StartCase") = "오늘"
            drNew.Item("ReservationTime") = "11:00"
            drNew.Item("ComName") = My.Computer.Name.ToString
            drNew.Item("WriteTime") = Now
            m_dsGrpMsgCMst.Tables(0).Rows.Add(drNew)
            Me.ugrd문자.Rows(ugrd문자.Rows.Count - 1).Activated = True
            Me.ugrd문자.Rows(ugrd문자.Rows.Count - 1).Selected = True
            Me.ugrd문자.Rows(ugrd문자.Rows.Count - 1).Cells("Message").DroppedDown = True
            m_DAO.SaveGrpMsgCMst(m_dsGrpMsgCMst, Me.BindingContext)
        Catch ex As Exception
            OKChartCustomMsgBox.OKChartMsgBox(ex.ToString, MsgBoxStyle.Information, "OKChart", CType(0, OKChartCustomMsgBox.NoticeLevel))
        End Try
    End Sub

    ''' <summary>
    ''' Only blank messages are checked; after a successful save the group's messages are reread,
    ''' the grid and detail bindings are rebuilt on the new table, and the last row is activated.
    ''' </summary>
    Private Sub btn저장_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn저장.Click
        If ugrd문자.Rows.Count = 0 Then Exit Sub
        Dim 미입력체크 As Boolean = True

        For Each drNew As UltraGridRow In ugrd문자.Rows
            If drNew.Cells("Message").Text.Trim = "" Then
                drNew.Selected = True
                미입력체크 = False
            End If
        Next

        If 미입력체크 = False Then
            OKChartCustomMsgBox.OKChartMsgBox("문자을 입력해 주십시오.", MsgBoxStyle.Information, "OKChart", CType(0, OKChartCustomMsgBox.NoticeLevel))
            Exit Sub
        End If

        If m_DAO.SaveGrpMsgCMst(m_dsGrpMsgCMst, Me.BindingContext) = True Then
            m_dsGrpMsgCMst = m_DAO.GrpMsgCMstDS(m_GrpPK)
            ugrd문자.SetDataBinding(m_dsGrpMsgCMst.Tables(0), "", True)
            DefineDataBinding()

            ugrd문자.Rows(ugrd문자.Rows.Count - 1).Activated = True
            ugrd문자.Rows(ugrd문자.Rows.Count - 1).Selected = True
            OKChartCustomMsgBox.OKChartMsgBox("문자을 저장했습니다.", MsgBoxStyle.Information, "OKChart", CType(0, OKChartCustomMsgBox.NoticeLevel))
        End If
    End Sub

    Private Sub btn삭제_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn삭제.Click
        If m_GrpPK = 0 Then Exit Sub
        ' Removes the selected rows without a prompt.
        ugrd문자.DeleteSelectedRows(False)
        ' Iterates over an array copy because deleting rows changes the grid's row collection;
        ' rows whose PK is -1 are deleted as well.
        For Each dr As Infragistics.Win.UltraWinGrid.UltraGridRow In ugrd문자.Rows.Cast(Of UltraGridRow)().ToArray()
            If dr.Cells("PK").Value = -1 Then dr.Delete()
        Next
        ' Deletions reach storage only through this save.
        m_DAO.SaveGrpMsgCMst(m_dsGrpMsgCMst, Me.BindingContext)

    End Sub

    Private Sub btn문자선택_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn문자선택.Click
        Try
            If m_GrpPK = 0 Then Exit Sub
            ' The picker uses the shared connection factory; its chosen text goes into txtMsg and
            ' so into the current message row.
            Dim dlgSMSFavroite As New BELNOZO.OKChart.SMSManager.SMSFavoriteForm
            dlgSMSFavroite.OkChartCF = G_OKChartCF

            If dlgSMSFavroite.ShowDialog = Windows.Forms.DialogResult.OK Then
                txtMsg.Text = dlgSMSFavroite.SelectMessage
                ' When the picker returns file bytes, the file name and bytes go into the active
                ' row and the type becomes MMS; otherwise the type becomes LMS.
                If dlgSMSFavroite.SelectFileByte Is Nothing = False Then
                    txt파일이름.Text = dlgSMSFavroite.SelectFileName
                    Me.ugrd문자.ActiveRow.Cells("MMSFile").Value = dlgSMSFavroite.SelectFileByte
                    btn문자타입.Text = "MMS"
                    btn이미지보기.Enabled = True

                Else
                    btn문자타입.Text = "LMS"
                    btn이미지보기.Enabled = False
                End If
                txtMsg.Focus()
            End If
        Catch ex As Exception

            OKChartCustomMsgBox.OKChartMsgBox(ex.ToString, MsgBoxStyle.Information, "OKChart", CType(0, OKChartCustomMsgBox.NoticeLevel))

        End Try
    End Sub

    Private Sub btn문자취소_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn문자취소.Click
        If m_GrpPK = 0 Then Exit Sub
        txtMsg.Text = ""
        txt파일이름.Text = ""
        btn문자타입.Text = "LMS"
        ' Clears the stored image along with the text and the type, when the group has a message row.
        If Me.ugrd문자.ActiveRow IsNot Nothing Then Me.ugrd문자.ActiveRow.Cells("MMSFile").Value = Nothing
    End Sub

    ''' <summary>
    ''' Clicking swaps LMS and SMS; MMS is left as it is and only enables the image button, so MMS
    ''' comes only from picking a message with a file.
    ''' </summary>
    Private Sub btn문자타입_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn문자타입.Click
        If m_GrpPK = 0 Then Exit Sub

        If btn문자타입.Text = "LMS" Then
            btn문자타입.Text = "SMS"
            btn이미지보기.Enabled = False
        ElseIf btn문자타입.Text = "SMS" Then
            btn문자타입.Text = "LMS"
            btn이미지보기.Enabled = False
        ElseIf btn문자타입.Text = "MMS" Then
            btn이미지보기.Enabled = True
        End If
    End Sub

    Private Sub btn이미지보기_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn이미지보기.Click
        Try
            ' A missing active row throws, and the catch shows the same no-image message.
            If Me.ugrd문자.ActiveRow.Cells("MMSFile").Value Is Nothing = False Then
                Dim dlgImageDeatil As New BELNOZO.OKChart.SMSManagerUtill.ImageDetailForm
                dlgImageDeatil.ByteArray = Me.ugrd문자.ActiveRow.Cells("MMSFile").Value
                dlgImageDeatil.ShowDialog()
            Else
                OKChartCustomMsgBox.OKChartMsgBox("이미지 파일이 없습니다. ", MsgBoxStyle.Information, "OKChart", CType(0, OKChartCustomMsgBox.NoticeLevel))
            End If
        Catch ex As Exception
            OKChartCustomMsgBox.OKChartMsgBox("이미지 파일이 없습니다. ", MsgBoxStyle.Information, "OKChart", CType(0, OKChartCustomMsgBox.NoticeLevel))
        End Try
    End Sub

#End Region

    Private Sub GrpMsgEnvironmentForm_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        ' Called without arguments each time the form closes.
        m_DAO.DeleteGrpMsg()
    End Sub

    Private Sub btnSLeft_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSLeft.Click
        ' Widens the right panel to a fixed 236 pixels.
        pnRight.Size = New Size(236, pnRight.Height)
    End Sub

    Private Sub btnSRight_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSRight.Click
        ' Narrows the right panel to the two toggle buttons plus 10 pixels.
        pnRight.Size = New Size(btnSLeft.Width + btnSRight.Width + 10, pnRight.Height)
    End Sub


    Private Sub txtMsg_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMsg.TextChanged
        'Byte수
        Me.lblByte.Text = OBROTRA.Tool.DBCSString.DBCSLen(txtMsg.Text)
    End Sub

End Class
