''' <summary>
''' The receipt printer, chosen among OK차트's device settings
''' (HKCU\Software\VB and VBA Program Settings\Ok Chart\Printer\ReceiptPrinter).
''' </summary>
Friend Class ReceiptPrinter
    ''' <summary>The receipt printer's name; "" when none is set (the print then goes to the default printer).</summary>
    Friend Shared Function GetReciptPrintDeviceName() As String
        Return GetSetting("Ok Chart", "Printer", "ReceiptPrinter", "")
    End Function
End Class
