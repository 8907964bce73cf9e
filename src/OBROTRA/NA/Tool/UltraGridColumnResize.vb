Imports Infragistics.Win.UltraWinGrid

Namespace NA.Tool.UltraGridColumnResize
    ''' <summary>
    ''' 그리드의 보이는 열들을 그리드 너비에 맞게 비율대로 늘이거나 줄인다. 행 선택기(헤더), 마지막 열,
    ''' 수직 스크롤바의 너비는 빼고 나머지를 마지막 열 앞의 열들이 나눈다.
    ''' </summary>
    Public Class UltraGridColumnResize
        Public Property TargetGrid As UltraGrid
        Public Property BandNum As Integer

        ''' <summary>
        ''' Worked case: width 800, row selector 20, scrollbar 17 and last column 100 leave 663;
        ''' columns of 200 and 100 (total 300) become 442 and 221.
        ''' </summary>
        Public Sub RescaleVisibleColumns()
            Dim columns As New List(Of UltraGridColumn)
            For Each column As UltraGridColumn In TargetGrid.DisplayLayout.Bands(BandNum).Columns
                If Not column.Hidden Then columns.Add(column)
            Next
            ' With one visible column there is nothing to scale besides the last column, which
            ' keeps its width.
            If columns.Count < 2 Then Return
            Dim last As UltraGridColumn = columns(columns.Count - 1)
            columns.Remove(last)

            Dim available As Integer = TargetGrid.ClientSize.Width - TargetGrid.DisplayLayout.Override.RowSelectorWidth -
                                       SystemInformation.VerticalScrollBarWidth - last.Width
            Dim total As Integer = 0
            For Each column As UltraGridColumn In columns
                total += column.Width
            Next
            ' This stops a division by zero and negative widths when the grid is narrower than its
            ' fixed parts.
            If available <= 0 OrElse total <= 0 Then Return
            For Each column As UltraGridColumn In columns
                ' Each width rounds on its own, so the sum can miss available by a pixel or two.
                column.Width = CInt(column.Width * available / total)
            Next
        End Sub
    End Class
End Namespace
