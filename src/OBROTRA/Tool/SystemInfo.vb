Imports System.Drawing.Printing

Namespace Tool
    ''' <summary>이 컴퓨터의 시스템 정보.</summary>
    Public Class SystemInfo
        ''' <summary>기본 프린터 이름 (없으면 "").</summary>
        Public Shared Function GetDefaultPrinterName() As String
            Return If(New PrinterSettings().PrinterName, "")
        End Function
    End Class
End Namespace
