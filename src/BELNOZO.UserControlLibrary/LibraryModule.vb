Public Module LibraryModule
    ''' <summary>
    ''' Shared by this library; DAO constructors read it, so set it first.
    ''' </summary>
    Public G_OKChartCF As OBROTRA.DBConnection.DBConnectionFactory

    ''' <summary>
    ''' The PNG length of an empty canvas of the image's size (897 bytes at the sign controls'
    ''' design size with Windows' encoder): a signature saved at that length has no strokes.
    ''' </summary>
    Friend Function EmptySignLength(ByVal Prm_Image As Image) As Integer
        Using blank As New Bitmap(Prm_Image.Width, Prm_Image.Height), png As New IO.MemoryStream
            blank.Save(png, System.Drawing.Imaging.ImageFormat.Png)
            Return CInt(png.Length)
        End Using
    End Function


End Module
