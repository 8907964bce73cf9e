Imports System.Drawing.Printing
Imports C1.C1Preview

Namespace CustomC1PrintPreviewControl
    ''' <summary>
    ''' Composes a slip from C1 render objects and prints it on a POS (receipt) printer, or any
    ''' printer by name, without preview: the texts one under another, on one page as long as they
    ''' are. The slip is laid out as an image at 200 dpi and printed as such.
    ''' </summary>
    Public Class UDPC1PrintDocumentManager4POS
        ''' <summary>The slip's contents, in order.</summary>
        Public ReadOnly Property P출력내용 As New RenderArea()
        ''' <summary>Paper width, e.g. "150mm" ("" keeps the printer's own).</summary>
        Public Property P용지출력너비 As String = ""

        Private Const Dpi As Integer = 200

        ''' <summary>Prints on the named printer ("" is the default printer).</summary>
        Public Sub Print2POSPrinter(ByVal printerName As String)
            Using doc As New PrintDocument()
                If printerName <> "" Then doc.PrinterSettings.PrinterName = printerName
                doc.PrintController = New StandardPrintController()

                Dim width As Integer = doc.DefaultPageSettings.PaperSize.Width ' 1/100 inch
                If P용지출력너비.EndsWith("mm") Then width = CInt(Val(P용지출력너비) / 25.4 * 100)
                ' Laid out in pixels at Dpi, with the fonts sized in pixels too.
                Dim margin As Single = 0.2F * Dpi
                Dim textWidth As Single = width / 100.0F * Dpi - 2 * margin
                Dim fonts As New List(Of Font)
                Dim heights As New List(Of Single)
                Using probe As New Bitmap(1, 1), g As Graphics = Graphics.FromImage(probe)
                    For Each item As RenderText In P출력내용.Children
                        fonts.Add(New Font(item.Font.FontFamily, item.Font.SizeInPoints * Dpi / 72, item.Font.Style, GraphicsUnit.Pixel))
                        heights.Add(g.MeasureString(item.Text, fonts.Last(), CInt(textWidth), Format(item)).Height)
                    Next
                End Using

                Using slip As New Bitmap(width * Dpi \ 100, CInt(heights.Sum() + 2 * margin))
                    slip.SetResolution(Dpi, Dpi)
                    Using g As Graphics = Graphics.FromImage(slip)
                        g.Clear(Color.White)
                        Dim y As Single = margin
                        For i As Integer = 0 To P출력내용.Children.Count - 1
                            Dim item = DirectCast(P출력내용.Children(i), RenderText)
                            g.DrawString(item.Text, fonts(i), Brushes.Black, New RectangleF(margin, y, textWidth, heights(i)), Format(item))
                            y += heights(i)
                        Next
                    End Using

                    doc.DefaultPageSettings.PaperSize = New PaperSize("POS", width, slip.Height * 100 \ Dpi)
                    doc.DefaultPageSettings.Margins = New Margins(0, 0, 0, 0)
                    AddHandler doc.PrintPage, Sub(sender As Object, e As PrintPageEventArgs)
                                                  e.Graphics.DrawImage(slip, New RectangleF(0, 0, slip.Width * 100.0F / Dpi, slip.Height * 100.0F / Dpi))
                                              End Sub
                    doc.Print()
                End Using
            End Using
        End Sub

        Private Shared Function Format(ByVal item As RenderText) As StringFormat
            Dim sf As New StringFormat()
            If item.TextAlignHorz = AlignHorzEnum.Center Then sf.Alignment = StringAlignment.Center
            If item.TextAlignHorz = AlignHorzEnum.Right Then sf.Alignment = StringAlignment.Far
            Return sf
        End Function
    End Class
End Namespace
