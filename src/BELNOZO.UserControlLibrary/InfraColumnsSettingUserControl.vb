''' <summary>
''' Lets a user choose which first-band columns of an Infragistics UltraGrid are visible.
''' SettingGrid lists each column whose header caption appears in the given list, with its current
''' visibility, in an inner config grid. The apply handler writes the edited visibility back to the
''' target grid by caption and raises ApplyClick, while cancel only raises CancelClick. SettingGrid
''' or TargetGrid must be set before apply is clicked.
''' </summary>
Friend Class InfraColumnsSettingUserControl


    Private m_tblResult As System.Data.DataTable
    Private m_TargetGrid As Infragistics.Win.UltraWinGrid.UltraGrid

    Public Event CancelClick(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event ApplyClick(ByVal sender As Object, ByVal e As System.EventArgs)


    Public Property TargetGrid() As Infragistics.Win.UltraWinGrid.UltraGrid
        Set(ByVal Value As Infragistics.Win.UltraWinGrid.UltraGrid)

            m_TargetGrid = Value
        End Set
        Get

            Return m_TargetGrid
        End Get
    End Property

    Sub New()
        m_tblResult = New System.Data.DataTable("Columns")
        CreateTable()
        Me.InitializeComponent()
    End Sub

    Private Sub CreateTable()
        m_tblResult.Columns.Add("컬럼", GetType(String))
        m_tblResult.Columns.Add("보이기", GetType(String))
    End Sub

    Friend Sub SettingGrid(ByVal Prm_Grid As Infragistics.Win.UltraWinGrid.UltraGrid, ByVal Prm_Caption As ArrayList)

        Dim idx As Integer
        Dim nCount As Integer

        Try
            ' Clear drops earlier rows and keeps the schema, so repeated calls don't pile up rows.
            m_tblResult.Clear()

            m_TargetGrid = Prm_Grid

            ' Rows follow the grid's column order, and Exit For stops at the first matching
            ' caption so each column adds at most one row.
            For idx = 0 To Prm_Grid.DisplayLayout.Bands(0).Columns.Count - 1
                For nCount = 0 To Prm_Caption.Count - 1
                    If Prm_Grid.DisplayLayout.Bands(0).Columns(idx).Header.Caption = Prm_Caption.Item(nCount) Then
                        Dim row As System.Data.DataRow = m_tblResult.NewRow
                        row.Item("컬럼") = Prm_Caption.Item(nCount)
                        ' The Boolean lands in a String column as "True" or "False" text, which
                        ' CBool in the apply handler turns back.
                        row.Item("보이기") = Not Prm_Grid.DisplayLayout.Bands(0).Columns(idx).Hidden
                        m_tblResult.Rows.Add(row)
                        Exit For
                    End If
                Next
            Next

            Me.ultGridConfig.SetDataBinding(m_tblResult, "", False)

        Catch ex As Exception
            ' Errors are shown, not rethrown, so the table may stay partly filled and unbound.
            MsgBox(ex.ToString)
        End Try

    End Sub

    Private Sub btn적용_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn적용.Click

        Dim nColCount, nColIdx As Integer

        For nColCount = 0 To m_TargetGrid.DisplayLayout.Bands.Item(0).Columns.Count - 1
            For nColIdx = 0 To Me.ultGridConfig.Rows.Count - 1

                ' Each target column takes its visibility from the first config row with the same
                ' caption; unmatched columns are left unchanged.
                If m_TargetGrid.DisplayLayout.Bands.Item(0).Columns.Item(nColCount).Header.Caption = Me.ultGridConfig.Rows.Item(nColIdx).Cells.Item("컬럼").Value Then
                    m_TargetGrid.DisplayLayout.Bands.Item(0).Columns.Item(nColCount).Hidden = Not CBool(Me.ultGridConfig.Rows.Item(nColIdx).Cells.Item("보이기").Value)
                    Exit For
                End If
            Next
        Next

        RaiseEvent ApplyClick(Me, New System.EventArgs)

    End Sub

    Private Sub btn취소_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn취소.Click

        RaiseEvent CancelClick(Me, New System.EventArgs)

    End Sub
End Class
