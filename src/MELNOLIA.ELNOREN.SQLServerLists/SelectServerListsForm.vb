' Lets the user pick one server row from a grid and returns that row's values through the shared
' ServerListsDT object, together with the dialog result. The constructor defines the grid's
' columns before any data exists. The list button binds the grid to
' ServerListsDT.ServerListsDataTable. The set button or a double-click copies the current row into
' ServerListsDT and closes with OK. Cancel clears those fields and closes with Cancel, so a caller
' should check DialogResult before reading them.
Imports Infragistics.Win
Imports MELNOLIA.ELNOREN.Utility

Public Class SelectServerListsForm

    Private _dtBase As DataTableSupportBase = Nothing
    ''' <summary>
    ''' The instance is created on first access and the same one is returned afterwards. Every
    ''' handler and the caller therefore read and write one shared selection state.
    ''' </summary>
    Friend ReadOnly Property ServerListsDT() As DataTableSupportBase
        Get
            If _dtBase Is Nothing Then
                _dtBase = New DataTableSupportBase
            End If
            Return _dtBase
        End Get
    End Property


    Private Function clientConnectionTest() As Boolean


    End Function

    ''' <summary>
    ''' InitializeComponent must run first, because it creates uxServerListsTG, which the column
    ''' setup then configures.
    ''' </summary>
    Sub New()
        InitializeComponent()
        InitializeUxServerListsTG()
    End Sub

    Private Sub uxServerListsBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxServerListsBut.Click
        ' 서버목록 제공
        Me.Cursor = Cursors.WaitCursor
        ' Passing True as the third argument keeps the columns defined in
        ' InitializeUxServerListsTG instead of letting the grid regenerate them from the table.
        ' The empty data member binds the table itself.
        uxServerListsTG.SetDataBinding(ServerListsDT.ServerListsDataTable, "", True)
        Me.Cursor = Cursors.Default
    End Sub

#Region "서버지정 하는 부분"
    ''' <summary>
    ''' Does nothing, and leaves the form open, unless the grid's current row is a valid index into
    ''' the bound view. For example, with 3 rows, a Bookmark of 0 to 2 is accepted, while -1 or 3 is
    ''' ignored.
    ''' </summary>
    Private Sub uxSetServerBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxSetServerBut.Click
        ' 서버지정
        If uxServerListsTG.Bookmark >= 0 AndAlso (uxServerListsTG.Bookmark >= 0 And _
                                                  uxServerListsTG.Bookmark <= ServerListsDT.ServerListsDataTable.DefaultView.Count - 1) Then

            ' Values are read through DefaultView, not the table's Rows, so the Bookmark indexes
            ' the same ordering the grid shows. ToString turns a DBNull cell into an empty string.
            ServerListsDT.ServerName = ServerListsDT.ServerListsDataTable.DefaultView.Item(uxServerListsTG.Bookmark).Item("Server").ToString
            ServerListsDT.ServerInstance = ServerListsDT.ServerListsDataTable.DefaultView.Item(uxServerListsTG.Bookmark).Item("Instance").ToString
            ServerListsDT.IPAddress = ServerListsDT.ServerListsDataTable.DefaultView.Item(uxServerListsTG.Bookmark).Item("IP").ToString
            ServerListsDT.Version = ServerListsDT.ServerListsDataTable.DefaultView.Item(uxServerListsTG.Bookmark).Item("Version").ToString
            ' The raw cell value is assigned without ToString, so the IsLocal column must hold a
            ' value convertible to Boolean.
            ServerListsDT.IsLocal = ServerListsDT.ServerListsDataTable.DefaultView.Item(uxServerListsTG.Bookmark).Item("IsLocal")

            ' Setting DialogResult before Close tells a caller using ShowDialog that a server was
            ' chosen.
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()

        End If

    End Sub
#End Region

    Private Sub uxCancelBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxCancelBut.Click

        ' Resets every selection field, so a caller reading ServerListsDT after Cancel gets empty
        ' strings and False rather than values from an earlier pick.
        ServerListsDT.ServerName = String.Empty
        ServerListsDT.ServerInstance = String.Empty
        ServerListsDT.IPAddress = String.Empty
        ServerListsDT.Version = String.Empty
        ServerListsDT.IsLocal = False

        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub InitializeUxServerListsTG()
        ' Clearing first leaves only the five columns added below, whatever the designer defined.
        uxServerListsTG.Columns.Clear()

        ' Each column's second argument is its data field. These must match the names read in the
        ' selection handlers: Server, Instance, IP, Version and IsLocal.
        Dim serverCol As New C1.Win.C1TrueDBGrid.C1DataColumn("서버", "Server", GetType(String))
        Dim instanceCol As New C1.Win.C1TrueDBGrid.C1DataColumn("인스턴스", "Instance", GetType(String))
        Dim ipCol As New C1.Win.C1TrueDBGrid.C1DataColumn("IP", "IP", GetType(String))
        Dim versionCol As New C1.Win.C1TrueDBGrid.C1DataColumn("버젼", "Version", GetType(String))
        Dim islocalCol As New C1.Win.C1TrueDBGrid.C1DataColumn("로컬", "IsLocal", GetType(Boolean))

        uxServerListsTG.Columns.Add(serverCol)
        uxServerListsTG.Columns.Add(instanceCol)
        uxServerListsTG.Columns.Add(ipCol)
        uxServerListsTG.Columns.Add(versionCol)
        uxServerListsTG.Columns.Add(islocalCol)


        uxServerListsTG.Splits(0).DisplayColumns(serverCol).AllowSizing = True
        uxServerListsTG.Splits(0).DisplayColumns(serverCol).Width = 180
        uxServerListsTG.Splits(0).DisplayColumns(serverCol).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Near
        uxServerListsTG.Splits(0).DisplayColumns(serverCol).HeadingStyle.VerticalAlignment = C1.Win.C1TrueDBGrid.AlignVertEnum.Center
        uxServerListsTG.Splits(0).DisplayColumns(serverCol).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Near
        uxServerListsTG.Splits(0).DisplayColumns(serverCol).Style.VerticalAlignment = C1.Win.C1TrueDBGrid.AlignVertEnum.Center
        uxServerListsTG.Splits(0).DisplayColumns(serverCol).Visible = True

        uxServerListsTG.Splits(0).DisplayColumns(instanceCol).AllowSizing = True
        uxServerListsTG.Splits(0).DisplayColumns(instanceCol).Width = 170
        uxServerListsTG.Splits(0).DisplayColumns(instanceCol).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Near
        uxServerListsTG.Splits(0).DisplayColumns(instanceCol).HeadingStyle.VerticalAlignment = C1.Win.C1TrueDBGrid.AlignVertEnum.Center
        uxServerListsTG.Splits(0).DisplayColumns(instanceCol).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Near
        uxServerListsTG.Splits(0).DisplayColumns(instanceCol).Style.VerticalAlignment = C1.Win.C1TrueDBGrid.AlignVertEnum.Center
        uxServerListsTG.Splits(0).DisplayColumns(instanceCol).Visible = True

        uxServerListsTG.Splits(0).DisplayColumns(ipCol).AllowSizing = True
        uxServerListsTG.Splits(0).DisplayColumns(ipCol).Width = 100
        uxServerListsTG.Splits(0).DisplayColumns(ipCol).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Near
        uxServerListsTG.Splits(0).DisplayColumns(ipCol).HeadingStyle.VerticalAlignment = C1.Win.C1TrueDBGrid.AlignVertEnum.Center
        uxServerListsTG.Splits(0).DisplayColumns(ipCol).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Near
        uxServerListsTG.Splits(0).DisplayColumns(ipCol).Style.VerticalAlignment = C1.Win.C1TrueDBGrid.AlignVertEnum.Center
        uxServerListsTG.Splits(0).DisplayColumns(ipCol).Visible = True

        uxServerListsTG.Splits(0).DisplayColumns(versionCol).AllowSizing = True
        ' With a width of 0, the version column stays bound and readable on selection but takes no
        ' visible room in the grid.
        uxServerListsTG.Splits(0).DisplayColumns(versionCol).Width = 0
        uxServerListsTG.Splits(0).DisplayColumns(versionCol).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Near
        uxServerListsTG.Splits(0).DisplayColumns(versionCol).HeadingStyle.VerticalAlignment = C1.Win.C1TrueDBGrid.AlignVertEnum.Center
        uxServerListsTG.Splits(0).DisplayColumns(versionCol).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Near
        uxServerListsTG.Splits(0).DisplayColumns(versionCol).Style.VerticalAlignment = C1.Win.C1TrueDBGrid.AlignVertEnum.Center
        uxServerListsTG.Splits(0).DisplayColumns(versionCol).Visible = True

        uxServerListsTG.Splits(0).DisplayColumns(islocalCol).AllowSizing = True
        ' Like the version column, IsLocal is kept at zero width, so its value is still available
        ' to the selection handlers.
        uxServerListsTG.Splits(0).DisplayColumns(islocalCol).Width = 0
        uxServerListsTG.Splits(0).DisplayColumns(islocalCol).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
        uxServerListsTG.Splits(0).DisplayColumns(islocalCol).HeadingStyle.VerticalAlignment = C1.Win.C1TrueDBGrid.AlignVertEnum.Center
        uxServerListsTG.Splits(0).DisplayColumns(islocalCol).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
        uxServerListsTG.Splits(0).DisplayColumns(islocalCol).Style.VerticalAlignment = C1.Win.C1TrueDBGrid.AlignVertEnum.Center
        uxServerListsTG.Splits(0).DisplayColumns(islocalCol).Visible = True

        uxServerListsTG.VisualStyle = C1.Win.C1TrueDBGrid.VisualStyle.Office2007Blue
        ' Highlighting the whole current row makes the row that Bookmark refers to, and that the
        ' selection copies, easy to see.
        uxServerListsTG.Splits(0).MarqueeStyle = C1.Win.C1TrueDBGrid.MarqueeEnum.HighlightRow
        uxServerListsTG.Splits(0).HighLightRowStyle.BackColor = Color.DeepSkyBlue
        uxServerListsTG.Splits(0).SelectedStyle.BackColor = Color.DeepSkyBlue
        ' Locking the split makes the cells read-only, so the grid serves only for choosing a row.
        uxServerListsTG.Splits(0).Locked = True

    End Sub

    ''' <summary>
    ''' Double-clicking a row applies the same bounds check and copies the same five fields as the
    ''' set button, giving a one-step way to select and close with OK.
    ''' </summary>
    Private Sub uxServerListsTG_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxServerListsTG.DoubleClick

        If uxServerListsTG.Bookmark >= 0 AndAlso (uxServerListsTG.Bookmark >= 0 And _
                                                 uxServerListsTG.Bookmark <= ServerListsDT.ServerListsDataTable.DefaultView.Count - 1) Then

            ServerListsDT.ServerName = ServerListsDT.ServerListsDataTable.DefaultView.Item(uxServerListsTG.Bookmark).Item("Server").ToString
            ServerListsDT.ServerInstance = ServerListsDT.ServerListsDataTable.DefaultView.Item(uxServerListsTG.Bookmark).Item("Instance").ToString
            ServerListsDT.IPAddress = ServerListsDT.ServerListsDataTable.DefaultView.Item(uxServerListsTG.Bookmark).Item("IP").ToString
            ServerListsDT.Version = ServerListsDT.ServerListsDataTable.DefaultView.Item(uxServerListsTG.Bookmark).Item("Version").ToString
            ServerListsDT.IsLocal = ServerListsDT.ServerListsDataTable.DefaultView.Item(uxServerListsTG.Bookmark).Item("IsLocal")

            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()

        End If

    End Sub

End Class
