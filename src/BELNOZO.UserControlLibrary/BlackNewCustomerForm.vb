' Maintains a table of customer rows (Name, Birthyear, Contents) that BlackNewCustomerDAO loads
' into a DataSet. The grid and three text boxes all bind to its first table, so the form's
' BindingContext keeps the text boxes on the grid's current row. Load must run first, because
' every handler relies on the DAO and DataSet it creates. Adding appends one blank row and sets
' m_chkAdd to "SAVE", which blocks further adds until a successful save, or a delete of a nameless
' row, resets it to "ADD". Save and delete both hand the DataSet and BindingContext to the DAO to
' persist changes.
Imports OBROTRA.OKChart.Tool.OKChartCustomMsgBox
Imports OBROTRA.Tool.KeyBoardHandler
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.FormattedLinkLabel
Friend Class BlackNewCustomerForm

    Private m_DAO As BlackNewCustomerDAO
    Private m_dsResult As System.Data.DataSet
    ''' <summary>
    ''' "ADD" lets a new row be appended and "SAVE" marks one as pending, so at most one unsaved
    ''' added row exists at a time.
    ''' </summary>
    Private m_chkAdd As String = "ADD"


    ''' <summary>
    ''' Clearing first matters when this runs again after a save, because adding a second binding to
    ''' the same Text property throws.
    ''' </summary>
    Private Sub DefineDataBinding()

        Try

            Me.txt환자이름.DataBindings.Clear()
            Me.txt출생년도.DataBindings.Clear()
            Me.txt메모.DataBindings.Clear()

            Me.txt환자이름.DataBindings.Add("Text", m_dsResult.Tables(0), "Name")
            Me.txt출생년도.DataBindings.Add("Text", m_dsResult.Tables(0), "Birthyear")
            Me.txt메모.DataBindings.Add("Text", m_dsResult.Tables(0), "Contents")

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try


    End Sub

    Private Sub EnterFocusMove()
        Dim alControls As New ArrayList()

        AddHandler txt환자이름.KeyDown, New KeyEventHandler(AddressOf CtrlKeyDownReturn2Tab)
        AddHandler txt출생년도.KeyDown, New KeyEventHandler(AddressOf CtrlKeyDownReturn2Tab)

    End Sub

    Private Sub BlackNewCustomerForm_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed

        ' Closing always reports OK, whether or not anything was saved.
        Me.DialogResult = DialogResult.OK

    End Sub

    Private Sub BlackNewCustomerForm_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown

        ' Hotkeys go through PerformClick, so the buttons' own checks still apply.
        If e.KeyCode = Keys.F9 Then
            Me.btn추가.PerformClick()
        ElseIf e.KeyCode = Keys.F10 Then
            Me.btn저장.PerformClick()
        ElseIf e.KeyCode = Keys.F12 Then
            Me.Close()
        End If

    End Sub

    Private Sub BlackNewCustomerForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        EnterFocusMove()
        m_DAO = New BlackNewCustomerDAO

        m_dsResult = m_DAO.BlackNewCustomerDS()
        Me.ugrd환자목록.SetDataBinding(m_dsResult.Tables(0), "", True)

        ' The text boxes are bound to the same table as the grid, so they follow the grid's
        ' current row.
        DefineDataBinding()


    End Sub

    Private Sub btn추가_Click(sender As Object, e As EventArgs) Handles btn추가.Click

        Try

            If Me.m_chkAdd = "ADD" Then
                Dim row As DataRow
                row = m_dsResult.Tables(0).NewRow

                ' Empty strings rather than DBNull, so the bound text boxes show blank text.
                row("Name") = ""
                row("Birthyear") = ""
                row("Contents") = ""

                Me.m_dsResult.Tables(0).Rows.Add(row)

                Me.ugrd환자목록.UpdateData()

                ' The new row is last; for example, with 5 rows, index 4 is activated, which moves
                ' the text boxes onto it.
                Me.ugrd환자목록.Rows(Me.ugrd환자목록.Rows.Count() - 1).Activated = True
                Me.ugrd환자목록.Rows(Me.ugrd환자목록.Rows.Count() - 1).Selected = True

                Me.txt환자이름.Focus()

                m_chkAdd = "SAVE"
            Else
                OKChartMsgBox("[저장],[삭제]을 해야 [추가]가 가능합니다.", MsgBoxStyle.Information, "OKChart")
            End If
        Catch ex As Exception
            OKChartMsgBox(ex.ToString, MsgBoxStyle.Information, "OKChart")
        End Try

    End Sub

    Private Sub btn저장_Click(sender As Object, e As EventArgs) Handles btn저장.Click

        If Me.ugrd환자목록.Rows.Count > 0 Then

            ' The bound text box reflects the current row, so this checks that row's Name.
            If Me.txt환자이름.TextLength = 0 Then
                OKChartMsgBox("이름을 입력해야 합니다..", MsgBoxStyle.Information, "OKChart")
                Me.txt환자이름.Focus()
                Exit Sub
            End If

            ' Spaces are removed before counting, so "19 8" (3 characters) fails while "1980"
            ' passes; digits are not checked.
            If Me.txt출생년도.Text.Replace(" ", "").Length < 4 Then
                OKChartMsgBox("출생년도를 옳바르게 입력해야합니다.", MsgBoxStyle.Information, "OKChart")
                Me.txt출생년도.Focus()
                Exit Sub
            End If

            ' Only a true result rebinds and releases the add lock; otherwise the row stays
            ' pending.
            If m_DAO.SaveBlackNewCustome(m_dsResult, Me.BindingContext) Then

                Me.DefineDataBinding()
                m_chkAdd = "ADD"

                OKChartMsgBox("저장을 완료했습니다.", MsgBoxStyle.Information, "OKChart")
            End If
        End If

    End Sub


    Private Sub btn삭제_Click(sender As Object, e As EventArgs) Handles btn삭제.Click

        If Me.ugrd환자목록.Rows.Count > 0 Then

            ' A nameless row is taken to be an unsaved added row: it is dropped without a prompt
            ' or DAO call.
            If Me.txt환자이름.TextLength = 0 Then
                Me.ugrd환자목록.ActiveRow.Delete(False)
                m_chkAdd = "ADD"
                Exit Sub
            End If

            ' A named row with a blank birth year is neither deleted nor saved.
            If Me.txt출생년도.Text.Replace(" ", "").Length = 0 Then
                Exit Sub
            End If

            If OKChartMsgBox("선택된 내역을 삭제하시겠습니까?",
                         MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2, "OKChart") =
            MsgBoxResult.Yes Then

                If Me.ugrd환자목록.Selected.Rows.Count > 1 Then
                    ' False suppresses the grid's own delete prompt, since the message box above
                    ' already asked.
                    Me.ugrd환자목록.DeleteSelectedRows(False)
                Else
                    Me.ugrd환자목록.ActiveRow.Delete(False)
                End If

                ' The result is ignored here, and m_chkAdd is left unchanged.
                m_DAO.SaveBlackNewCustome(m_dsResult, Me.BindingContext)
            End If


        End If

    End Sub

    Private Sub ugrd환자목록_AfterRowsDeleted(ByVal sender As Object, ByVal e As System.EventArgs) Handles ugrd환자목록.AfterRowsDeleted

    End Sub

    Private Sub ugrd환자목록_BeforeRowActivate(sender As Object, e As RowEventArgs) Handles ugrd환자목록.BeforeRowActivate

        Try
            ' Discards uncommitted text-box edits before another row becomes active; errors are
            ' swallowed so the row change still happens.
            Me.BindingContext(m_dsResult.Tables(0)).CancelCurrentEdit()
        Catch ex As Exception

        End Try

    End Sub


    Private Sub UltraFormattedLinkLabel1_LinkClicked(sender As Object, e As Infragistics.Win.FormattedLinkLabel.LinkClickedEventArgs) Handles UltraFormattedLinkLabel1.LinkClicked

    End Sub
End Class
