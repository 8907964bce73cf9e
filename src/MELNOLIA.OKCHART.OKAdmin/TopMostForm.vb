' Asks a yes/no warning question while the form loads and, on Yes, starts the program at the
' stored path if that file exists; afterwards the form keeps itself above other windows.
Imports System.IO
Imports OBROTRA.OKChart.Tool
Public Class TopMostForm
    Private _okAdminFullPathName As String
    Private _messageOption As String
    Private _messageOption2 As String

    ''' <summary>
    ''' Set all three properties before the form loads, since Load reads the fields and unset ones
    ''' stay Nothing.
    ''' </summary>
    Protected Friend WriteOnly Property OKAdminFullPathName As String
        Set(value As String)
            _okAdminFullPathName = value
        End Set
    End Property

    Protected Friend WriteOnly Property MessageOption As String
        Set(value As String)
            _messageOption = value
        End Set
    End Property

    Protected Friend WriteOnly Property MessageOption2 As String
        Set(value As String)
            _messageOption2 = value
        End Set
    End Property

    Private Sub TopMostForm_Load(sender As Object, e As EventArgs) Handles Me.Load

        ' Only a Yes answer goes on, so No does nothing.
        If OKChartCustomMsgBox.OKChartMsgBox(_messageOption, MsgBoxStyle.YesNo + MsgBoxStyle.Exclamation + MsgBoxStyle.MsgBoxSetForeground, _messageOption2, OKChartCustomMsgBox.NoticeLevel.Warning) = MsgBoxResult.Yes Then

            If File.Exists(_okAdminFullPathName) Then
                System.Diagnostics.Process.Start(_okAdminFullPathName)

            End If

        End If

    End Sub

    Private Sub TopMostForm_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Me.TopMost = True

    End Sub

    Private Sub TopMostForm_Deactivate(sender As Object, e As EventArgs) Handles Me.Deactivate
        ' Switching TopMost off and back on after losing focus sets the topmost state again.
        Me.TopMost = False
        Me.TopMost = True

    End Sub


End Class
