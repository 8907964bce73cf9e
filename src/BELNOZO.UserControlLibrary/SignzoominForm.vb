' Lets the user draw freehand over an existing signature bitmap. Load scales Signimage into a
' buffer the size of the PictureBox. Mouse down and up toggle Drawing, and each move while Drawing
' is set draws a segment into that buffer. btn완료 stores the shown image back in Signimage and sets
' DialogResult to OK, and btn삭제 clears both the buffer and Signimage. Signimage is read during
' Load, so it has to be assigned before the form is shown.
Imports System.Drawing.Drawing2D

Friend Class SignzoominForm

#Region "변수 선언"

    ' 마우스이벤트
    Dim xStart As Integer
    Dim yStart As Integer
    Dim xEnd As Integer
    Dim yEnd As Integer

    ' 그리기버퍼 Graphics개체
    Dim Drawbitmap As Bitmap
    Dim Drawgraphics As Graphics

    ' 그리기속성
    Dim myPen As Pen = New Pen(Color.Black, 3)
    Dim myColor As Color = Color.Black
    Dim myPenWidth As Integer
    Dim myBGColor As Color = Color.Transparent

    ' 마우스다운이벤트 확인
    Dim Drawing As Boolean
    Private m_common As BELNOZO.CommonLibrary.CommonLibrary
    Private m_imgStream As System.IO.MemoryStream

    Private m_Signimage As Bitmap
    Private m_CustomerImageSignUserControl As CustomerImageSignUserControl

#End Region

#Region "멤버변수"
    Public Property Signimage() As Bitmap
        Get
            Return m_Signimage
        End Get
        Set(ByVal value As Bitmap)
            m_Signimage = value
        End Set
    End Property

#End Region

#Region "프로그램 함수"
    Private Sub ImageClear()
        ' After a clear, Signimage stays Nothing until btn완료 stores the buffer again.
        m_Signimage = Nothing
        Drawgraphics.Clear(myBGColor)
        PictureBox.Image = Drawbitmap
    End Sub

    Private Sub drawMyline()
        Try
            PictureBox.Image = Drawbitmap

            '드로잉방식선언
            Drawgraphics.SmoothingMode = SmoothingMode.HighQuality

            '선그리기
            Drawgraphics.DrawLine(myPen, xStart, yStart, xEnd, yEnd)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub SignzoominForm_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        m_common = BELNOZO.CommonLibrary.CommonLibrary.GetInstance
        Try
            ' If Signimage is Nothing or cannot be scaled, this throws and the catch falls back to
            ' a blank buffer.
            Drawbitmap = New Bitmap(Signimage, PictureBox.Width, PictureBox.Height)
            '여기서 서명 이미지를 Set한다. 저장된 Bitmap 

            Drawbitmap.MakeTransparent(Color.Transparent) '배경색상제거
            Drawgraphics = Graphics.FromImage(Drawbitmap)   '그래픽개체생성
            PictureBox.Image = Drawbitmap       ' 픽쳐박스에 이미지세팅

        Catch ex As Exception
            ' Drawgraphics is only created here if the failure happened before it was made, so a
            ' later failure reuses the existing buffer.
            If Drawgraphics Is Nothing Then
                Drawbitmap = New Bitmap(PictureBox.Width, PictureBox.Height)
                Drawgraphics = Graphics.FromImage(Drawbitmap)
            End If
            ImageClear()        ' ERROR시이미지클리어
        End Try
        '
        ' 그리기변수초기화
        '
        xStart = -1
        yStart = -1
        Drawing = False
        myPenWidth = 2

    End Sub
#End Region

#Region "이벤트"


    '
    ' 마우스버튼누름
    '
    Private Sub PictureBox_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox.MouseDown
        ' FLAG셋.
        Drawing = True

    End Sub

    Private Sub btn완료_Click(sender As System.Object, e As System.EventArgs) Handles btn완료.Click
        ' This is the buffer bitmap itself, not a copy. The Disposed handler frees only the
        ' Graphics and the pen, so the bitmap remains usable by the caller after the form is gone.
        Me.Signimage = PictureBox.Image

        '창 닫기
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub PictureBox_MouseMove(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles PictureBox.MouseMove
        If Drawing Then
            '마우스다운상태일경우
            'Point설정
            xStart = e.X
            yStart = e.Y

            '선그린다
            drawMyline()
        End If

        'Point설정
        xEnd = e.X
        yEnd = e.Y
    End Sub

    '
    '마우스버튼에서손을뗌
    '
    Private Sub PictureBox_MouseUp(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles PictureBox.MouseUp

        '마우스가떼진상태
        Drawing = False

    End Sub

    Private Sub btn삭제_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn삭제.Click
        ImageClear()
    End Sub

    Private Sub SignzoominForm_Disposed(sender As Object, e As System.EventArgs) Handles MyBase.Disposed
        ' Drawgraphics can still be Nothing if Load never ran.
        If Drawgraphics IsNot Nothing Then
            Drawgraphics.Dispose()
            Drawgraphics = Nothing
        End If
        myPen.Dispose()
    End Sub


#End Region
End Class
