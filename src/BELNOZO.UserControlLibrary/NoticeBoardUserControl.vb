''' <summary>
''' Shows an editable notice text with save and refresh buttons, and loads and stores that text
''' through NoticeBoardDAO. LoadInformation creates the DAO, so it must run before either button is
''' clicked. 옆으로배치 rebuilds the table layout in one of two arrangements: text beside a button panel,
''' or text above a button row. Button positions are remembered across switches.
''' FullConnectionFactory stores into the shared G_OKChartCF.
''' </summary>
Public Class NoticeBoardUserControl
    Private dao As NoticeBoardDAO
    Public Property 옆으로배치 As Boolean
        Get
            Return m_옆으로배치
        End Get
        Set(ByVal value As Boolean)
            m_옆으로배치 = value
            ' Side layout: text fills column 0, and Panel1 sits in a fixed 70-pixel column. The
            ' buttons return to Panel1 only if they were moved out, and regain the positions
            ' captured when they left.
            If value = True Then
                TableLayout.Controls.Clear()
                TableLayout.ColumnStyles.Clear()
                TableLayout.ColumnCount = 2
                TableLayout.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100))
                TableLayout.ColumnStyles.Add(New ColumnStyle(SizeType.Absolute, 70))

                TableLayout.RowStyles.Clear()
                TableLayout.RowCount = 1
                TableLayout.RowStyles.Add(New RowStyle(SizeType.Percent, 100))

                TableLayout.Controls.Add(txt공지사항, 0, 0)
                TableLayout.Controls.Add(Panel1, 1, 0)
                If btn저장.Parent IsNot Panel1 Then
                    Panel1.Controls.Add(btn저장)
                    Panel1.Controls.Add(btn새로고침)
                    btn저장.Location = m_저장위치
                    btn새로고침.Location = m_새로고침위치
                End If

            Else
                TableLayout.Controls.Clear()
                TableLayout.ColumnStyles.Clear()
                TableLayout.ColumnCount = 3
                TableLayout.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100))
                TableLayout.ColumnStyles.Add(New ColumnStyle(SizeType.Absolute, 60))
                TableLayout.ColumnStyles.Add(New ColumnStyle(SizeType.Absolute, 65))

                TableLayout.RowStyles.Clear()
                TableLayout.RowCount = 2
                TableLayout.RowStyles.Add(New RowStyle(SizeType.Percent, 100))
                TableLayout.RowStyles.Add(New RowStyle(SizeType.Absolute, 30))


                TableLayout.Controls.Add(txt공지사항, 0, 0)
                TableLayout.SetColumnSpan(txt공지사항, 3)
                ' Positions are captured only while the buttons still sit in Panel1, so a second
                ' stacked switch doesn't overwrite them with table-cell positions.
                If btn저장.Parent Is Panel1 Then
                    m_저장위치 = btn저장.Location
                    m_새로고침위치 = btn새로고침.Location
                End If
                TableLayout.Controls.Add(btn저장, 1, 1)
                TableLayout.Controls.Add(btn새로고침, 2, 1)


            End If
        End Set
    End Property
    ''' <summary>
    ''' The initializer doesn't run the setter, so the designer's layout stands until the property
    ''' is assigned.
    ''' </summary>
    Private m_옆으로배치 As Boolean = True
    Private m_저장위치 As Point
    Private m_새로고침위치 As Point
    Public WriteOnly Property FullConnectionFactory As OBROTRA.DBConnection.DBConnectionFactory
        Set(ByVal value As OBROTRA.DBConnection.DBConnectionFactory)
            G_OKChartCF = value
        End Set
    End Property

    Public Sub LoadInformation()
        dao = New NoticeBoardDAO
        ' The text box keeps its current text when CheckMemo reports no stored memo.
        If dao.CheckMemo Then
            txt공지사항.Text = dao.GetMemo
        End If
    End Sub

    Private Sub btn저장_Click(sender As Object, e As EventArgs) Handles btn저장.Click
        ' The success box appears only when SaveMemo returns without throwing.
        Try
            dao.SaveMemo(txt공지사항.Text)
            OBROTRA.OKChart.Tool.OKChartCustomMsgBox.OKChartMsgBox("저장 완료했습니다.", MsgBoxStyle.Information, "OKChart", OBROTRA.OKChart.Tool.OKChartCustomMsgBox.NoticeLevel.Normal)
        Catch ex As Exception
            ' SaveMemo has already shown why the save failed.
        End Try
    End Sub

    Private Sub btn새로고침_Click(sender As Object, e As EventArgs) Handles btn새로고침.Click
        If dao.CheckMemo Then
            txt공지사항.Text = dao.GetMemo
        End If
    End Sub
End Class
