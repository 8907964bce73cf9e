''' <summary>
''' Hosts the KSNET terminal printer's ActiveX control (AxKSNetPrinter); never shown.
''' </summary>
Friend Class FormKSNETPrinter
    Inherits System.Windows.Forms.Form

    Friend WithEvents AxKSNetPrinter As New AxKSNetPrinterLib.AxKSNetPrinter()

    Public Sub New()
        Me.Controls.Add(Me.AxKSNetPrinter)
    End Sub
End Class
