' Drives a signature pad through native library calls and shows the captured signature. When the
' form is shown, or the reset button is clicked, RequestSign asks the pad for a signature and
' loads the returned bytes into the picture box. The completion button passes the picture box's
' image to the parent through btnDCompletion and closes the form. Closing always tries to release
' the serial port. The form never calls SetPort itself.
Imports System.IO
Imports System.Runtime.InteropServices

Public Class SMTForm

    Public Event btnDCompletion(ByVal Prm_Signimage As Image)            ' 사인패드에 서명 완료 후 완료버튼 클릭할 경우 발생시킴(부모폼에 특정 이벤트 발생)

#Region "[DLL호출 function]"  ' SMT 사인패드 함수

    <DllImport("SMTInfoAgreeSignDLL.dll", CharSet:=CharSet.Ansi, EntryPoint:="SMT_SerialOpen")> _
     Public Shared Function SMT_SerialOpen(ByVal nPort As Int32, ByVal nBps As Int32) As Int32
    End Function

    '통신포트Close(Application UnLoad된 후 반드시 실행)
    <DllImport("SMTInfoAgreeSignDLL.dll", CharSet:=CharSet.Ansi, EntryPoint:="SMT_SerialClosed")> _
         Public Shared Function SMT_SerialClosed() As Integer
    End Function

    '서명요청
    <DllImport("SMTInfoAgreeSignDLL.dll", CharSet:=CharSet.Ansi, EntryPoint:="SMT_Sign_Info_SndRcv")> _
     Public Shared Function SMT_Sign_Info_SndRcv(ByVal nType As Int32, ByVal strLine1 As String, ByVal strLine2 As String, _
        ByVal strLine3 As String, ByVal strLine4 As String, ByVal strImgFileNm As String, ByVal strOutData() As Byte) As Int32
    End Function
#End Region

    Public Const BMP_TYPE_FILE As Int32 = 1
    Public Const BMP_TYPE_DATA As Int32 = 2
    Public Const BMP_TYPE_DATA_STRING As Int32 = 3
    Public Const BMP_TYPE_DATA_BASE64 As Int32 = 4
    Public Const BMP_TYPE_FILE_DATA As Int32 = 5
    Public Const BMP_TYPE_FILE_DATA_STRING As Int32 = 6
    Public Const BMP_TYPE_FILE_DATA_BASE64 As Int32 = 7

#Region "[API Public Function]"


    Public Shared sTitle As String = "개인정보동의"

#End Region


#Region "[Internal Function & Sub]"

    Friend Function SetPort(ByVal Prm_PortNum As Int32, ByVal Prm_BaudRate As Int32) As Integer
        Try
            ' Returns the native open result, or -1 if the call throws.
            SetPort = SMT_SerialOpen(Prm_PortNum, Prm_BaudRate)
        Catch ex As Exception
            SetPort = -1
        End Try
    End Function

    Friend Sub ClosetPort()
        SMT_SerialClosed()
    End Sub

    Friend Function RequestSign() As Integer
        RequestSign = -1

        Try
            Dim sImagePath As String = My.Application.Info.DirectoryPath & "\sign.bmp"
            ' The array bound &H1FFF gives indices 0 to 8191, an 8192-byte buffer that the native
            ' call fills with the image bytes.
            Dim strImageByte(&H1FFF&) As Byte
            Dim strImageBase64(&HFFF&) As Byte
            Dim nRtn As Int32 = 0
            ' Type 2 equals BMP_TYPE_DATA. sTitle goes on the first display line and lines two to
            ' four are sent blank.
            nRtn = SMT_Sign_Info_SndRcv(2, sTitle, "", "", "", sImagePath, strImageByte)

            ' On a negative result the function still returns -1 and the picture box keeps its
            ' current image.
            If nRtn < 0 Then Exit Function

            Dim convertimage As System.Drawing.Image

            ' FromStream throws if the buffer does not hold a readable image, and the catch turns
            ' that into -1.
            convertimage = System.Drawing.Image.FromStream(New MemoryStream(strImageByte))

            Me.PictureBox.Image = convertimage

            RequestSign = nRtn
        Catch ex As Exception
            RequestSign = -1
        End Try

    End Function

#End Region



    Private Sub SMTForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    End Sub

    Private Sub SMTForm_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        RequestSign()
    End Sub

    Private Sub btn초기화_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn초기화.Click
        ' Clearing first means a failed re-request leaves the box empty, not showing the old
        ' signature.
        Me.PictureBox.Image = Nothing
        Me.PictureBox.Refresh()
        RequestSign()
    End Sub
    Private Sub SMTForm_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        Try
            ' Errors are swallowed so the form still closes.
            ClosetPort()
        Catch ex As Exception
        End Try
    End Sub


    Private Sub btn완료_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn완료.Click
        ' The image may be Nothing if no request succeeded.
        RaiseEvent btnDCompletion(Me.PictureBox.Image)
        Me.Close()
    End Sub


End Class
