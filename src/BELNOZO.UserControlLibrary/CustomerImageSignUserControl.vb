' Captures a customer signature as an image, either drawn with the mouse on a PictureBox or
' received from an external sign pad, and stores it as PNG bytes in a column of a bound DataRow.
' Mouse events toggle a drawing flag and draw line segments between successive pointer positions
' onto a shared bitmap through its Graphics. Load creates that bitmap and Graphics, the zoom and
' load paths replace them, and ImageClear resets them. The request button opens a pad dialog
' chosen by SignPadModel, and the image it returns has white made transparent before it is shown.
' SignDataRow and SignColumnName must be set before LoadInformation, ImageClear or SaveData touch
' the row, and Load must run before drawing or clearing because it creates the Graphics.
Imports Infragistics.Win
Imports BELNOZO.CommonLibrary
Imports OBROTRA.OKChart.Tool

Public Class CustomerImageSignUserControl
    ''' <summary>
    ''' Each MouseMove stores the current pointer position in the start pair, while the end pair
    ''' still holds the position from the move before, so every segment joins two consecutive
    ''' samples.
    ''' </summary>
    Dim xStart As Integer
    Dim yStart As Integer
    Dim xEnd As Integer
    Dim yEnd As Integer
    ''' <summary>
    ''' The Graphics draws into this bitmap, so wherever the bitmap is replaced the Graphics is
    ''' recreated from the new one.
    ''' </summary>
    Dim Drawbitmap As Bitmap
    Dim Drawgraphics As Graphics
    ''' <summary>
    ''' Every stroke is drawn with this pen, black and 2 pixels wide.
    ''' </summary>
    Dim myPen As Pen = New Pen(Color.Black, 2)
    Dim myColor As Color = Color.Black
    Dim myPenWidth As Integer
    ''' <summary>
    ''' ImageClear fills the canvas with this color, which leaves a cleared canvas fully
    ''' transparent.
    ''' </summary>
    Dim myBGColor As Color = Color.Transparent
    Dim Drawing As Boolean
    Dim common As CommonLibrary.CommonLibrary

    ''' <summary>
    ''' Holds the PNG encoding from the latest SaveData call and is replaced on each save.
    ''' </summary>
    Dim m_imgStream As IO.MemoryStream
    Dim m_KSNETPort As Integer
    Dim m_KSNETBaudRate As Integer

    '20191002 KSNET 사인
    Dim m_KSNETCheck As Boolean
    Dim m_KSNETForm As KSNETForm
    Private m_Signimage As Bitmap


    Public Property PictureBoxBorderStyle() As System.Windows.Forms.BorderStyle
        Get
            Return PictureBox.BorderStyle
        End Get
        Set(ByVal Value As System.Windows.Forms.BorderStyle)
            PictureBox.BorderStyle = Value
        End Set
    End Property


    ''' <summary>사인패드 사용 유무를 선택합니다.</summary>
    ''' <value>True, False</value>
    ''' <remarks>사용해야할 유저콘트롤이 많은대 Visible는 기존 속성 과 연계되어 있어 초기 상태 설정에 제한이 있음. 이를 대비 내부 로직과 Visible를 분리 Visible 과 다른 새로운 속성을 가짐 </remarks>
    Public Property UseSignPad As Boolean
        Get
            ' Reads Visible directly, which in WinForms is also False while any parent is hidden.
            Return Me.Visible
        End Get
        Set(ByVal value As Boolean)
            Me.Visible = value
        End Set
    End Property


    ''' <summary>KSNET 사용 유무를 선택합니다.</summary>
    ''' <value>True, False</value>
    Public Property UseKSNET As Boolean
        Get
            Return m_KSNETCheck
        End Get
        Set(ByVal value As Boolean)
            m_KSNETCheck = value
            ' The request button is shown only when the pad is enabled, and the click handler
            ' checks the same flag.
            btn요청.Visible = m_KSNETCheck
        End Set
    End Property

    Public Property KSNETCOMPort() As Integer
        Get
            Return m_KSNETPort
        End Get
        Set(ByVal value As Integer)
            m_KSNETPort = value
        End Set
    End Property

    Public Property KSNETBaudRate() As Integer
        Get
            Return m_KSNETBaudRate
        End Get
        Set(ByVal value As Integer)
            m_KSNETBaudRate = value
        End Set
    End Property


    ''' <summary>시그니처의 데이터가 담긴 DataRow
    ''' </summary>
    ''' <value>DataRow</value>
    Public Property SignDataRow() As DataRow

    ''' <summary>
    ''' While this is empty, row lookups throw; LoadInformation and ImageClear catch that, and
    ''' SaveData wraps its write in a Try.
    ''' </summary>
    Public Property SignColumnName() As String = ""

    Public Property Signimage() As Bitmap
        Get
            Return m_Signimage
        End Get
        Set(ByVal value As Bitmap)
            m_Signimage = value
        End Set
    End Property

    Public Property UserControlEnabled As Boolean
        Get
            Return Me.Enabled
        End Get
        Set(value As Boolean)
            Me.Enabled = value
        End Set
    End Property

    Public Property pTitle As String = "개인정보동의"
    ''' <summary>
    ''' "SPECOM" selects the SMTForm path, and every other value, the default included, uses
    ''' KSNETForm.
    ''' </summary>
    Public Property SignPadModel As String = "KSNET"

    Private Sub CustomerImageSignUserControl_Load(sender As Object, e As EventArgs) Handles Me.Load

        common = CommonLibrary.CommonLibrary.GetInstance
        ' One KSNETForm is created per Load and reused for every request, and the Disposed handler
        ' disposes it.
        m_KSNETForm = New KSNETForm
        AddHandler m_KSNETForm.btnDCompletion, AddressOf KSNETCompletion

        ' Sized from the PictureBox, so it matches the box's mouse coordinates.
        Drawbitmap = New Bitmap(PictureBox.Width, PictureBox.Height) 'Bitmap을 클래스 차원에서 정의, 크기지정 
        Drawbitmap.MakeTransparent(Color.Transparent)
        Drawgraphics = Graphics.FromImage(Drawbitmap) 'Graphics 클래스의 변수 생성 
        PictureBox.Image = Drawbitmap

        xStart = -1
        yStart = -1
        Drawing = False
        myPenWidth = 2
    End Sub

    Private Sub PictureBox_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles PictureBox.MouseDown
        Drawing = True
    End Sub

    Private Sub PictureBox_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles PictureBox.MouseMove
        If Drawing Then
            xStart = e.X
            yStart = e.Y
            drawMyline()
        End If

        ' The end point is updated on every move, pressed or not. For example, hover at (10,10),
        ' press, then move to (12,11): the first line runs from (12,11) back to (10,10).
        xEnd = e.X
        yEnd = e.Y
    End Sub

    Private Sub PictureBox_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles PictureBox.MouseUp
        Drawing = False
    End Sub

    Private Sub btn삭제_Click(sender As Object, e As EventArgs) Handles btn삭제.Click
        ImageClear()
    End Sub

    Private Sub btn요청_Click(sender As Object, e As EventArgs) Handles btn요청.Click
        Select Case SignPadModel
            Case "SPECOM"
                If m_KSNETCheck = True Then
                    Dim m_SMTForm As New SMTForm
                    ' The dialog opens only when SetPort returns a positive value. The handler
                    ' sits on a new form each click, and that form is disposed afterwards on both
                    ' branches.
                    Dim retVal As Integer = m_SMTForm.SetPort(m_KSNETPort, m_KSNETBaudRate)
                    AddHandler m_SMTForm.btnDCompletion, AddressOf SMTCompletion

                    If (retVal > 0) Then
                        m_SMTForm.ShowDialog()
                    Else
                        OKChartCustomMsgBox.OKChartMsgBox("사인패드 COM 포트 설정에 문제가 있습니다.<br/> 설정을 확인하십시오.", MsgBoxStyle.Exclamation, "OKChart", OKChartCustomMsgBox.NoticeLevel.Warning)
                    End If
                    m_SMTForm.Dispose()
                End If

            Case Else
                If m_KSNETCheck = True Then
                    ' sTitle is set through the type name before the shared instance opens its
                    ' dialog.
                    KSNETForm.sTitle = pTitle
                    m_KSNETForm.SetPort(m_KSNETPort, m_KSNETBaudRate)
                    Dim retval As Integer = m_KSNETForm.RequestSign()
                    ' Here zero also counts as success, unlike the SPECOM path, which needs a
                    ' positive value.
                    If retval >= 0 Then
                        m_KSNETForm.ShowDialog()
                    Else
                        OKChartCustomMsgBox.OKChartMsgBox("KSNET COM 포트 설정에 문제가 있습니다.<br/> 설정을 확인하십시오.", MsgBoxStyle.Exclamation, "OKChart", OKChartCustomMsgBox.NoticeLevel.Warning)
                    End If
                End If

        End Select

    End Sub

    Private Sub btn확대_Click(sender As Object, e As EventArgs) Handles btn확대.Click
        Dim frm As SignzoominForm = New SignzoominForm
        frm.Signimage = PictureBox.Image
        ' The zoom dialog gets the current image and opens positioned over the PictureBox on
        ' screen.
        frm.Location = Me.PointToScreen(PictureBox.Location)

        If frm.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            ' The enlarged result is scaled back to the PictureBox's size and becomes the bitmap
            ' that later strokes draw on.
            Drawbitmap = New Bitmap(frm.Signimage, PictureBox.Width, PictureBox.Height)
            Drawbitmap.MakeTransparent(Color.Transparent)
            Drawgraphics = Graphics.FromImage(Drawbitmap)
            PictureBox.Image = Drawbitmap
        End If
    End Sub

    Public Sub LoadInformation()
        Try
            ' DBNull, a missing row or a missing column throws here, and the Catch then clears
            ' both the canvas and the stored value.
            Dim ImageByte As Byte() = SignDataRow.Item(SignColumnName)
            Drawbitmap = Bitmap.FromStream(New IO.MemoryStream(ImageByte))
            Drawgraphics = Graphics.FromImage(Drawbitmap)
            PictureBox.Image = Drawbitmap
            ' The stored signature refers to the same image object the box shows.
            m_Signimage = PictureBox.Image
        Catch ex As Exception
            ImageClear()
        End Try
    End Sub

    Public Sub ImageClear()
        Try
            ' The row value is cleared first, and any failure is ignored, so the canvas is still
            ' cleared.
            If SignDataRow.Item(SignColumnName) IsNot Nothing Then
                SignDataRow.Item(SignColumnName) = Nothing
            End If

        Catch ex As Exception

        End Try
        m_Signimage = Nothing
        Drawgraphics.Clear(myBGColor)
        ' Reassigning the drawing bitmap also replaces any pad image currently shown.
        PictureBox.Image = Drawbitmap
    End Sub

    Public Sub SaveData()
        m_imgStream = New IO.MemoryStream
        ' Encodes whatever the box shows, either the drawn canvas or a pad image.
        PictureBox.Image.Save(m_imgStream, System.Drawing.Imaging.ImageFormat.Png)
        ' A PNG as long as an empty canvas's is treated as no signature: it is reported and nothing
        ' is written to the row.
        If m_imgStream.ToArray.Length = EmptySignLength(PictureBox.Image) Then
            OKChartCustomMsgBox.OKChartMsgBox("서명 이미지가 없습니다. 확인해 주십시오.", MsgBoxStyle.Information, "OKChart", OKChartCustomMsgBox.NoticeLevel.Normal)
        Else
            Try
                ' If this write fails, the error is swallowed and the stored signature is left
                ' unchanged.
                SignDataRow.Item(SignColumnName) = m_imgStream.ToArray
                m_Signimage = PictureBox.Image
            Catch ex As Exception

            End Try
        End If
    End Sub

    Private Sub KSNETCompletion()
        ' Reads sign.bmp from the application directory. If the file cannot be opened, the
        ' exception is raised before the Try, so the Finally does not run.
        Dim sfileStream As New System.IO.FileStream(My.Application.Info.DirectoryPath + "\sign.bmp", System.IO.FileMode.Open, System.IO.FileAccess.Read)
        Try
            Dim bmpImage As Bitmap
            Using srcImage As Image = Image.FromStream(sfileStream)
                ' The copy keeps the bitmap independent of the source image, which the Using
                ' disposes.
                bmpImage = New Bitmap(srcImage)
            End Using

            Dim msImage As IO.MemoryStream = New IO.MemoryStream()
            Dim cRgb As Color = System.Drawing.Color.White

            ' White becomes transparent so the pad's background matches the canvas. The rewind is
            ' needed because Save leaves the position at the end, and FromStream reads from the
            ' current position.
            bmpImage.MakeTransparent(cRgb)
            bmpImage.Save(msImage, System.Drawing.Imaging.ImageFormat.Png)
            msImage.Position = 0
            PictureBox.Image = Image.FromStream(msImage)
            ' This path saves to the row immediately and then closes the port and the form. The
            ' SPECOM path only displays the image.
            SaveData()

            m_KSNETForm.ClosetPort()
            m_KSNETForm.Close()
        Finally
            sfileStream.Close()
        End Try
    End Sub

    Private Sub SMTCompletion(Prm_Signimage As Image)
        Try

            ' Same white-to-transparent PNG conversion as the KSNET path, but nothing is saved,
            ' and errors are shown in a message box.
            Dim bmpImage As Bitmap = New Bitmap(Prm_Signimage)

            Dim msImage As IO.MemoryStream = New IO.MemoryStream()
            Dim cRgb As Color = System.Drawing.Color.White

            bmpImage.MakeTransparent(cRgb)
            bmpImage.Save(msImage, System.Drawing.Imaging.ImageFormat.Png)
            msImage.Position = 0
            PictureBox.Image = Image.FromStream(msImage)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    Private Sub drawMyline()
        Try
            ' Each segment puts the drawing bitmap back in the box, so strokes replace a shown pad
            ' image with the canvas.
            PictureBox.Image = Drawbitmap
            Drawgraphics.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
            Drawgraphics.DrawLine(myPen, xStart, yStart, xEnd, yEnd)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    Private Sub CustomerImageSignUserControl_Disposed(sender As Object, e As EventArgs) Handles Me.Disposed
        ' Only the reused KSNET form is disposed here, because SMT forms are disposed after each
        ' request.
        If m_KSNETForm IsNot Nothing Then
            m_KSNETForm.Dispose()
        End If
    End Sub


End Class
