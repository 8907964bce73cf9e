' A road-name address search control: the user types a term and may pick a region. The search asks
' the zip-code web service bridge for a result count, then fetches and binds rows to the grid only
' when that count is between 1 and 1000. The chosen region is restored from user settings on load
' and saved again on OK. Picking a row by OK, double-click or Enter in the grid raises btnDSelect
' with the zip code, road-name address and lot address, while Close raises btnDClose for the host
' to handle.
Imports BELNOZO.WebServiceClientLibrary
Imports OBROTRA.OKChart.Tool

''' <summary>
''' 도로명주소검색 usercontrollibrary
''' </summary>
<System.ComponentModel.DefaultEvent("btnDSelect")> _
Public Class RoadNameAddress2UserControl

#Region " 이벤트 "
    Public Enum ENUM_SEARCH
        REGIONNAME
        ROADNAME
        BUILDNAME
    End Enum

    Public Event btnDClose(sender As Object, e As System.EventArgs)
    Public Event btnDSelect(sender As Object, e As ZipCodeEventArgs)
#End Region

#Region " 속성 "
    ' OKChart 커넥션 팩토리 설정
    WriteOnly Property FullConnectionFactory() As OBROTRA.DBConnection.DBConnectionFactory
        Set(ByVal value As OBROTRA.DBConnection.DBConnectionFactory)
            ' Stores the factory in a module-level field, so it is shared by all code in the
            ' library rather than held per control instance.
            LibraryModule.G_OKChartCF = value
        End Set
    End Property

    Friend WriteOnly Property SetSearcTextBox()
        Set(ByVal value)
            txt검색.Text = value
        End Set
    End Property

#End Region

#Region " 함수 "
    ''' <summary>
    ''' 검색어를 설정하고 검색
    ''' </summary>
    ''' <param name="Prm_Search"></param>
    ''' <remarks></remarks>
    Public Sub SetSearchText(Prm_Search As String)
        txt검색.Text = Prm_Search
        ' Calls the click handler directly with Nothing as the event args; the handler never reads
        ' e, so this runs the same search as pressing the button.
        btn검색_Click(Me, Nothing)
    End Sub

    Public Sub EnterFocusMove()
    End Sub

    Private Function CheckSearchText() As Boolean
        Try
            Dim TxtValue As String = txt검색.Text.Trim()
            Dim ReturnValue As Boolean = True

            If TxtValue.IndexOf(" ") > 0 Then
                ReturnValue = True
            Else
                ReturnValue = False
            End If

            Return ReturnValue
        Catch ex As Exception
            Return False
        End Try
    End Function

    Friend Sub SettingSave()
        ' Persists whatever the combo box currently selects, which may be Nothing, so the next
        ' load restores it.
        My.Settings.cboItem = cboRegion.SelectedItem
        My.Settings.Save()
    End Sub

#End Region

#Region " 이벤트 "
    Private Sub RoadNameAddressUserControl_Load(sender As Object, e As EventArgs) Handles Me.Load
        cboRegion.SelectedItem = My.Settings.cboItem
        EnterFocusMove()
    End Sub

    Private Sub txt검색_KeyDown(sender As Object, e As KeyEventArgs) Handles txt검색.KeyDown
        If e.KeyCode = Keys.Enter Then
            btn검색.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' 도로명 검색 버튼클릭이벤트
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btn검색_Click(sender As Object, e As EventArgs) Handles btn검색.Click
        Dim tmpWebService As ZipCodeServiceBridge = Nothing
        Try
            Me.Cursor = Cursors.WaitCursor

            If txt검색.Text.Length > 0 Then
                tmpWebService = New ZipCodeServiceBridge
                Dim rtnDS As DataSet
                Dim cboitem As String = ""
                Dim count As Integer

                ' With no region selected, the last saved region is sent instead, so a search
                ' never goes out without the stored filter.
                If cboRegion.SelectedItem Is Nothing Then
                    cboitem = My.Settings.cboItem
                Else
                    cboitem = cboRegion.SelectedItem
                End If

                ' Only the count is fetched first, so oversized results are never downloaded. For
                ' example, 1500 shows the "over 1000" notice and stops, 0 shows the empty notice,
                ' and 1 to 1000 goes on to fetch the rows.
                count = tmpWebService.GetRoadCount(txt검색.Text, cboitem)

                If count > 1000 Then
                    OKChartCustomMsgBox.OKChartMsgBox("검색결과가 1000개가 넘습니다.<br/> 해당 지역을 선택하시거나 건물번호 또는 지번을 입력해 주십시오.", MsgBoxStyle.Information, "OKChart", OKChartCustomMsgBox.NoticeLevel.INFORMATION)
                    txt검색.Select()
                    Exit Sub
                ElseIf count = 0 Then
                    OKChartCustomMsgBox.OKChartMsgBox("검색결과가 없습니다.(0)", MsgBoxStyle.Information, "OKChart", OKChartCustomMsgBox.NoticeLevel.INFORMATION)
                    txt검색.Select()
                    Exit Sub
                End If

                rtnDS = tmpWebService.GetRoadDS(txt검색.Text, cboitem)

                If Not rtnDS Is Nothing Then
                    ' Sorts the default view by the lot-address column before binding, so the grid
                    ' shows rows in that order.
                    rtnDS.Tables(0).DefaultView.Sort = "지번주소"
                    tdgZipCode.SetDataBinding(rtnDS.Tables(0), "", True)
                    tdgZipCode.Select()
                    tdgZipCode.Focus()
                Else
                    OKChartCustomMsgBox.OKChartMsgBox("검색결과가 없습니다.(1)", MsgBoxStyle.Information, "OKChart", OKChartCustomMsgBox.NoticeLevel.INFORMATION)
                    txt검색.Select()
                End If

            Else
                txt검색.Select()
            End If
        Catch ex As Exception
            ' Any failure in the service calls or in binding shows the same "no results" notice,
            ' so errors look like empty searches.
            OKChartCustomMsgBox.OKChartMsgBox("검색결과가 없습니다.", MsgBoxStyle.Information, "OKChart", OKChartCustomMsgBox.NoticeLevel.INFORMATION)
        Finally
            ' Runs even after the early Exit Sub paths, so the bridge is always disposed and the
            ' wait cursor always reset.
            If tmpWebService IsNot Nothing Then tmpWebService.Dispose()
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        RaiseEvent btnDClose(sender, e)
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        ' The region is saved before the row check, so it is stored even when the grid is empty
        ' and no selection is raised.
        SettingSave()

        If tdgZipCode.RowCount = 0 Then Exit Sub

        ' Reads the current row's three columns by name, so the bound table must contain these
        ' exact column names.
        RaiseEvent btnDSelect(sender, New ZipCodeEventArgs With {
            .ZipCode = tdgZipCode(tdgZipCode.Row, "우편번호").ToString(),
            .RoadNameAddress = tdgZipCode(tdgZipCode.Row, "도로명주소").ToString(),
            .Address = tdgZipCode(tdgZipCode.Row, "지번주소").ToString()})
    End Sub

    Private Sub tdgZipCode_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles tdgZipCode.MouseDoubleClick
        If tdgZipCode.RowCount = 0 Then Exit Sub
        ' Raises the same selection as OK but does not save the region setting.
        RaiseEvent btnDSelect(sender, New ZipCodeEventArgs With {
            .ZipCode = tdgZipCode(tdgZipCode.Row, "우편번호").ToString(),
            .RoadNameAddress = tdgZipCode(tdgZipCode.Row, "도로명주소").ToString(),
            .Address = tdgZipCode(tdgZipCode.Row, "지번주소").ToString()})
    End Sub

    Private Sub tdgZipCode_KeyDown(sender As Object, e As KeyEventArgs) Handles tdgZipCode.KeyDown
        ' Enter selects only when rows exist, otherwise the key is ignored here.
        If e.KeyCode = Keys.Enter AndAlso tdgZipCode.RowCount > 0 Then
            RaiseEvent btnDSelect(sender, New ZipCodeEventArgs With {
                .ZipCode = tdgZipCode(tdgZipCode.Row, "우편번호").ToString(),
                .RoadNameAddress = tdgZipCode(tdgZipCode.Row, "도로명주소").ToString(),
                .Address = tdgZipCode(tdgZipCode.Row, "지번주소").ToString()})
        End If
    End Sub
#End Region

End Class
