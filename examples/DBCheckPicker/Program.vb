''' <summary>
''' The caller's part of OKChartDBCheck's server picker: the picker sweeps the LAN and lists the PCs
''' that answer as servers; this prints what it returns ("IP\OKCHART,port" on 확인, "" on 취소).
''' </summary>
Module Program
    <STAThread>
    Sub Main()
        Console.WriteLine("""{0}""", New PRIRERIO.OKChart.OKChartDBCheck.frmMain().fc_OKchartDBString())
    End Sub
End Module
