' Shows and edits one user's memos. A grid lists the rows of the first table of a DataSet that
' UserMemoDAO loads for the user ID, and a rich text box is bound to the Memo column of the
' current row in RTF form. Load fetches the data and binds both controls. The new, delete, cancel
' and refresh handlers change that same DataSet, while save, FormClosing and HandleDestroyed pass
' it to the DAO together with the form's BindingContext. Each successful save reloads the DataSet
' and rebinds both controls, and UserID must be set before Load reads it.
Imports OBROTRA.Tool.WinCtrlPosition
Imports OBROTRA.Tool.SaveLoadFormPosition
Imports BELNOZO.CommonLibrary
Imports OBROTRA.DBConnection
Imports OBROTRA.OKChart.Tool.OKChartCustomMsgBox
Imports OBROTRA.NA.Tool.UltraGridColumnResize

Public Class UserMemoForm
    ''' <summary>
    ''' Starts empty. It is passed unchanged to UserMemoDS and written into the UserID column of
    ''' each new row.
    ''' </summary>
    Dim m_UserID As String = ""     ''현재 사용자
    Dim m_DAO As UserMemoDAO
    ''' <summary>
    ''' Replaced as a whole after each successful save and each refresh; only its first table is
    ''' used.
    ''' </summary>
    Dim m_dsResult As DataSet

    Public Sub New()

        ' 이 호출은 디자이너에 필요합니다.
        InitializeComponent()

        Try
            ' A zero width or height means no size has been stored yet, so the form is centered at
            ' 0.4 scale before ApplySettings runs.
            If My.Settings.MemoSizeSettingKey.Width = 0 Or My.Settings.MemoSizeSettingKey.Height = 0 Then
                Me.CenterScreen(0.4F)
            End If

            Dim form As New SaveLoadFormPosition
            With form
                .FormClient = Me
                .MySettings = My.Settings
                .LocationSettingKey = "MemoLocationSettingKey"
                .SizeSettingKey = "MemoSizeSettingKey"
                .WindowStateSettingKey = "MemoWindowStateSettingKey"
                .ApplySettings()
            End With
        Catch ex As System.Configuration.ConfigurationErrorsException
            Try
                Kill(TryCast(ex.InnerException, System.Configuration.ConfigurationErrorsException).Filename)
            Catch fileEx As Exception

            End Try
            Me.CenterScreen(0.4F)
        End Try
    End Sub

    Public WriteOnly Property FullConnectionFactory() As DBConnectionFactory
        Set(ByVal value As DBConnectionFactory)
            ' Stores the factory in G_OKChartCF rather than in a field of this form.
            G_OKChartCF = value

        End Set
    End Property

    Public WriteOnly Property UserID() As String
        Set(ByVal value As String)
            m_UserID = value
        End Set
    End Property

    Private Sub DefineDataBinding()
        Try
            ' Clearing first matters because this runs again after every reload, and adding a
            ' second binding to the Rtf property would throw.
            rtfMemo.DataBindings.Clear()
            ' The binding uses the same CurrencyManager that BeforeRowActivate and the cancel
            ' button reach through Me.BindingContext(table).
            rtfMemo.DataBindings.Add("Rtf", m_dsResult.Tables(0), "Memo")
        Catch e As Exception
            OKChartMsgBox(e.ToString(), MsgBoxStyle.Exclamation, "OKChart", NoticeLevel.Normal)
        End Try
    End Sub

    Private Sub UserMemoForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Nothing here means Load failed before any data was fetched, so there is nothing to save.
        If m_dsResult Is Nothing Then Return

        ' Pushes any pending grid cell edit into the DataTable so that the save includes it.
        ugrdMemo.UpdateData()

        If m_DAO.SaveUserMemo(m_dsResult, Me.BindingContext) Then
            m_dsResult = m_DAO.UserMemoDS(m_UserID)
            ugrdMemo.SetDataBinding(m_dsResult.Tables(0), "", True)
            DefineDataBinding()
        End If

        My.Computer.Keyboard.SendKeys("{ESC }", True)
    End Sub

    Private Sub UserMemoForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' UltraGrid 헤더, 마지막 열, 수직 스크롤바를 제외한
            ' 나머지 크기에 맞게 열 크기를 조절한다.

            With New UltraGridColumnResize
                .TargetGrid = ugrdMemo
                .BandNum = 0
                .RescaleVisibleColumns()
            End With

            m_DAO = New UserMemoDAO
            m_dsResult = m_DAO.UserMemoDS(m_UserID)

            ' With no rows, the editor stays disabled until the new-document button adds a row and
            ' enables it again.
            If m_dsResult.Tables(0).Rows.Count = 0 Then
                OKChartMsgBox("새문서를 추가 후 사용하십시오.", MsgBoxStyle.Information, "OKChart", NoticeLevel.Normal)
                rtfMemo.Enabled = False
            Else
                rtfMemo.Enabled = True
            End If

            ugrdMemo.SetDataBinding(m_dsResult.Tables(0), "", True)
            DefineDataBinding()
        Catch ex As Exception
            ' Any failure above leaves m_DAO or m_dsResult unset. Every later handler assumes both
            ' exist, so the form is closed.
            OKChartMsgBox("DB연결 메소드를 확인하세요.", MsgBoxStyle.Information, "OKChart", NoticeLevel.Normal)
            Me.Close()
        End Try


    End Sub


    Private Sub btn새문서_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn새문서.Click
        Try
            ugrdMemo.Selected.Rows.Clear()

            Dim dr As DataRow
            ' Only the date and user ID are filled in; Memo stays empty until the bound editor
            ' writes to it.
            dr = m_dsResult.Tables(0).NewRow
            dr("MemoRegDte") = Now
            dr("UserID") = m_UserID

            m_dsResult.Tables(0).Rows.Add(dr)

            ugrdMemo.UpdateData()

            ' The added row is the last grid row. It is made active and selected, then moved to
            ' the top of the grid display.
            ugrdMemo.Rows(ugrdMemo.Rows.Count - 1).Activated = True
            ugrdMemo.Rows(ugrdMemo.Rows.Count - 1).Selected = True

            ugrdMemo.Rows.Move(ugrdMemo.ActiveRow, 0)
            rtfMemo.Enabled = True
            rtfMemo.Focus()
        Catch ex As Exception
            OKChartMsgBox(ex.ToString(), MsgBoxStyle.Information, "OKChart", NoticeLevel.Normal)
        End Try
    End Sub


    Private Sub btn저장_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn저장.Click
        If ugrdMemo.Rows.Count > 0 Then
            ' Only a True result triggers the reload; on False the unsaved DataSet stays bound and
            ' the message is skipped.
            If m_DAO.SaveUserMemo(m_dsResult, Me.BindingContext) Then
                m_dsResult = m_DAO.UserMemoDS(m_UserID)
                ugrdMemo.SetDataBinding(m_dsResult.Tables(0), "", True)
                DefineDataBinding()
                OKChartMsgBox("저장을 완료했습니다.", MsgBoxStyle.Information, "OKChart", NoticeLevel.Normal)
            End If
        End If
    End Sub

    Private Sub chk항상위에_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk항상위에.CheckedChanged
        If chk항상위에.Checked Then
            Me.TopMost = True
        Else
            Me.TopMost = False
        End If
    End Sub

    Private Sub btn수정취소_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn수정취소.Click
        ' RejectChanges returns every row to its last accepted state and removes added rows.
        ' CancelCurrentEdit then drops the edit still pending on the current row.
        m_dsResult.Tables(0).RejectChanges()
        Me.BindingContext(m_dsResult.Tables(0)).CancelCurrentEdit()
    End Sub


    Private Sub btn새로고침_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn새로고침.Click
        ' Replaces the DataSet without saving, so any unsaved edits are discarded.
        m_dsResult = m_DAO.UserMemoDS(m_UserID)
        ugrdMemo.SetDataBinding(m_dsResult.Tables(0), "", True)
        DefineDataBinding()
    End Sub


    Private Sub btn삭제_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn삭제.Click
        If ugrdMemo.Rows.Count > 0 Then
            If OKChartMsgBox("선택된 메모를 삭제하시겠습니까?", MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2 + MsgBoxStyle.YesNo, "OKChart", NoticeLevel.Normal) = MsgBoxResult.Yes Then

                ' If more than one row is selected, all selected rows are deleted; otherwise only
                ' the active row is. False turns off the grid's own prompt, because the question
                ' above has already been asked.
                If ugrdMemo.Selected.Rows.Count() > 1 Then
                    ugrdMemo.DeleteSelectedRows(False)
                Else
                    ugrdMemo.ActiveRow.Delete(False)
                End If

                ' The delete is saved at once. The result is not checked and the DataSet is not
                ' reloaded here.
                m_DAO.SaveUserMemo(m_dsResult, Me.BindingContext)
            End If
        End If
    End Sub

    Private Sub ugrdMemo_AfterRowsDeleted(ByVal sender As Object, ByVal e As System.EventArgs) Handles ugrdMemo.AfterRowsDeleted
        If ugrdMemo.Rows.Count = 0 Then
            OKChartMsgBox("새문서를 추가 후 사용하십시오.", MsgBoxStyle.Information, "OKChart", NoticeLevel.Normal)
            rtfMemo.Enabled = False
        Else
            rtfMemo.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Commits the rich text edit of the row being left before another row becomes current.
    ''' Exceptions are swallowed so that the row switch still goes ahead.
    ''' </summary>
    Private Sub ugrdMemo_BeforeRowActivate(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.RowEventArgs) Handles ugrdMemo.BeforeRowActivate
        Try
            Me.BindingContext(m_dsResult.Tables(0)).EndCurrentEdit()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub btn글자_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn글자.Click
        If FontDialog.ShowDialog() <> DialogResult.OK Then Exit Sub

        rtfMemo.SelectionFont = FontDialog.Font
        rtfMemo.Focus()

        ' With no text selected, the caret is moved to the end of the text.
        If rtfMemo.SelectionLength <= 0 Then
            rtfMemo.Select(rtfMemo.TextLength, 0)
        End If
    End Sub

    Private Sub btn색깔_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn색깔.Click
        If ColorDialog.ShowDialog() <> DialogResult.OK Then Exit Sub

        rtfMemo.SelectionColor = ColorDialog.Color
        rtfMemo.Focus()

        If rtfMemo.SelectionLength <= 0 Then
            rtfMemo.Select(rtfMemo.TextLength, 0)
        End If
    End Sub

    ''' <summary>
    ''' Copies the selection as plain text, or clears the clipboard when nothing is selected, then
    ''' removes the selection.
    ''' </summary>
    Private Sub i잘라내기_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles i잘라내기.Click
        If rtfMemo.SelectedText = "" Then
            My.Computer.Clipboard.Clear()
        Else
            My.Computer.Clipboard.SetText(rtfMemo.SelectedText)
        End If

        rtfMemo.SelectedText = ""
    End Sub

    Private Sub i복사하기_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles i복사하기.Click
        If rtfMemo.SelectedText <> "" Then
            My.Computer.Clipboard.SetText(rtfMemo.SelectedText)
        End If

    End Sub

    Private Sub i붙혀넣기_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles i붙혀넣기.Click
        ' Pasting always appends plain clipboard text at the end, whatever the caret position, and
        ' leaves the caret after the pasted text.
        rtfMemo.Select(rtfMemo.TextLength, 0)
        rtfMemo.SelectedText = My.Computer.Clipboard.GetText()
        rtfMemo.Select(rtfMemo.TextLength, 0)

    End Sub

    Private Sub UserMemoForm_HandleDestroyed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.HandleDestroyed
        ' Repeats the FormClosing save and reload once the window handle is gone. An empty grid
        ' skips the save.
        If ugrdMemo.Rows.Count > 0 Then
            If m_DAO.SaveUserMemo(m_dsResult, Me.BindingContext) Then
                m_dsResult = m_DAO.UserMemoDS(m_UserID)
                ugrdMemo.SetDataBinding(m_dsResult.Tables(0), "", True)
                DefineDataBinding()
            End If
        End If

    End Sub

End Class
