Imports C1.C1Preview

Namespace CustomC1PrintPreviewControl
    ''' <summary>
    ''' Composes a slip from C1 render objects and prints it on a POS (receipt) printer without preview.
    ''' Plainest form, enough for its callers to run: the printing itself belongs to the device work
    ''' (issue 20), so Print2POSPrinter prints nothing yet.
    ''' </summary>
    Public Class UDPC1PrintDocumentManager4POS
        ''' <summary>The slip's contents, in order.</summary>
        Public ReadOnly Property P출력내용 As New RenderArea()
        ''' <summary>Paper width, e.g. "150mm" ("" keeps the printer's own).</summary>
        Public Property P용지출력너비 As String = ""

        Public Sub Print2POSPrinter(ByVal printerName As String)
        End Sub
    End Class
End Namespace
