Imports System.Configuration

Namespace Tool.SaveLoadFormPosition
    ''' <summary>
    ''' 폼의 위치, 크기, 창 상태를 사용자 설정(MySettings의 세 키)에 저장하고 다음에 다시 적용한다.
    ''' </summary>
    Public Class SaveLoadFormPosition
        ''' <summary>
        ''' FormClient, MySettings and the three key properties must all be set before ApplySettings
        ''' runs. The settings must hold a Point, a Size and a FormWindowState under those keys, or
        ''' the CType casts below throw.
        ''' </summary>
        Public Property FormClient As Form
        Public Property MySettings As ApplicationSettingsBase
        Public Property LocationSettingKey As String
        Public Property SizeSettingKey As String
        Public Property WindowStateSettingKey As String

        ''' <summary>저장된 값을 폼에 적용하고 (아직 저장 안 된 "0, 0"은 건너뜀), 폼이 닫힐 때 다시 저장한다.</summary>
        Public Sub ApplySettings()
            ' A Point of 0, 0 counts as empty and means nothing was saved yet, so the location is
            ' left alone. The same holds for a Size of 0 × 0.
            Dim location As Point = CType(MySettings(LocationSettingKey), Point)
            Dim size As Size = CType(MySettings(SizeSettingKey), Size)
            If Not location.IsEmpty Then
                ' Manual is needed, or the form's start position would override the Location set
                ' on the next line when the form is shown.
                FormClient.StartPosition = FormStartPosition.Manual
                FormClient.Location = location
            End If
            If Not size.IsEmpty Then FormClient.Size = size
            Dim state As FormWindowState = CType(MySettings(WindowStateSettingKey), FormWindowState)
            ' A stored Minimized state is skipped, so the form never reopens minimized. The
            ' closing handler never writes Minimized either.
            If state <> FormWindowState.Minimized Then FormClient.WindowState = state
            ' Each call adds another handler, so calling ApplySettings twice would save twice on
            ' close.
            AddHandler FormClient.FormClosing, AddressOf FormClient_FormClosing
        End Sub

        Private Sub FormClient_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs)
            ' When the form is maximized or minimized, Bounds describes that state. RestoreBounds
            ' keeps the normal-window rectangle, so a form closed while maximized stores its
            ' earlier normal bounds together with the state Maximized.
            Dim bounds As Rectangle = If(FormClient.WindowState = FormWindowState.Normal, FormClient.Bounds, FormClient.RestoreBounds)
            MySettings(LocationSettingKey) = bounds.Location
            MySettings(SizeSettingKey) = bounds.Size
            MySettings(WindowStateSettingKey) = If(FormClient.WindowState = FormWindowState.Minimized, FormWindowState.Normal, FormClient.WindowState)
            ' Without Save, the new values would last only for this session.
            MySettings.Save()
        End Sub
    End Class
End Namespace
