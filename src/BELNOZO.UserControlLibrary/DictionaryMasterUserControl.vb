' Loads the rows of one group key from DictionaryDAO into the ugrdDictionary grid, where the user
' can add, reorder, delete and trim rows and then save them. LoadInformation must run first,
' because it creates DAO and sets m_GroupKey and m_dsResult, which every handler and CommandSave
' use afterwards. Edits move from the grid into m_dsResult through UpdateData, and SaveDictionaray
' writes m_dsResult back. The save paths then reload the group and rebind the grid. Whenever rows
' are moved or added, the Seq column is rewritten to match each row's grid position.
Imports OBROTRA.OKChart.Tool

Public Class DictionaryMasterUserControl

    Dim DAO As DictionaryDAO
    ''' <summary>
    ''' Tables(0) is the grid's data source. After each successful save it is replaced by a fresh
    ''' load.
    ''' </summary>
    Dim m_dsResult As DataSet
    ''' <summary>
    ''' Set by LoadInformation, used for every reload, and stamped onto each added row.
    ''' </summary>
    Dim m_GroupKey As String


    Public WriteOnly Property FullConnectionFactory() As OBROTRA.DBConnection.DBConnectionFactory
        Set(ByVal value As OBROTRA.DBConnection.DBConnectionFactory)
            ' Only passes the factory on to G_OKChartCF; nothing in this class reads it directly.
            G_OKChartCF = value
        End Set
    End Property

	Public Property UltraGridDictionary() As Infragistics.Win.UltraWinGrid.UltraGrid
		Get
            Return ugrdDictionary
		End Get
		Set(ByVal value As Infragistics.Win.UltraWinGrid.UltraGrid)
            ugrdDictionary = value
		End Set
	End Property

    Public Property UpDownButtonVisible() As Boolean
        Get
            Return Panel3.Visible
        End Get
        Set(ByVal Value As Boolean)
            Panel3.Visible = Value
        End Set
    End Property

    Public Property AddButtonVisible() As Boolean
        Get
            Return btn추가.Visible
        End Get
        Set(ByVal Value As Boolean)
            btn추가.Visible = Value
        End Set
    End Property

    Public Property SaveButtonVisible() As Boolean
        Get
            Return btn저장.Visible
        End Get
        Set(ByVal Value As Boolean)
            btn저장.Visible = Value
        End Set
    End Property

    ''' <summary>
    ''' Only decides whether btn삭제 asks before deleting. It is False by default, so rows are deleted
    ''' without a prompt.
    ''' </summary>
    Dim _DeleteBoxVisible As Boolean = False
    Public Property DeleteBoxVisible() As Boolean
        Get
            Return _DeleteBoxVisible
        End Get
        Set(ByVal Value As Boolean)
            _DeleteBoxVisible = Value
        End Set
    End Property

    Public Sub LoadInformation(Prm_GroupKey As String)

        DAO = New DictionaryDAO
        m_GroupKey = Prm_GroupKey
        m_dsResult = DAO.DictionarayDS(m_GroupKey)

        ugrdDictionary.SetDataBinding(m_dsResult.Tables(0), "", True)

    End Sub

    Public Function CommandSave() As Boolean

        Dim result As Boolean = True

        Try
            ' Saves first, then reloads so the grid shows what was stored. Any exception returns
            ' False, including DAO still being Nothing because LoadInformation never ran.
            result = DAO.SaveDictionaray(m_dsResult, Me.BindingContext)
            m_dsResult = DAO.DictionarayDS(m_GroupKey)
            ugrdDictionary.SetDataBinding(m_dsResult.Tables(0), "", True)
            Return result
        Catch ex As Exception
            Return False
        End Try

    End Function

    Private Sub btnUP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUP.Click
        If ugrdDictionary.ActiveRow Is Nothing Then Exit Sub
        ' Seq is treated as the row's position, so Seq 3 moves the row to index 2. Every Seq is
        ' then rewritten to its new index, which keeps the sequence 0..n-1 with no gaps.
        Dim CurrIndex As Integer = ugrdDictionary.ActiveRow.Cells("Seq").Value
        If CurrIndex > 0 Then
            ugrdDictionary.Rows.Move(ugrdDictionary.ActiveRow, CurrIndex - 1)

            For Each oRow As Infragistics.Win.UltraWinGrid.UltraGridRow In ugrdDictionary.Rows
                oRow.Cells("Seq").Value = oRow.Index
            Next
            ' Copies the rewritten Seq values from the grid into m_dsResult so that a later save
            ' stores them.
            ugrdDictionary.UpdateData()
        End If
    End Sub

    Private Sub btnDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDown.Click
        If ugrdDictionary.ActiveRow Is Nothing Then Exit Sub
        Dim CurrIndex As Integer = ugrdDictionary.ActiveRow.Cells("Seq").Value
        ' Stops at the last row. With 5 rows, Seq 4 fails the test 4 < 4 and nothing moves.
        If CurrIndex < ugrdDictionary.Rows.Count - 1 Then
            ugrdDictionary.Rows.Move(ugrdDictionary.ActiveRow, CurrIndex + 1)

            For Each oRow As Infragistics.Win.UltraWinGrid.UltraGridRow In ugrdDictionary.Rows
                oRow.Cells("Seq").Value = oRow.Index
            Next

            ugrdDictionary.UpdateData()

        End If
    End Sub

    Private Sub btn저장_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn저장.Click

        Dim r As Boolean = True


        ' 중복체크
        Dim q = From p In m_dsResult.Tables(0) _
                Group By Key = p.Field(Of String)("Value") Into Count() _
                Where Count > 1 _
                Select Key, Count

        ' Every grid row that holds a duplicated Value is selected, so the user sees all the
        ' clashing rows. If at least one match is found, r is set to False.
        For Each S In q
            For Each oRow As Infragistics.Win.UltraWinGrid.UltraGridRow In ugrdDictionary.Rows
                If oRow.Cells("Value").Value = S.Key Then

                    oRow.Selected = True
                    r = False
                End If
            Next
        Next

        If r = False Then
            OKChartCustomMsgBox.OKChartMsgBox("중복된 값이 있어 저장을 할수 없습니다. 수정하십시오.", MsgBoxStyle.Information Or MsgBoxStyle.OkOnly, "OKChart", OKChartCustomMsgBox.NoticeLevel.Normal)
            Exit Sub
        End If


        ' The group is reloaded and a notice shown only when the save succeeds. On failure the
        ' grid keeps the unsaved data and no message appears.
        Dim blnResult As Boolean = DAO.SaveDictionaray(m_dsResult, Me.BindingContext)

        If blnResult = True Then
            m_dsResult = DAO.DictionarayDS(m_GroupKey)
            ugrdDictionary.SetDataBinding(m_dsResult.Tables(0), "", True)

            OKChartCustomMsgBox.OKChartMsgBox("항목을 저장했습니다.", MsgBoxStyle.Information Or MsgBoxStyle.OkOnly, "OKChart", OKChartCustomMsgBox.NoticeLevel.Normal)
        End If

    End Sub

    Private Sub btn추가_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn추가.Click
        Try
            Dim oRow As DataRow = m_dsResult.Tables(0).NewRow

            oRow("GroupKey") = m_GroupKey
            ' The new row starts with an empty Value and Visible 1. The loop below gives it a Seq
            ' from grid order, which for the new last row equals the old row count.
            oRow("Value") = ""
            oRow("Visible") = 1
            m_dsResult.Tables(0).Rows.Add(oRow)

            For Each Row As Infragistics.Win.UltraWinGrid.UltraGridRow In ugrdDictionary.Rows
                Row.Cells("Seq").Value = Row.Index
            Next

            ugrdDictionary.UpdateData()

            ' Activates the new last row and opens its Value dropdown so the user can enter a
            ' value at once.
            ugrdDictionary.Rows(ugrdDictionary.Rows.Count() - 1).Activated = True
            ugrdDictionary.Rows(ugrdDictionary.Rows.Count() - 1).Selected = True
            ugrdDictionary.Rows(ugrdDictionary.Rows.Count() - 1).Cells("Value").DroppedDown = True
        Catch ex As Exception
            OKChartCustomMsgBox.OKChartMsgBox(ex.ToString(), MsgBoxStyle.Information Or MsgBoxStyle.OkOnly, "OKChart", OKChartCustomMsgBox.NoticeLevel.Normal)
        End Try
    End Sub

    Private Sub btn삭제_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn삭제.Click
        Try
            ' Both branches save straight away instead of waiting for btn저장. Without an active row
            ' the exception text is shown.
            If DeleteBoxVisible = True Then
                If OKChartCustomMsgBox.OKChartMsgBox("선택된 항목을 삭제하시겠습니까?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2, "OKChart", OKChartCustomMsgBox.NoticeLevel.Normal) = MsgBoxResult.Yes Then
                    ugrdDictionary.ActiveRow.Delete(False)
                    ugrdDictionary.UpdateData()
                    DAO.SaveDictionaray(m_dsResult, Me.BindingContext)
                End If
            Else
                ugrdDictionary.ActiveRow.Delete(False)
                ugrdDictionary.UpdateData()
                DAO.SaveDictionaray(m_dsResult, Me.BindingContext)
            End If

        Catch ex As Exception
            OKChartCustomMsgBox.OKChartMsgBox(ex.ToString(), MsgBoxStyle.Information Or MsgBoxStyle.OkOnly, "OKChart", OKChartCustomMsgBox.NoticeLevel.Normal)
        End Try
    End Sub

    Private Sub ugrdDictionary_AfterRowsDeleted(ByVal sender As Object, ByVal e As System.EventArgs) Handles ugrdDictionary.AfterRowsDeleted
        ugrdDictionary.UpdateData()
        ' Deletions started by the grid itself are also saved at once.
        DAO.SaveDictionaray(m_dsResult, Me.BindingContext)
    End Sub

    Private Sub ugrdDictionary_BeforeRowsDeleted(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.BeforeRowsDeletedEventArgs) Handles ugrdDictionary.BeforeRowsDeleted
        ' Turns off the grid's own delete prompt, so btn삭제's message box is the only confirmation.
        e.DisplayPromptMsg = False
    End Sub

    Private Sub ugrdDictionary_AfterExitEditMode(ByVal sender As Object, ByVal e As System.EventArgs) Handles ugrdDictionary.AfterExitEditMode
        Try
            ' Trims the edited text, so " A" and "A" count as the same value in the duplicate
            ' check. Errors, such as having no active cell, are ignored.
            ugrdDictionary.ActiveCell.Value = ugrdDictionary.ActiveCell.Text.Trim()
        Catch ex As Exception
        End Try
    End Sub

End Class
