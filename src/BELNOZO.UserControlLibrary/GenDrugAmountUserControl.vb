' Shows drug-amount rows from GenDrugAmountDAO in an Infragistics grid in one of two modes. In
' manager mode cells are editable, and add, delete, save and up/down buttons change the bound
' DataSet. In select mode rows can only be picked, and a double-click or OK raises btnDSelect so
' the host can read the active row through GetGenDrugAmountVO. LoadInformation has to run first,
' because it creates the DAO, the CommonLibrary helper and the DataSet that the handlers use.
' Edits are checked before a cell is left, PakSu is recomputed after DAYTU or TxCount changes, and
' disporder is rewritten from row positions after moves and deletes.
Imports Infragistics.Win.UltraWinGrid

Imports BELNOZO.CommonLibrary
Imports OBROTRA.OKChart.Tool.OKChartCustomMsgBox

''' <summary>
''' Makes btnDSelect the default event, so the designer wires a host handler to it.
''' </summary>
<System.ComponentModel.DefaultEvent("btnDSelect")> _
Friend Class GenDrugAmountUserControl

    Inherits System.Windows.Forms.UserControl

#Region "이벤트 정의"

    Public Event btnDClose(ByVal sender As System.Object, ByVal e As System.EventArgs)
    Public Event btnDSelect(ByVal sender As System.Object, ByVal e As System.EventArgs)

#End Region

#Region "속성 정의"

    ''' <summary>
    ''' The factory is stored in the shared LibraryModule.G_OKChartCF field, not on this instance,
    ''' so setting it affects every reader of that field.
    ''' </summary>
    Public WriteOnly Property FullConnectionFactory() As OBROTRA.DBConnection.DBConnectionFactory
        Set(ByVal value As OBROTRA.DBConnection.DBConnectionFactory)
            LibraryModule.G_OKChartCF = value

        End Set
    End Property

#End Region

#Region "멤버 변수"

    Private m_DAO As GenDrugAmountDAO
    Private common As CommonLibrary.CommonLibrary
    ''' <summary>
    ''' Gates btnDSelect. It stays False until SetSelectControlMode runs, so double-click and OK do
    ''' nothing before that.
    ''' </summary>
    Private m_SelectMode As Boolean = False

    ''' <summary>
    ''' The DataSet bound to the grid. Add, delete and reorder change it in memory and save writes
    ''' it whole. A successful save replaces it with a freshly loaded copy.
    ''' </summary>
    Private m_dsResult As DataSet

#End Region

#Region "기본 함수"

    Public Sub LoadInformation()

        m_DAO = GenDrugAmountDAO.GetInstance()
        common = New CommonLibrary.CommonLibrary

        m_dsResult = m_DAO.GetGenDrugamountDS
        ugrdGenDrug.SetDataBinding(m_dsResult, "", False)


    End Sub

    Public Sub SetManagerControlMode()

        ' In manager mode a click edits the cell. OK is hidden, so Close is moved to a fixed spot.
        ugrdGenDrug.DisplayLayout.Bands(0).Override.CellClickAction = CellClickAction.Edit
        pnTop.Visible = True
        pnRight.Visible = True

        btnOK.Visible = False
        btnClose.Location = New Point(176, 9)
        btnClose.Anchor = AnchorStyles.Bottom
        m_SelectMode = False
        btnClose.Text = "닫기"

    End Sub

    ''' <summary>
    ''' Rows are picked rather than edited. btnOK's visibility and btnClose's position are not
    ''' changed here, so they keep whatever SetManagerControlMode last set.
    ''' </summary>
    Public Sub SetSelectControlMode()

        ugrdGenDrug.DisplayLayout.Bands(0).Override.CellClickAction = CellClickAction.RowSelect
        pnTop.Visible = False
        pnRight.Visible = False
        m_SelectMode = True


        btnClose.Text = "취소"

    End Sub

    ''' <summary>
    ''' KeySign goes through CheckDBNull, but the numeric cells are assigned as they are. Any
    ''' exception, such as there being no active row, returns Nothing, so callers must check for it.
    ''' </summary>
    Public Function GetGenDrugAmountVO() As GenDrugAmountVO
        Try

            Dim newGenDrugAmountobj As New GenDrugAmountVO
            With newGenDrugAmountobj

                .KeySign = common.CheckDBNull(ugrdGenDrug.ActiveRow.Cells("KeySign").Value)
                .ChupSu = ugrdGenDrug.ActiveRow.Cells("ChupSu").Value
                .Weight = ugrdGenDrug.ActiveRow.Cells("Weight").Value
                .DAYTU = ugrdGenDrug.ActiveRow.Cells("DAYTU").Value
                .TxCount = ugrdGenDrug.ActiveRow.Cells("TxCount").Value
                .PakSu = ugrdGenDrug.ActiveRow.Cells("PakSu").Value

            End With

            Return newGenDrugAmountobj

        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click

        RaiseEvent btnDClose(sender, e)

    End Sub

    ''' <summary>
    ''' Setting e.Cancel keeps the cell in edit mode until the value passes these checks.
    ''' </summary>
    Private Sub ugrdGenDrug_BeforeExitEditMode(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinGrid.BeforeExitEditModeEventArgs) Handles ugrdGenDrug.BeforeExitEditMode


        Try
            Dim count As Integer = 0

            If ugrdGenDrug.ActiveCell.Column.ToString = "KeySign" Then

                Dim newShortCode As String = common.CheckDBNull(ugrdGenDrug.ActiveCell.Text)

                ' Only the first character is tested. "3A" is rejected and "A3" passes. A
                ' one-character or empty code is tested as a whole.
                If newShortCode.Length > 1 Then
                    If IsNumeric(newShortCode.Substring(0, 1)) = True Then
                        OKChartMsgBox("앞글자가 숫자 형식인 '단축코드'는 입력할 수 없습니다.", MsgBoxStyle.Information, "OKChart", NoticeLevel.Normal)

                        e.Cancel = True

                    End If
                Else
                    If IsNumeric(newShortCode) = True Then
                        OKChartMsgBox("앞글자가 숫자 형식인 '단축코드'는 입력할 수 없습니다.", MsgBoxStyle.Information, "OKChart", NoticeLevel.Normal)

                        e.Cancel = True

                    End If

                End If
                ' Codes are compared in upper case, and only a second match cancels. The count
                ' resets after each message, so with four matches the message appears at the
                ' second and the fourth.
                If newShortCode.Length > 0 Then

                    For Each row As UltraGridRow In ugrdGenDrug.Rows
                        If newShortCode.ToUpper = common.CheckDBNull(row.Cells("KeySign").Text.ToUpper) Then

                            count = count + 1

                            If count > 1 Then

                                OKChartMsgBox("동일한 '단축코드'를 저장할 수 없습니다.", MsgBoxStyle.Information, "OKChart", NoticeLevel.Normal)

                                e.Cancel = True
                                count = 0

                            End If
                        End If
                    Next

                    count = 0

                End If

            Else
                ' Hyphens are removed before the numeric test, so "-5" and "1-2" both pass. An
                ' empty cell fails and cancels.
                If IsNumeric(common.CheckDBNull(ugrdGenDrug.ActiveCell.Text.Replace("-", ""))) = False Then

                    OKChartMsgBox("숫자만 입력할 수 없습니다.", MsgBoxStyle.Information, "OKChart", NoticeLevel.Normal)

                    e.Cancel = True

                End If
            End If

        Catch ex As Exception
            OKChartMsgBox(ex.ToString, MsgBoxStyle.Information, "OKChart", NoticeLevel.Normal)
        End Try

    End Sub

    ''' <summary>
    ''' PakSu is DAYTU times TxCount. For example, DAYTU 3 and TxCount 2 give PakSu 6. Writing PakSu
    ''' raises this event again, but neither branch matches that column, so it does not recurse. The
    ''' ActiveRow is used, so the updated cell is taken to be in the active row.
    ''' </summary>
    Private Sub ugrdGenDrug_AfterCellUpdate(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles ugrdGenDrug.AfterCellUpdate
        Try
            If e.Cell.Column.ToString = "DAYTU" Then

                ugrdGenDrug.ActiveRow.Cells("PakSu").Value = e.Cell.Text * ugrdGenDrug.ActiveRow.Cells("TxCount").Value

            ElseIf e.Cell.Column.ToString = "TxCount" Then

                ugrdGenDrug.ActiveRow.Cells("PakSu").Value = ugrdGenDrug.ActiveRow.Cells("DAYTU").Value * e.Cell.Text

            End If

        Catch ex As Exception
            OKChartMsgBox(ex.ToString, MsgBoxStyle.Information, "OKChart", NoticeLevel.Normal)
        End Try
    End Sub

    ''' <summary>
    ''' Both this handler and btnOK_Click raise btnDSelect only in select mode.
    ''' </summary>
    Private Sub ugrdGenDrug_MouseDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ugrdGenDrug.MouseDoubleClick
        If m_SelectMode = True Then

            RaiseEvent btnDSelect(sender, e)

        End If
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If m_SelectMode = True Then

            RaiseEvent btnDSelect(sender, e)

        End If
    End Sub

    ''' <summary>
    ''' disporder is used as the target index, which holds because every move and delete renumbers
    ''' rows to match their index. The top row (disporder 0) is not moved. Changes reach only the
    ''' DataSet until save, and any exception is ignored.
    ''' </summary>
    Private Sub btnUP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUP.Click

        Try

            Dim DispOrder As Integer = CType(ugrdGenDrug.ActiveRow.Cells("disporder").Value, Integer)

            If DispOrder > 0 Then

                ugrdGenDrug.Rows.Move(ugrdGenDrug.ActiveRow, DispOrder - 1)

                For Each rowCnt As UltraGridRow In ugrdGenDrug.Rows

                    rowCnt.Cells("disporder").Value = rowCnt.Index

                Next

                ugrdGenDrug.UpdateData()

            End If

        Catch ex As Exception

        End Try

    End Sub

    Private Sub btnDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDown.Click

        Try

            Dim DispOrder As Integer = CType(ugrdGenDrug.ActiveRow.Cells("disporder").Value, Integer)

            ' The last row is not moved down.
            If DispOrder < ugrdGenDrug.Rows.Count - 1 Then

                ugrdGenDrug.Rows.Move(ugrdGenDrug.ActiveRow, DispOrder + 1)

                For Each rowCnt As UltraGridRow In ugrdGenDrug.Rows

                    rowCnt.Cells("disporder").Value = rowCnt.Index

                Next

                ugrdGenDrug.UpdateData()

            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' The prompt defaults to No. Unlike the move buttons, a delete is saved to the database at
    ''' once, after the remaining rows are renumbered.
    ''' </summary>
    Private Sub btn삭제_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn삭제.Click

        Try

            Dim result As MsgBoxResult = OKChartMsgBox("선택된 내역을 삭제하시겠습니까?", _
                                           MsgBoxStyle.Question Or MsgBoxStyle.YesNo Or _
                                           MsgBoxStyle.DefaultButton2, "OKChart", NoticeLevel.Normal)
            '삭제하시겠습니까?
            If result = MsgBoxResult.Yes Then

                ' This local variable hides the m_DAO field within this handler.
                Dim m_DAO As GenDrugAmountDAO = GenDrugAmountDAO.GetInstance()

                ' False stops the grid from showing its own delete prompt on top of the one above.
                ugrdGenDrug.ActiveRow.Delete(False)
                ugrdGenDrug.UpdateData()

                For Each rowCnt As UltraGridRow In ugrdGenDrug.Rows

                    rowCnt.Cells("disporder").Value = rowCnt.Index

                Next

                ugrdGenDrug.UpdateData()

                If Not m_DAO.SaveGenDrugamountDS(m_dsResult) Then
                    OKChartMsgBox("삭제 내역을 저장하지 못했습니다.", MsgBoxStyle.Information, "OKChart", NoticeLevel.Normal)
                End If

            End If

        Catch ex As Exception
            OKChartMsgBox(ex.ToString, MsgBoxStyle.Information, "OKChart", NoticeLevel.Normal)
        End Try

    End Sub

    ''' <summary>
    ''' On success the data is reloaded and rebound, so the grid shows what was stored. On failure
    ''' no message appears and the edits stay in the DataSet.
    ''' </summary>
    Private Sub btn저장_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn저장.Click

        Dim m_DAO As GenDrugAmountDAO = GenDrugAmountDAO.GetInstance()

        If m_DAO.SaveGenDrugamountDS(m_dsResult) Then

            m_dsResult = m_DAO.GetGenDrugamountDS
            ugrdGenDrug.SetDataBinding(m_dsResult, "", True)

            OKChartMsgBox("항목을 저장했습니다.", MsgBoxStyle.Information, "OKChart", NoticeLevel.Normal)

        End If

    End Sub

    ''' <summary>
    ''' A new row starts with zero amounts and is not saved until the save button is pressed.
    ''' </summary>
    Private Sub btn추가_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn추가.Click
        Try

            Dim row As DataRow = m_dsResult.Tables(0).NewRow

            ' COUNT skips null disporder values, so with three ordered rows the new row gets 3.
            ' The up and down buttons later renumber every row from 0.
            row("disporder") = m_dsResult.Tables(0).Compute("COUNT(disporder)", "")
            row("ChupSu") = 0
            row("Weight") = 0
            row("DAYTU") = 0
            row("TxCount") = 0
            row("PakSu") = 0

            m_dsResult.Tables(0).Rows.Add(row)
            ugrdGenDrug.UpdateData()

            ' This assumes the grid's last row is the one just added, then opens its KeySign
            ' dropdown so entry starts with the code.
            ugrdGenDrug.Rows(ugrdGenDrug.Rows.Count - 1).Activated = True
            ugrdGenDrug.Rows(ugrdGenDrug.Rows.Count - 1).Selected = True
            ugrdGenDrug.Rows(ugrdGenDrug.Rows.Count - 1).Cells("KeySign").DroppedDown = True


        Catch ex As Exception
            OKChartMsgBox(ex.ToString, MsgBoxStyle.Information, "OKChart", NoticeLevel.Normal)
        End Try
    End Sub

    ''' <summary>
    ''' Calls SettingAllResourcs on a new InfragisticsResourcesCustomizer each time the control
    ''' loads.
    ''' </summary>
    Private Sub GenDrugAmountUserControl_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim cError As New CommonLibrary.InfragisticsResourcesCustomizer

        cError.SettingAllResourcs()

    End Sub

#End Region

End Class
