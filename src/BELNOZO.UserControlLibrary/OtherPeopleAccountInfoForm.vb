' Shows two grids of customers linked to one customer key, one filled from FamilyDS and one from
' SuggestDS, and lets the user reload them with or without a date range. Load creates the
' data-access object and binds both grids unfiltered, so it must run before the other handlers.
' The VIP button collects the Customer_PK of every marked row in both grids and passes the list to
' VIPChangeForm. If that dialog returns OK, the chosen VIP value is written back into the matching
' grid rows. The Excel button writes both grids to a two-sheet workbook and opens it.
Imports BELNOZO.CommonLibrary
Imports BELNOZO.CommonLibrary.CommonLibrary
Imports OBROTRA.OKChart.Tool

Friend Class OtherPeopleAccountInfoForm

    ''' <summary>
    ''' Customer key used by every DAO query, so it must be set before the form loads.
    ''' </summary>
    Public Property p_CustomerPK As Integer

    ''' <summary>
    ''' Created in Load; the tally and VIP handlers assume it already exists.
    ''' </summary>
    Private m_DAO As OtherPeopleAccountInfoDAO

    Private common As CommonLibrary.CommonLibrary

    Private Sub OtherPeopleAccountInfoForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The date pickers' enabled state is set only by rdoPeriod's CheckedChanged handler, which
        ' runs only when that button's state actually changes.
        rdoAll.Checked = True
        rdoPeriod.Checked = False

        ' Default range is one month back to today, used once period mode is chosen.
        dteStart.Value = Today.AddMonths(-1)
        dteEnd.Value = Today

        common = New CommonLibrary.CommonLibrary
        common.DateEventSetting(dteStart, dteEnd)

        AddHandler dteStart.ValueChanged, AddressOf common.StartValueChanged

        AddHandler dteEnd.ValueChanged, AddressOf common.EndValueChanged

        m_DAO = New OtherPeopleAccountInfoDAO

        ' An empty mode and empty date strings make the same unfiltered request as the non-period
        ' branch of the tally button.
        Dim dsFamily As DataSet = m_DAO.FamilyDS("", p_CustomerPK, "", "")
        ugrdFamily.SetDataBinding(dsFamily, "")

        ' The title reads Name and SN from the first family row, so an empty grid gets a fixed
        ' title instead.
        If ugrdFamily.Rows.Count = 0 Then
            Me.Text = "가족-소개자 수납정보"
        Else
            Me.Text = "환자성명 : " & ugrdFamily.Rows(0).Cells("Name").Value & "  차트번호 : " & ugrdFamily.Rows(0).Cells("SN").Value
        End If


        Dim dsSuggest As DataSet = m_DAO.SuggestDS("", p_CustomerPK, "", "")
        ugrdSuggest.SetDataBinding(dsSuggest, "")
    End Sub

    ''' <summary>
    ''' Only toggles the pickers; the period choice is read when the tally button is clicked.
    ''' </summary>
    Private Sub rdoPeriod_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoPeriod.CheckedChanged
        If rdoPeriod.Checked = False Then
            dteStart.Enabled = False
            dteEnd.Enabled = False
        Else
            dteStart.Enabled = True
            dteEnd.Enabled = True
        End If
    End Sub

    Private Sub btn집계_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn집계.Click
        ' "PERIOD" plus both picker values requests filtered data; otherwise both grids reload
        ' exactly as in Load.
        If rdoPeriod.Checked Then
            Dim dsFamily As DataSet = m_DAO.FamilyDS("PERIOD", p_CustomerPK, dteStart.Value, dteEnd.Value)
            ugrdFamily.SetDataBinding(dsFamily, "")

            Dim dsSuggest As DataSet = m_DAO.SuggestDS("PERIOD", p_CustomerPK, dteStart.Value, dteEnd.Value)
            ugrdSuggest.SetDataBinding(dsSuggest, "")
        Else
            Dim dsFamily As DataSet = m_DAO.FamilyDS("", p_CustomerPK, "", "")
            ugrdFamily.SetDataBinding(dsFamily, "")

            Dim dsSuggest As DataSet = m_DAO.SuggestDS("", p_CustomerPK, "", "")
            ugrdSuggest.SetDataBinding(dsSuggest, "")
        End If
    End Sub

    Private Sub btnVIP변경_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVIP변경.Click
        Try
            ' UpdateData commits pending cell edits, so Selector ticks just made are seen by the
            ' loops below.
            ugrdFamily.UpdateData()
            ugrdSuggest.UpdateData()

            Dim m As New VIPChangeForm
            m.FullConnectionFactory = G_OKChartCF
            Dim arrPK As New ArrayList


            For Each r As Infragistics.Win.UltraWinGrid.UltraGridRow In ugrdFamily.Rows
                ' Keys from both grids go into one list, so a customer marked in both grids
                ' appears twice.
                If r.Cells("Selector").Value = "True" Then
                    arrPK.Add(r.Cells("Customer_PK").Value)
                End If
            Next
            For Each r As Infragistics.Win.UltraWinGrid.UltraGridRow In ugrdSuggest.Rows
                If r.Cells("Selector").Value = "True" Then
                    arrPK.Add(r.Cells("Customer_PK").Value)
                End If
            Next

            m.SetVIPChangeInfoCustomPK(arrPK)
            ' Grids change only on OK; after a cancel, rows stay marked.
            If m.ShowDialog = Windows.Forms.DialogResult.OK Then

                ' For each collected key, every family row is scanned and updated if it is still
                ' marked or its Customer_PK text equals the key. The first pass unmarks every
                ' marked row, so later passes match only by key. Example: with keys 5 and 9
                ' marked, pass one updates rows 5 and 9, and pass two updates row 9 again by key.
                For Each cPK In arrPK
                    For Each r As Infragistics.Win.UltraWinGrid.UltraGridRow In ugrdFamily.Rows
                        If r.Cells("Selector").Value = "True" OrElse cPK.ToString = r.Cells("Customer_PK").Value Then
                            r.Cells("VIP").Value = m.GetVIPValue
                            r.Cells("Selector").Value = "False"
                        End If
                    Next
                Next

                ' The key match also updates a customer marked in the family grid who appears in
                ' this grid unmarked.
                For Each cPK In arrPK
                    For Each r As Infragistics.Win.UltraWinGrid.UltraGridRow In ugrdSuggest.Rows
                        If r.Cells("Selector").Value = "True" OrElse cPK.ToString = r.Cells("Customer_PK").Value Then
                            r.Cells("VIP").Value = m.GetVIPValue
                            r.Cells("Selector").Value = "False"
                        End If
                    Next
                Next

                ' Commits the written VIP and Selector values to the bound data sets.
                ugrdSuggest.UpdateData()
                ugrdFamily.UpdateData()
            End If
        Catch ex As Exception
            OKChartCustomMsgBox.OKChartMsgBox(ex.ToString, MsgBoxStyle.Exclamation)
        End Try


    End Sub

    Private Sub btnExcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExcel.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            ' Writes to the root of the system drive. For example, "C:\Windows\system32" gives
            ' "C:\"; where there are no drive letters, the folder named by %SystemDrive%. The same
            ' file name is used for every export.
            Dim Path As String = If(IO.Path.DirectorySeparatorChar = "\"c, System.Environment.GetFolderPath(Environment.SpecialFolder.System).Substring(0, 3), Environment.GetEnvironmentVariable("SystemDrive")) & "\가족소계집계.xls"

            ' Each sheet gets a bold, taller title in its top row.
            Dim workbook As Infragistics.Documents.Excel.Workbook = New Infragistics.Documents.Excel.Workbook()
            Dim ws As Infragistics.Documents.Excel.Worksheet = workbook.Worksheets.Add("가족")

            With ws
                .Rows(0).CellFormat.VerticalAlignment = Infragistics.Documents.Excel.VerticalCellAlignment.Center
                .Rows(0).CellFormat.Font.Bold = Infragistics.Documents.Excel.ExcelDefaultableBoolean.True
                .Rows(0).CellFormat.Font.Height = 300
                .Rows(0).Height = 500
                .Rows(0).Cells(0).Value = "가족"
            End With

            Dim ws2 As Infragistics.Documents.Excel.Worksheet = workbook.Worksheets.Add("소개자")
            With ws2
                .Rows(0).CellFormat.VerticalAlignment = Infragistics.Documents.Excel.VerticalCellAlignment.Center
                .Rows(0).CellFormat.Font.Bold = Infragistics.Documents.Excel.ExcelDefaultableBoolean.True
                .Rows(0).CellFormat.Font.Height = 300
                .Rows(0).Height = 500
                .Rows(0).Cells(0).Value = "소개자"
            End With

            ' Row 1, column 0 places each grid just below its sheet's title row.
            GridExcelExporter.Export(ugrdFamily, ws, 1, 0)
            GridExcelExporter.Export(ugrdSuggest, ws2, 1, 0)

            ' Saving to the fixed path replaces the previous export.
            workbook.Save(Path)

            ' Mono (6.6 and later) finds the desktop's opener but never starts it for a file, so where there
            ' are no drive letters the file is handed to xdg-open by name.
            If IO.Path.DirectorySeparatorChar = "\"c Then System.Diagnostics.Process.Start(Path) Else System.Diagnostics.Process.Start("xdg-open", """" & Path.Replace("\"c, "/"c) & """")
            ' The cursor is reset on both the success path and the error path.
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            OKChartCustomMsgBox.OKChartMsgBox(ex.ToString, MsgBoxStyle.Information)
        End Try
    End Sub
End Class
