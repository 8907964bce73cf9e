''' <summary>
''' Checks ConfigSettings against files in a temp folder of its own. A missing file is created with
''' defaults, a written value is read back through a new instance, and a file without the settings
''' section throws InvalidOperationException.
''' </summary>
Public Class ConfigSettingsTests
    Private ReadOnly _folder As String = Path.Combine(Path.GetTempPath(), "okcfg-" & Guid.NewGuid().ToString("N"))

    <Fact>
    Public Sub NewFileGetsDefaultsAndKeepsWrittenValue()
        ' Neither the folder nor the file exists yet; the first read creates them with default
        ' values.
        Dim file = Path.Combine(_folder, "Data_User", "OKAdminSetting.config")
        Dim settings As New ConfigSettings(file)

        Assert.Equal("(local)\okchart", settings.ReadSetting(ConfigSettings.ConfigKeyValueLists.ServerName))
        Assert.True(IO.File.Exists(file))

        settings.WriteSetting(ConfigSettings.ConfigKeyValueLists.BackupFolder) = "/tmp/backup/"
        Assert.Equal("/tmp/backup/", New ConfigSettings(file).ReadSetting(ConfigSettings.ConfigKeyValueLists.BackupFolder))
    End Sub

    <Fact>
    Public Sub FileWithoutSectionIsRefused()
        ' This test writes its own file, so the folder has to exist first.
        Directory.CreateDirectory(_folder)
        Dim file = Path.Combine(_folder, "broken.config")
        IO.File.WriteAllText(file, "<Configuration><Other/></Configuration>")

        ' The lambda covers both the constructor and the read, so the exception may come from
        ' either one.
        Assert.Throws(Of InvalidOperationException)(Function() New ConfigSettings(file).ReadSetting(ConfigSettings.ConfigKeyValueLists.ServerName))
    End Sub
End Class
