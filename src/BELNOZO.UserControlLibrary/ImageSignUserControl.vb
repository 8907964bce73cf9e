' Captures a signature, either drawn with the mouse on a PictureBox or taken from an external sign
' pad, and stores it through ImageSignDAO with the requester and attorney fields. Load creates one
' bitmap and its Graphics, which the mouse handlers draw on and btn삭제 clears, so drawing only
' works after Load. Saving always ends in SaveData. It is reached from btn저장, or from a pad
' completion handler that first puts the pad image into PictureBox as a PNG with white made
' transparent. GetPersonInfoAgreementData reverses this by loading a stored record back into the
' fields and pictures, including the two optional companion controls.
Imports System.Drawing.Bitmap
Imports System.Drawing.Color
Imports System.Drawing.Drawing2D
Imports System.Drawing.Image
Imports System.Drawing.Imaging
Imports System.IO
Imports System.Drawing
Imports BELNOZO.CommonLibrary
Imports OBROTRA.OKChart.Tool
Imports OBROTRA.DBConnection
Imports System.ComponentModel
Imports OBROTRA.OKChart.SMSManager

''' <summary>
''' DefaultEvent makes btnDSave the event the designer wires up when the control is double-clicked.
''' </summary>
<DefaultEvent("btnDSave")> _
Public Class ImageSignUserControl

    ''' <summary>
    ''' A segment runs from the current point (xStart, yStart) back to the previous move's point
    ''' (xEnd, yEnd), so each MouseMove extends the stroke by one short line.
    ''' </summary>
    Private xStart As Integer
    Private yStart As Integer
    Private xEnd As Integer
    Private yEnd As Integer

    ''' <summary>
    ''' Created once in Load at the control's size at that moment; a later resize does not enlarge
    ''' it.
    ''' </summary>
    Private Drawbitmap As System.Drawing.Bitmap
    Private Drawgraphics As System.Drawing.Graphics

    ''' <summary>
    ''' drawMyline draws every stroke with this black, 2-pixel pen.
    ''' </summary>
    Private myPen As New System.Drawing.Pen(Color.Black, 2)
    Private myColor As Color = Color.Black
    Private myPenWidth As Integer
    ''' <summary>
    ''' btn삭제 clears the drawing bitmap to this colour.
    ''' </summary>
    Private myBGColor As Color = Color.Transparent


    ''' <summary>
    ''' True only between MouseDown and MouseUp; mouse moves draw only while it is set.
    ''' </summary>
    Private Drawing As Boolean

    Private m_CustomPK As Integer
    Private m_Name As String
    Private m_SSN As String
    Private m_Addressee As String
    Private m_RegDate As String
    Private m_imgStream As MemoryStream

    Private m_Signimage As Image
    Private common As CommonLibrary.CommonLibrary

    ''' <summary>
    ''' Port and baud rate are passed to SetPort on whichever pad form btn요청 opens; m_KSNETCheck
    ''' must be True for any request to happen.
    ''' </summary>
    Private m_KSNETPort As Integer
    Private m_KSNETBaudRate As Integer
    Private m_KSNETCheck As Boolean

    ''' <summary>
    ''' Created in Load, reused for every KSNET request, and disposed with the control.
    ''' </summary>
    Private m_KSNETForm As KSNETForm

    ''' <summary>
    ''' SaveData always writes "05"; only GetPersonInfoAgreementData can set an older value here.
    ''' </summary>
    Private m_SignVersion As String = "05"

    Private m_AttorneyName As String
    Private m_AttorneyRalation As String
    Private m_AttorneyContact As String

    Public Event btnDSave(sender As Object, e As EventArgs)
    Public Event btnDClear(sender As Object, e As EventArgs)

#Region "Properties"

    Public Property CustomPK() As Integer
        Get
            Return m_CustomPK
        End Get
        Set(ByVal value As Integer)
            m_CustomPK = value
        End Set
    End Property

    Public Property RequesterName() As String
        Get
            Return m_Name
        End Get
        Set(ByVal value As String)
            m_Name = value
        End Set
    End Property

    Public Property RequesterSSN() As String
        Get
            Return m_SSN
        End Get
        Set(ByVal value As String)
            m_SSN = value
        End Set
    End Property

    Public Property RegDate() As String
        Get
            Return m_RegDate
        End Get
        Set(value As String)
            m_RegDate = value
        End Set
    End Property

    Public Property Addressee() As String
        Get
            Return m_Addressee
        End Get
        Set(value As String)
            m_Addressee = value
        End Set
    End Property

    ''' <summary>
    ''' Holds the last image saved or loaded, and is Nothing until one of those happens.
    ''' </summary>
    Public ReadOnly Property Signimage() As System.Drawing.Bitmap
        Get
            Return m_Signimage
        End Get
    End Property

    Public Property PictureBoxBorderStyle() As BorderStyle
        Get

            Return PictureBox.BorderStyle
        End Get
        Set(ByVal value As BorderStyle)

            PictureBox.BorderStyle = value
        End Set
    End Property

    ''' <summary>
    ''' Sets the global connection; SaveData and GetPersonInfoAgreementData show a warning and stop
    ''' while it is Nothing.
    ''' </summary>
    Public WriteOnly Property FullConnectionFactory() As DBConnectionFactory
        Set(ByVal value As DBConnectionFactory)
            G_OKChartCF = value
        End Set
    End Property

    ''' <summary>
    ''' The flag is the control's own visibility, so setting it False hides the whole control.
    ''' </summary>
    Public Property UseSignPad As Boolean
        Get
            Return Me.Visible
        End Get
        Set(value As Boolean)
            Me.Visible = value
        End Set
    End Property


    ''' <summary>
    ''' Also shows or hides the request button, so pad requests are only offered while this is True.
    ''' </summary>
    Public Property UseKSNET() As Boolean
        Get
            Return m_KSNETCheck
        End Get
        Set(ByVal value As Boolean)
            m_KSNETCheck = value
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

    Public ReadOnly Property SignVersion() As String
        Get
            Return m_SignVersion
        End Get
    End Property

    Public Property AttorneyName() As String
        Get
            Return m_AttorneyName
        End Get
        Set(value As String)
            m_AttorneyName = value
        End Set
    End Property

    Public Property AttorneyRalation() As String
        Get
            Return m_AttorneyRalation
        End Get
        Set(value As String)
            m_AttorneyRalation = value
        End Set
    End Property

    Public Property AttorneyContact() As String
        Get
            Return m_AttorneyContact
        End Get
        Set(value As String)
            m_AttorneyContact = value
        End Set
    End Property

    ''' <summary>
    ''' When set, this control's picture is saved as PNG bytes with every save and reloaded by
    ''' GetPersonInfoAgreementData.
    ''' </summary>
    Public Property Sign동의함Control As CustomerImageSignUserControl

    Public Property Sign동의안함Control As CustomerImageSignUserControl

    ''' <summary>
    ''' "SPECOM" makes btn요청 use SMTForm; any other value uses the KSNET form.
    ''' </summary>
    Public Property SignPadModel As String = "KSNET"

#End Region


    Private Sub ImageSignUserControl_Load(sender As Object, e As EventArgs) Handles Me.Load
        common = CommonLibrary.CommonLibrary.GetInstance()

        m_KSNETForm = New KSNETForm
        AddHandler m_KSNETForm.btnDCompletion, AddressOf KSNETCompletion

        ' The bitmap and its Graphics are shared state. drawMyline and btn삭제 work on them, and
        ' PictureBox displays them.
        Drawbitmap = New System.Drawing.Bitmap(Me.Width, Me.Height)
        Drawbitmap.MakeTransparent(Color.Transparent)
        Drawgraphics = System.Drawing.Graphics.FromImage(Drawbitmap)
        PictureBox.Image = Drawbitmap

        xStart = -1
        yStart = -1
        Drawing = False
        myPenWidth = 2
    End Sub

    Private Sub PictureBox_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox.MouseDown
        Drawing = True
    End Sub


    ''' <summary>
    ''' Example: hovering to (10,10) stores xEnd=10, yEnd=10; pressing and moving to (12,11) draws
    ''' (12,11)-(10,10), then stores (12,11) for the next move. The end point is updated even when
    ''' not drawing, so a stroke starts from the last hovered point.
    ''' </summary>
    Private Sub PictureBox_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox.MouseMove
        If Drawing Then
            xStart = e.X
            yStart = e.Y
            drawMyline()
        End If
        xEnd = e.X
        yEnd = e.Y
    End Sub


    Private Sub PictureBox_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox.MouseUp
        Drawing = False
    End Sub

    Private Sub btn삭제_Click(sender As Object, e As EventArgs) Handles btn삭제.Click

        ' Clearing the shared bitmap and reassigning it also replaces any pad or loaded image
        ' currently shown.
        Drawgraphics.Clear(myBGColor)
        PictureBox.Image = Drawbitmap

        RaiseEvent btnDClear(Me, New EventArgs)

    End Sub

    Private Sub btn저장_Click(sender As Object, e As EventArgs) Handles btn저장.Click
        SaveData()
    End Sub

    ''' <summary>
    ''' Both branches do nothing unless m_KSNETCheck is True. The image arrives later through the
    ''' form's btnDCompletion handler, not through this method.
    ''' </summary>
    Private Sub btn요청_Click(sender As Object, e As EventArgs) Handles btn요청.Click
        Select Case SignPadModel
            Case "SPECOM"
                If m_KSNETCheck = True Then
                    Dim sTestForm As New SMTForm

                    Dim iStatus As Integer = sTestForm.SetPort(m_KSNETPort, m_KSNETBaudRate)

                    AddHandler sTestForm.btnDCompletion, AddressOf SMTCompletion

                    ' SMTForm is shown only if SetPort returned a positive status; otherwise a
                    ' port warning is shown.
                    If iStatus > 0 Then
                        sTestForm.ShowDialog()
                    Else
                        OKChartCustomMsgBox.OKChartMsgBox("사인패드 COM 포트 설정에 문제가 있습니다.<br/> 설정을 확인하십시오.", MsgBoxStyle.Exclamation, "OKChart", OKChartCustomMsgBox.NoticeLevel.Warninig)
                    End If
                End If
            Case Else
                If m_KSNETCheck = True Then
                    KSNETForm.sTitle = "개인정보동의"

                    Dim iStatus As Integer = m_KSNETForm.SetPort(m_KSNETPort, m_KSNETBaudRate)

                    ' The KSNET dialog opens only if RequestSign returns zero or more; the SetPort
                    ' status plays no part in the decision.
                    If m_KSNETForm.RequestSign() >= 0 Then
                        m_KSNETForm.ShowDialog()
                    Else
                        OKChartCustomMsgBox.OKChartMsgBox("KSNET COM 포트 설정에 문제가 있습니다.<br/> 설정을 확인하십시오.", MsgBoxStyle.Exclamation, "OKChart", OKChartCustomMsgBox.NoticeLevel.Warninig)
                    End If
                End If
        End Select

    End Sub

    ''' <summary>
    ''' An empty Prm_Type means the button path, which asks before overwriting an existing record. A
    ''' pad handler passes "UPDATE" after it has already asked, or "" when no record exists, which
    ''' becomes INSERT here.
    ''' </summary>
    Private Sub SaveData(Optional ByVal Prm_Type As String = "")
        Try
            If G_OKChartCF Is Nothing Then
                OKChartCustomMsgBox.OKChartMsgBox("DB연결에 문제가 있습니다. 확인해 주십시오.", MsgBoxStyle.Exclamation, "OKChart", OKChartCustomMsgBox.NoticeLevel.Warninig)
                Exit Sub
            End If

            ' The event fires after the connection check but before the overwrite prompt and the
            ' empty-signature check, so it also fires for saves that are later cancelled.
            RaiseEvent btnDSave(Me, New EventArgs)
            Dim Type As String

            Dim personAgreeDAO As New ImageSignDAO

            ' Prm_Type decides only when it is non-empty: "" with an existing record prompts, ""
            ' without one inserts, and "UPDATE" skips the prompt.
            If personAgreeDAO.CustomPKCheck(m_CustomPK) > 0 AndAlso Prm_Type.Length = 0 Then
                If OKChartCustomMsgBox.OKChartMsgBox("개인정보 수집 및 동의서가 이미 존재합니다. <br/> 변경하시겠습니까? ", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "OKChart", OKChartCustomMsgBox.NoticeLevel.Information) = MsgBoxResult.Yes Then
                    Type = "UPDATE"
                Else
                    Exit Sub
                End If
            Else
                If Prm_Type.Length = 0 Then
                    Type = "INSERT"
                Else
                    Type = "UPDATE"
                End If

            End If

            m_imgStream = New MemoryStream

            ' The PNG bytes of whatever PictureBox shows are what get stored. That is the drawing
            ' bitmap or an image loaded from the pad or the database.
            PictureBox.Image.Save(m_imgStream, ImageFormat.Png)

            ' Set before the empty check, so a save rejected as unsigned still updates Signimage.
            m_Signimage = PictureBox.Image

            Dim param As New Hashtable

            ' An encoded length equal to an empty canvas's is treated as no signature, as the message
            ' says. Any stroke or loaded image that changes the encoding lets the save go on.
            If m_imgStream.ToArray.Length = EmptySignLength(PictureBox.Image) Then

                OKChartCustomMsgBox.OKChartMsgBox("사인 이미지가 없습니다. 확인해 주십시오.", MsgBoxStyle.Information, "OKChart", OKChartCustomMsgBox.NoticeLevel.Information)
                Exit Sub
            End If


            param.Add("customerpk", m_CustomPK)
            param.Add("RequesterName", m_Name)
            param.Add("RequesterSSN", m_SSN)
            param.Add("Addressee", m_Addressee)
            param.Add("Reg_date", m_RegDate)

            ' Each save stamps version "05", even when an older version was loaded.
            m_SignVersion = "05"


            param.Add("SignVersion", m_SignVersion)

            param.Add("AttorneyName", m_AttorneyName)
            param.Add("AttorneyRalation", m_AttorneyRalation)
            param.Add("AttorneyContact", m_AttorneyContact)

            ' The companion images are added only when those controls are assigned, so the
            ' parameter table may lack these keys.
            If Sign동의함Control IsNot Nothing Then
                Dim mst1 As New MemoryStream

                Sign동의함Control.PictureBox.Image.Save(mst1, ImageFormat.Png)

                param.Add("Sign동의함", mst1.ToArray())

                Sign동의함Control.Signimage = Sign동의함Control.PictureBox.Image
            End If

            If Sign동의안함Control IsNot Nothing Then
                Dim mst2 As New MemoryStream

                Sign동의안함Control.PictureBox.Image.Save(mst2, ImageFormat.Png)

                param.Add("Sign동의안함", mst2.ToArray())

                Sign동의안함Control.Signimage = Sign동의안함Control.PictureBox.Image
            End If

            ' The success message depends on the DAO's Boolean result. Any exception in the method
            ' is shown instead as its full text in a plain MsgBox.
            If personAgreeDAO.InsertPERSONINFOAGREEMENT(Type, param, m_imgStream.ToArray()) Then
                OKChartCustomMsgBox.OKChartMsgBox("저장이 완료되었습니다.", MsgBoxStyle.Information, "OKChart", OKChartCustomMsgBox.NoticeLevel.Information)
            End If

        Catch ex As Exception

            MsgBox(ex.ToString())

        End Try
    End Sub

    ''' <summary>
    ''' After a KSNET pad finishes, this handler reads sign.bmp from the application folder, makes
    ''' white transparent and saves. Declining the overwrite prompt closes the port and the form
    ''' without saving, and Type stays "" when no record exists, so SaveData inserts.
    ''' </summary>
    Private Sub KSNETCompletion()
        Dim personAgreeDAO As New ImageSignDAO

        Dim Type As String = ""

        If personAgreeDAO.CustomPKCheck(m_CustomPK) > 0 Then

            If OKChartCustomMsgBox.OKChartMsgBox("개인정보 수집 및 동의서가 이미 존재합니다. <br/> 변경하시겠습니까? ", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "OKChart", OKChartCustomMsgBox.NoticeLevel.Information) = MsgBoxResult.Yes Then
                Type = "UPDATE"
            Else
                m_KSNETForm.ClosetPort()
                m_KSNETForm.Close()
                Exit Sub
            End If
        End If


        Dim fs As New FileStream(My.Application.Info.DirectoryPath & "\sign.bmp", FileMode.Open, FileAccess.Read)
        ' Copying into a new Bitmap keeps the image independent of fs, which is closed only after
        ' the save.
        Dim bit As New Bitmap(Bitmap.FromStream(fs))

        Dim mst As New MemoryStream

        Dim ColorTrans As Color = Color.White

        bit.MakeTransparent(ColorTrans)
        bit.Save(mst, ImageFormat.Png)

        ' mst is left open because an Image made by FromStream needs its stream for as long as it
        ' is used.
        PictureBox.Image = Bitmap.FromStream(mst)

        SaveData(Type)
        m_KSNETForm.ClosetPort()
        m_KSNETForm.Close()

        fs.Close()

    End Sub

    ''' <summary>
    ''' Does the same conversion and save for a SPECOM pad, but the image arrives as the argument.
    ''' Declining the prompt just returns, and SMTForm is left to the dialog that showed it.
    ''' </summary>
    Private Sub SMTCompletion(Prm_Signimage As Image)
        Try

            Dim personAgreeDAO As New ImageSignDAO

            Dim Type As String = ""

            If personAgreeDAO.CustomPKCheck(m_CustomPK) > 0 Then
                If OKChartCustomMsgBox.OKChartMsgBox("개인정보 수집 및 동의서가 이미 존재합니다. <br/> 변경하시겠습니까? ", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "OKChart", OKChartCustomMsgBox.NoticeLevel.Information) = MsgBoxResult.Yes Then
                    Type = "UPDATE"
                Else
                    Exit Sub
                End If
            End If
            Dim bit As New Bitmap(Prm_Signimage)
            Dim mst As New MemoryStream
            Dim ColorTrans As Color = Color.White

            bit.MakeTransparent(ColorTrans)
            bit.Save(mst, ImageFormat.Png)

            PictureBox.Image = Bitmap.FromStream(mst)
            SaveData(Type)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Returns False when there is no connection, no row or any exception, which is swallowed
    ''' without a message. It returns True after copying the record's fields and images into this
    ''' control and the companion controls. With several rows, each overwrites the last, so the
    ''' final row wins.
    ''' </summary>
    Public Function GetPersonInfoAgreementData(ByVal Prm_CustomPK As Integer) As Boolean
        Try
            If G_OKChartCF Is Nothing Then
                OKChartCustomMsgBox.OKChartMsgBox("DB연결에 문제가 있습니다. 확인해 주십시오.", MsgBoxStyle.Exclamation, "OKChart", OKChartCustomMsgBox.NoticeLevel.Warninig)
                Return False
            End If


            Dim personAgreeDAO As New ImageSignDAO

            Dim ds = personAgreeDAO.PersonInfoAgreementDS(Prm_CustomPK)

            If ds.Tables(0).Rows.Count = 0 Then
                ' With no stored record, the control reports the current version.
                m_SignVersion = "05"
                Return False
            End If

            For Each row In ds.Tables(0).Rows
                m_CustomPK = common.CheckDBNull(row("Customer_PK"))
                m_Name = common.CheckDBNull(row("RequesterName"))
                m_SSN = common.CheckDBNull(row("RequesterSSN"))
                m_Addressee = common.CheckDBNull(row("Addressee"))
                m_RegDate = common.CheckDBNull(row("Reg_date"))

                ' The main SignImage column is cast to bytes directly, while the companion columns
                ' are skipped when DBNull.
                Dim stream As Stream = New MemoryStream(CType(row("SignImage"), Byte()))
                PictureBox.Image = New Bitmap(stream)

                m_Signimage = PictureBox.Image

                ' Stored versions map as follows: empty gives "01", "02" to "04" are kept, and
                ' anything else gives "05". For example, "03" stays "03" and "07" becomes "05".
                If common.CheckDBNull(row("version")) = "" Then

                    m_SignVersion = "01"
                ElseIf common.CheckDBNull(row("version")) = "02" Then
                    m_SignVersion = "02"
                ElseIf common.CheckDBNull(row("version")) = "03" Then
                    m_SignVersion = "03"
                ElseIf common.CheckDBNull(row("version")) = "04" Then
                    m_SignVersion = "04"
                Else
                    m_SignVersion = "05"

                End If

                m_AttorneyName = common.CheckDBNull(row("대리인성명"))
                m_AttorneyRalation = common.CheckDBNull(row("대리인관계"))
                m_AttorneyContact = common.CheckDBNull(row("대리인연락처"))

                If Sign동의함Control IsNot Nothing AndAlso IsDBNull(row("Sign동의함")) = False Then
                    Dim stream1 As Stream = New MemoryStream(CType(row("Sign동의함"), Byte()))

                    Sign동의함Control.PictureBox.Image = New Bitmap(stream1)
                    Sign동의함Control.Signimage = Sign동의함Control.PictureBox.Image
                End If
                If Sign동의안함Control IsNot Nothing AndAlso IsDBNull(row("Sign동의안함")) = False Then
                    Dim stream2 As Stream = New MemoryStream(CType(row("Sign동의안함"), Byte()))

                    Sign동의안함Control.PictureBox.Image = New Bitmap(stream2)
                    Sign동의안함Control.Signimage = Sign동의안함Control.PictureBox.Image
                End If

            Next

            Return True

        Catch ex As Exception

            Return False
        End Try
    End Function

    ''' <summary>
    ''' Reassigning Drawbitmap makes PictureBox show the drawing bitmap again, so strokes drawn
    ''' after a pad or loaded image replace that image rather than adding to it.
    ''' </summary>
    Private Sub drawMyline()
        PictureBox.Image = Drawbitmap

        Drawgraphics.SmoothingMode = SmoothingMode.HighQuality
        Drawgraphics.DrawLine(myPen, xStart, yStart, xEnd, yEnd)

    End Sub

    ''' <summary>
    ''' m_KSNETForm is created in Load and belongs to this control, so it is disposed here.
    ''' </summary>
    Private Sub ImageSignUserControl_Disposed(sender As Object, e As EventArgs) Handles Me.Disposed

        If m_KSNETForm IsNot Nothing Then m_KSNETForm.Dispose()

    End Sub
End Class
