''' <summary>
''' Helpers for printing on the KSNET terminal printer (the card terminal's own printer).
''' </summary>
Friend Module KSNETPrinter
    ''' <summary>Opens the printer on the card terminal's port and speed from the user settings.</summary>
    Friend Sub KSNETPrinter_Init(ByVal AxPrinter As AxKSNetPrinterLib.AxKSNetPrinter)
        Dim SvcInfo As New OBROTRA.OKChart.Tool.UserSetting.VB6OKChartUserSetting
        AxPrinter.OpenPort(SvcInfo.KSNETPortNum, SvcInfo.KSNETPortSpeed)
    End Sub

    ''' <summary>Prints a rule line.</summary>
    Friend Sub KSNETPrinter_PrintLine(ByVal AxPrinter As AxKSNetPrinterLib.AxKSNetPrinter)
        AxPrinter.PrintString(StrDup(40, "-") & vbNewLine, 1)
    End Sub

    Friend Sub KSNETPrinter_ShowMsg()
        OBROTRA.OKChart.Tool.OKChartCustomMsgBox.OKChartMsgBox("출력하였습니다.", MsgBoxStyle.Information, "OKChart")
    End Sub
End Module
