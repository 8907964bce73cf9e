''' <summary>
''' 예약백업 결과를 작업 표시줄 위에 잠시 띄우는 팝업 창. 배경과 닫기 이미지(스킨)를 쓰고,
''' 제목과 내용을 지정한 사각형 안에 그린다. Show로 나타나서(timeToShow), 머물고(timeToStay),
''' 사라진다(timeToHide). 시간 단위는 밀리초.
''' </summary>
Public Class ScheduleBackupTaskBarNotifier
    Inherits Form

    ''' <summary>
    ''' When no close image is set, nothing is drawn for it and the click area in OnMouseUp has zero
    ''' size, so a click never closes the form.
    ''' </summary>
    Private _closeBitmap As Bitmap
    Private _closeLocation As Point
    Private _title As String = String.Empty
    Private _content As String = String.Empty
    ''' <summary>
    ''' Set and cleared by the mouse enter and leave handlers; it picks the hover colors and can
    ''' hold the form on screen.
    ''' </summary>
    Private _isMouseOver As Boolean
    Private _timeToStay As Integer
    Private _timeToHide As Integer
    Private WithEvents _timer As New Timer

    Public Property TitleRectangle As Rectangle
    Public Property TextRectangle As Rectangle
    Public Property NormalTitleColor As Color = Color.Black
    Public Property HoverTitleColor As Color = Color.Black
    Public Property NormalContentColor As Color = Color.Black
    Public Property HoverContentColor As Color = Color.Black
    Public Property CloseButtonClickEnabled As Boolean = True
    Public Property TitleClickEnabled As Boolean
    Public Property TextClickEnabled As Boolean
    Public Property DrawTextFocusRect As Boolean
    ''' <summary>
    ''' The Tick handler returns while the pointer is over the form and the timer keeps running, so
    ''' the form hides on the first tick after the pointer leaves.
    ''' </summary>
    Public Property KeepVisibleOnMouseOver As Boolean = True
    ''' <summary>
    ''' On mouse leave the timer restarts only if it is stopped and the form is still visible.
    ''' </summary>
    Public Property ReShowOnMouseOver As Boolean

    Public Sub New()
        Me.FormBorderStyle = FormBorderStyle.None
        Me.ShowInTaskbar = False
        Me.TopMost = True
        ' Manual placement makes the Location set in Show take effect.
        Me.StartPosition = FormStartPosition.Manual
        Me.Size = New Size(320, 170)
        ' Double buffering keeps the repaint after each Invalidate from flickering.
        Me.DoubleBuffered = True
    End Sub

    Public Sub SetBackgroundBitmap(ByVal image As Bitmap, ByVal transparencyColor As Color)
        Me.BackgroundImage = image
        ' Pixels of this color become see-through, so the background image shapes the window.
        Me.TransparencyKey = transparencyColor
    End Sub

    Public Sub SetCloseBitmap(ByVal image As Bitmap, ByVal transparencyColor As Color, ByVal position As Point)
        ' MakeTransparent changes the caller's bitmap itself, not a copy.
        image.MakeTransparent(transparencyColor)
        _closeBitmap = image
        _closeLocation = position
    End Sub

    ''' <summary>
    ''' 화면 오른쪽 아래에 팝업을 띄운다. 창이 없으면 표시된 동안 메시지를 처리한다.
    ''' </summary>
    Public Shadows Sub Show(ByVal title As String, ByVal content As String, ByVal timeToShow As Integer, ByVal timeToStay As Integer, ByVal timeToHide As Integer)
        _title = title
        _content = content
        _timeToStay = timeToStay
        _timeToHide = timeToHide
        Dim area As Rectangle = Screen.PrimaryScreen.WorkingArea
        ' A 1920×1040 working area puts the 320×170 form at (1600, 870).
        Me.Location = New Point(area.Right - Me.Width, area.Bottom - Me.Height)
        Me.Opacity = 1
        MyBase.Show()
        Me.Invalidate()
        ' One tick covers showing and staying: 500 + 3000 hides the form after 3.5 s. A timer
        ' interval must be positive, so a total of 0 becomes 1.
        _timer.Interval = Math.Max(1, timeToShow + timeToStay)
        _timer.Start()
    End Sub

    Private Sub _timer_Tick(sender As Object, e As EventArgs) Handles _timer.Tick
        If _isMouseOver AndAlso KeepVisibleOnMouseOver Then Return
        _timer.Stop()
        Me.Hide()
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        MyBase.OnPaint(e)
        If _closeBitmap IsNot Nothing Then e.Graphics.DrawImage(_closeBitmap, _closeLocation)
        ' A new bold font is made on every paint, and the Using block disposes it.
        Using titleFont As New Font(Me.Font, FontStyle.Bold)
            TextRenderer.DrawText(e.Graphics, _title, titleFont, TitleRectangle, If(_isMouseOver, HoverTitleColor, NormalTitleColor), TextFormatFlags.WordBreak)
        End Using
        TextRenderer.DrawText(e.Graphics, _content, Me.Font, TextRectangle, If(_isMouseOver, HoverContentColor, NormalContentColor), TextFormatFlags.WordBreak)
        If DrawTextFocusRect AndAlso _isMouseOver Then ControlPaint.DrawFocusRectangle(e.Graphics, TextRectangle)
    End Sub

    Protected Overrides Sub OnMouseEnter(ByVal e As EventArgs)
        _isMouseOver = True
        Me.Invalidate()
        MyBase.OnMouseEnter(e)
    End Sub

    Protected Overrides Sub OnMouseLeave(ByVal e As EventArgs)
        _isMouseOver = False
        Me.Invalidate()
        If ReShowOnMouseOver AndAlso Not _timer.Enabled AndAlso Me.Visible Then _timer.Start()
        MyBase.OnMouseLeave(e)
    End Sub

    Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
        MyBase.OnMouseUp(e)
        ' The hit area matches the close image's position and size.
        Dim closeArea As New Rectangle(_closeLocation, If(_closeBitmap Is Nothing, Size.Empty, _closeBitmap.Size))
        If CloseButtonClickEnabled AndAlso closeArea.Contains(e.Location) Then
            _timer.Stop()
            Me.Hide()
        End If
    End Sub
End Class
