' Gives a button that opens a popup column-settings panel for a chosen grid. On click, the
' embedded settings control is loaded with the target grid and the column-name list, and then the
' popup container is shown. Either the settings control's apply event or its cancel event closes
' the popup again. Set TargetGrid and TargetGridColumnsName before the first click, because they
' are handed over as currently stored.
Imports Infragistics.Win.UltraWinGrid
Public Class InfraGridColumsButtonUserControl

    Private m_TargetGrid As Infragistics.Win.UltraWinGrid.UltraGrid
    Private m_arrName As ArrayList

#Region " 속성 "

    ''' <summary>
    ''' Has no backing field: reads and writes go straight to the inner button, so the designer
    ''' edits that button's style.
    ''' </summary>
    <ComponentModel.Browsable(True)> _
        Public Property ButtonStyle() As Infragistics.Win.UIElementButtonStyle
        Get
            Return btn컬럼설정.ButtonStyle
        End Get
        Set(ByVal value As Infragistics.Win.UIElementButtonStyle)
            btn컬럼설정.ButtonStyle = value
        End Set
    End Property

    <ComponentModel.Browsable(True)> _
        Public Property TargetGrid() As Infragistics.Win.UltraWinGrid.UltraGrid
        Get
            Return m_TargetGrid
        End Get
        Set(ByVal value As Infragistics.Win.UltraWinGrid.UltraGrid)
            m_TargetGrid = value
        End Set
    End Property

    Public Property TargetGridColumnsName() As ArrayList
        Get
            Return m_arrName
        End Get

        Set(ByVal value As ArrayList)
            m_arrName = value
        End Set
    End Property

#End Region

    Private Sub btn컬럼설정_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn컬럼설정.Click
        ' Loading the settings first means the popup opens already showing the current grid state,
        ' not the previous one.
        Me.InfraColumnsSettingUserControl.SettingGrid(m_TargetGrid, m_arrName)
        ultpopupContainer.Show()

    End Sub

    Private Sub InfraColumnsSettingUserControl_ApplyClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InfraColumnsSettingUserControl.ApplyClick
        ultpopupContainer.Close()
    End Sub

    ''' <summary>
    ''' Despite its name, handles the settings control's CancelClick and closes the popup the same
    ''' way apply does.
    ''' </summary>
    Private Sub ucMultiSortConfig_CancelClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InfraColumnsSettingUserControl.CancelClick
        ultpopupContainer.Close()
    End Sub

End Class
