''' <summary>
''' A hidden window that is never shown: its handle is given to ksnetcomm.dll (CATAsyncOpen) so the
''' terminal's replies can be posted to it.
''' </summary>
Friend Class ShadowForm
    Inherits System.Windows.Forms.Form
End Class
