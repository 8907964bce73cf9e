Namespace SMSManagerUtill
    ''' <summary>
    ''' 바이트로 받은 이미지(MMS 이미지)를 보여준다.
    ''' </summary>
    Public Class ImageDetailForm

        Public WriteOnly Property ByteArray As Byte()
            Set(ByVal value As Byte())
                picImage.Image = Image.FromStream(New MemoryStream(value))
            End Set
        End Property

    End Class
End Namespace
