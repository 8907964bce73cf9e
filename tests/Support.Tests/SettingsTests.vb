''' <summary>
''' Writes settings through one XMLSupportBase and reads them through another, so the values pass
''' through the shared settings file under the test root. It also checks where that file lies, that
''' the database folder in the settings becomes FilePathSupportBase's DBFullFilePath, and that ZIP
''' and rar backup extensions fall back to "config".
''' </summary>
Public Class SettingsTests
    Private ReadOnly _root As String = TestRoot.Folder

    <Fact>
    Public Sub PropertiesAreWrittenToAndReadFromTheSettingsFile()
        Dim written As New XMLSupportBase
        written.BackupFolderNameXML = "/srv/okbackup/"
        written.UseBackupSecondFolderNameXML = True
        written.ScheduleBackupFrequencyXML = "매주"

        Dim file = Path.Combine(_root, "OKChartNET", "Data_User", "OKAdminSetting.config")
        Assert.Equal(file, New FilePathSupportBase().OKAdminConfigSettingFileName)
        Assert.Contains("<section name=""ScheduleBackupFrequncy"" value=""매주"" />", IO.File.ReadAllText(file))

        Dim read As New XMLSupportBase
        Assert.Equal("/srv/okbackup/", read.BackupFolderNameXML)
        Assert.True(read.UseBackupSecondFolderNameXML)
        ' The server name is never set here, so its default is read.
        Assert.Equal("(local)\okchart", read.ServerNameXML)
    End Sub

    <Fact>
    Public Sub DatabaseFolderSetInTheSettingsIsTheFolderOfTheDataFiles()
        Dim xml As New XMLSupportBase
        xml.DatabaseFolderNameXML = "/srv/okdata"

        ' The folder is set without a trailing separator, and DBFullFilePath adds one.
        Assert.Equal("/srv/okdata" & Path.DirectorySeparatorChar, New FilePathSupportBase().DBFullFilePath)
    End Sub

    <Fact>
    Public Sub BackupExtensionRefusesZipAndRar()
        Dim xml As New XMLSupportBase
        xml.BackupFileExtensionXML = "ZIP"
        ' The refused value is not kept; the property then reads "config".
        Assert.Equal("config", xml.BackupFileExtensionXML)

        xml.BackupFileExtensionXML = "okb"
        Assert.Equal("okb", xml.BackupFileExtensionXML)

        ' A file edited by hand is held to the same rule on read.
        Dim config As New MELNOLIA.OKCHART.OKAdmin.XMLConfigManager.ConfigSettings(New FilePathSupportBase().OKAdminConfigSettingFileName)
        ' Writes "rar" into the file directly, so the property setter is bypassed.
        config.WriteSetting(MELNOLIA.OKCHART.OKAdmin.XMLConfigManager.ConfigSettings.ConfigKeyValueLists.BackupFileNameExtension) = "rar"
        Assert.Equal("config", xml.BackupFileExtensionXML)
    End Sub
End Class
