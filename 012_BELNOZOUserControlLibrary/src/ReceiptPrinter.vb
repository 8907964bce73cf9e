''' <summary>
''' The receipt printer. Where the host keeps its name is not in the tree (device work, issue 20);
''' until then there is none and the name is "".
''' </summary>
Friend Class ReceiptPrinter
    Friend Shared Function GetReciptPrintDeviceName() As String
        Return ""
    End Function
End Class
