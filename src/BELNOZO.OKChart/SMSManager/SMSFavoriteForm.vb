Imports OBROTRA.DBConnection
Imports OBROTRA.OKChart.Tool.OKChartCustomMsgBox

Namespace SMSManager
    ''' <summary>
    ''' 문구선택: MasterDB 의 SMSFavorite 에 저장된 문구(이미지가 있을 수 있음)를 골라 돌려준다.
    ''' </summary>
    Public Class SMSFavoriteForm
        ''' <summary>
        ''' Filled on Load and bound to the grid; SelectRow reads the DataRow behind the grid's
        ''' current row.
        ''' </summary>
        Private m_dtFavorite As DataTable

        ''' <summary>
        ''' 문구를 읽을 DB 연결 (MasterDB). 폼을 띄우기 전에 넣는다.
        ''' </summary>
        Public Property OkChartCF As DBConnectionFactory

        ''' <summary>
        ''' Starts as "" and is set only through its backing field in SelectRow, so a caller reads
        ''' "" if nothing was chosen.
        ''' </summary>
        Public ReadOnly Property SelectMessage As String = ""

        ''' <summary>
        ''' 고른 문구의 이미지. 이미지가 없으면 Nothing
        ''' </summary>
        Public ReadOnly Property SelectFileByte As Byte()

        Public ReadOnly Property SelectFileName As String = ""

        Private Sub SMSFavoriteForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
            Try
                m_dtFavorite = New DataTable("SMSFavorite")
                ' Fill opens the closed connection itself and closes it again; Using then disposes
                ' both the connection and the adapter.
                Using cn As SqlConnection = OkChartCF.GetConnection("MasterDB"),
                      da As New SqlDataAdapter("SELECT PK, Title, Message, FileName, FileData FROM SMSFavorite ORDER BY Seq, PK", cn)
                    da.Fill(m_dtFavorite)
                End Using
                ' 열은 디자이너에 정한 제목, 문구, 이미지만 보인다.
                grd문구.AutoGenerateColumns = False
                grd문구.DataSource = m_dtFavorite
            Catch ex As Exception
                ' If loading fails, the exception text is shown and the grid stays empty, so OK
                ' selects nothing.
                OKChartMsgBox(ex.ToString, MsgBoxStyle.Information, "OKChart", NoticeLevel.Normal)
            End Try
        End Sub

        Private Sub SelectRow()
            If grd문구.CurrentRow Is Nothing Then Exit Sub
            ' The data source is a DataTable, so each bound item is a DataRowView whose Row is the
            ' source row.
            Dim row As DataRow = CType(grd문구.CurrentRow.DataBoundItem, DataRowView).Row
            _SelectMessage = row("Message").ToString()
            ' A null FileData clears both the image and its file name, so an earlier choice does
            ' not carry over.
            If IsDBNull(row("FileData")) Then
                _SelectFileByte = Nothing
                _SelectFileName = ""
            Else
                _SelectFileByte = CType(row("FileData"), Byte())
                _SelectFileName = row("FileName").ToString()
            End If
            ' Setting DialogResult closes the form when it was shown with ShowDialog.
            Me.DialogResult = DialogResult.OK
        End Sub

        Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
            SelectRow()
        End Sub

        Private Sub grd문구_CellDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles grd문구.CellDoubleClick
            If e.RowIndex >= 0 Then SelectRow()
        End Sub

        Private Sub grd문구_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles grd문구.KeyDown
            If e.KeyCode = Keys.Enter Then
                ' Marking the key handled keeps the grid from acting on Enter itself, so SelectRow
                ' reads the row the user was on.
                e.Handled = True
                SelectRow()
            End If
        End Sub
    End Class
End Namespace
