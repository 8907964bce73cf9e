Imports System.IO
Imports Infragistics.Win.UltraWinGrid

' 사용자 환경설정 저장/읽기 (EnviromentIOForm and its control) on MasterDB.tEnvironmentIO. The VB
' settings go out and back in through the regedit stand-in (stubs/Regedit) on the PATH.
<Collection("SQL Server stand-in")>
Public Class EnviromentIOTests
    Private ReadOnly _standIn As SqlServerStandIn
    Private ReadOnly _form As EnviromentIOForm
    Private ReadOnly _control As Object

    ''' <summary>
    ''' Each test gets its own empty temp folder as SystemDrive, and the Regedit stub folder is put
    ''' first on PATH so that a program of that name is found there before anywhere else. The table
    ''' is emptied, so the row a test saves is the only one it reads back.
    ''' </summary>
    Public Sub New(standIn As SqlServerStandIn)
        _standIn = standIn
        Dim drive = Path.Combine(Path.GetTempPath(), "envio-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(drive)
        Environment.SetEnvironmentVariable("SystemDrive", drive)
        Environment.SetEnvironmentVariable("PATH", Path.Combine(standIn.RepoRoot, "stubs", "Regedit") & Path.PathSeparator & Environment.GetEnvironmentVariable("PATH"))
        Sql(standIn, "MasterDB", "DELETE FROM tEnvironmentIO")
        ' Shown runs the form's Load and answers any boxes it opens before the control field is
        ' read by name.
        _form = Shown(New EnviromentIOForm With {.FullConnectionFactory = Factory(standIn)})
        _control = Field(Of Object)(_form, "EnviromentIOUserControl")
    End Sub

    ''' <summary>
    ''' Fills the description with a fixed text and the password, writes both through their bindings
    ''' to the bound row, then runs the named save handler and returns the texts of the boxes it
    ''' opened.
    ''' </summary>
    Private Function Saved(ByVal handler As String, ByVal password As String) As String
        Type(Field(Of Control)(_control, "txt설명"), "포맷 전")
        Type(Field(Of Control)(_control, "txt암호저장"), password)
        Return Click(_control, handler)
    End Function

    Private Function Read(ByVal fileName As String, ByVal password As String) As String
        Dim grid = Field(Of UltraGrid)(_control, "ugrdFileList")
        ' First throws when no row has this FileName, so the file must already have been saved for
        ' the grid to list it.
        grid.Rows.Cast(Of UltraGridRow)().First(Function(r) CStr(r.Cells("FileName").Value) = fileName).Activated = True
        Type(Field(Of Control)(_control, "txt암호불러오기"), password)
        Return Click(_control, "btn불러오기_Click")
    End Function

    <Fact>
    Public Sub SettingsGoOutAndComeBackThroughRegedit()
        ' A known VB setting is written first, so the export has a key and value to carry.
        SaveSetting("Ok Chart", "ControlsDataTest", "Port", "COM3")
        Try
            Assert.Contains("저장을 완료했습니다", Saved("btnReg설정저장_Click", "1234"))
            Dim stored = Rows(_standIn, "MasterDB", "SELECT FileName, FileDescription, FileIO FROM tEnvironmentIO").Rows(0)
            Assert.Equal("환경설정", stored("FileName"))
            ' FileIO holds the export as UTF-16 bytes, so it is decoded with Encoding.Unicode
            ' before the quoted "Port"="COM3" pair is looked for.
            Assert.Contains("""Port""=""COM3""", Text.Encoding.Unicode.GetString(CType(stored("FileIO"), Byte())))

            ' With the setting deleted, a value that comes back later can only have come from the
            ' stored row.
            DeleteSetting("Ok Chart", "ControlsDataTest")
            Assert.Contains("파일암호가 틀립니다", Read("환경설정", "9999"))
            ' The wrong password must restore nothing, so Port is still empty.
            Assert.Equal("", GetSetting("Ok Chart", "ControlsDataTest", "Port", ""))
            Assert.Contains("읽기를 완료했습니다", Read("환경설정", "1234"))
            Assert.Equal("COM3", GetSetting("Ok Chart", "ControlsDataTest", "Port", ""))
        Finally
            ' DeleteSetting runs only when the key is still there, so a failure before the read
            ' leaves no setting behind and nothing is deleted twice.
            If GetSetting("Ok Chart", "ControlsDataTest", "Port", "") <> "" Then DeleteSetting("Ok Chart", "ControlsDataTest")
        End Try
    End Sub

    <Fact>
    Public Sub MedicineAndSMSFilesAreStoredReadBackAndDeleted()
        Dim folder = Field(Of String)(_control, "m_XMLDirectory").Replace("\", "/")
        Assert.Contains("MedicinesEnvironment.xml 파일이 없습니다", Saved("btn복용관리설정저장_Click", "a"))
        File.WriteAllText(folder & "MedicinesEnvironment.xml", "<Medicines/>")
        File.WriteAllText(folder & "SMSEnvironment.xml", "<SMS><ServerUrl>http://127.0.0.1:9/</ServerUrl></SMS>")
        Assert.Contains("저장을 완료했습니다", Saved("btn복용관리설정저장_Click", "a"))
        Assert.Contains("저장을 완료했습니다", Saved("btnSMS설정저장_Click", "b"))
        File.Delete(folder & "MedicinesEnvironment.xml")
        File.Delete(folder & "SMSEnvironment.xml")

        Assert.Contains("읽기를 완료했습니다", Read("복용관리", "a"))
        Assert.Equal("<Medicines/>", File.ReadAllText(folder & "MedicinesEnvironment.xml"))
        Assert.Contains("읽기를 완료했습니다", Read("SMS", "b"))
        Assert.Contains("127.0.0.1:9", File.ReadAllText(folder & "SMSEnvironment.xml"))

        Assert.Contains("삭제하시겠습니까", Click(_control, "btn삭제_Click", DialogResult.Yes))
        Assert.Equal("복용관리", Rows(_standIn, "MasterDB", "SELECT FileName FROM tEnvironmentIO").Rows.Cast(Of DataRow).Single()(0))
        _form.Close()
    End Sub
End Class
