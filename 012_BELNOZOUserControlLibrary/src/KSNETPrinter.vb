''' <summary>
''' Helpers for printing on the KSNET terminal printer (plainest form; the device work is issue 20).
''' </summary>
Friend Module KSNETPrinter
    ''' <summary>Readies the printer: its port is set up by the ActiveX control itself.</summary>
    Friend Sub KSNETPrinter_Init(ByVal AxPrinter As AxKSNetPrinterLib.AxKSNetPrinter)
    End Sub

    ''' <summary>Prints a rule line.</summary>
    Friend Sub KSNETPrinter_PrintLine(ByVal AxPrinter As AxKSNetPrinterLib.AxKSNetPrinter)
        AxPrinter.PrintString(StrDup(40, "-") & vbNewLine, 1)
    End Sub

    Friend Sub KSNETPrinter_ShowMsg()
        OBROTRA.OKChart.Tool.OKChartCustomMsgBox.OKChartMsgBox("출력하였습니다.", MsgBoxStyle.Information, "OKChart")
    End Sub
End Module
