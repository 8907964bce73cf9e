''' <summary>
''' OKAdmin의 시작점: MainForm이 자체 스플래시를 띄우므로 MainForm만 실행한다.
''' </summary>
Module Program
    <STAThread>
    Sub Main()
        Application.EnableVisualStyles()
        Application.Run(New MainForm())
    End Sub
End Module
