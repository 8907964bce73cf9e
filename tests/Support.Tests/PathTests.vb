''' <summary>
''' Checks how DBNameSupportBase builds .mdf, .ldf and .bak paths from a folder that is passed in or
''' read from the settings. It also checks that FilePathSupportBase places the program folders under
''' the test root, and that its data-folder check notices a single missing file.
''' </summary>
Public Class PathTests
    ''' <summary>
    ''' Reading TestRoot.Folder runs MakeRoot on first use, which sets SystemDrive before any
    ''' FilePathSupportBase is built.
    ''' </summary>
    Private ReadOnly _root As String = TestRoot.Folder

    <Fact>
    Public Sub DataAndBackupFilePathsWithAndWithoutTrailingSeparator()
        Dim names As New DBNameSupportBase
        Dim sep = Path.DirectorySeparatorChar

        ' The folder gives the same path with or without a trailing separator; one separator is
        ' added only when it is missing.
        Assert.Equal("/srv/d/BasicPx.mdf", names.GetDBFilePathNameForMDF("BasicPx", "/srv/d"))
        ' The indexed default member, given a name and a folder, gives the same .mdf path.
        Assert.Equal("/srv/d/BasicPx.mdf", names("BasicPx", "/srv/d" & sep))
        Assert.Equal("/srv/d/BasicPx.ldf", names.GetDBFilePathNameForLDF("BasicPx", "/srv/d" & sep))
        Assert.Equal("/srv/b/MasterDB.bak", names.GetBackupFilePathNameForBak("MasterDB", "/srv/b"))
        Assert.Equal("/srv/b/", names.GetBackupFolderPath("/srv/b"))
        ' An empty database name gives an empty string, not a path made of the folder alone.
        Assert.Equal(String.Empty, names.GetDBFilePathNameForMDF(""))
    End Sub

    <Fact>
    Public Sub PathsFromTheSettings()
        Dim xml As New XMLSupportBase
        ' These setters go to the shared settings file, and the DBNameSupportBase created
        ' afterwards reads them back.
        xml.DatabaseFolderNameXML = "/srv/data/"
        xml.BackupFolderNameXML = "/srv/bak"
        xml.BackupSecondFolderNameXML = "/mnt/bak2/"

        Dim names As New DBNameSupportBase
        Assert.Equal("/srv/data/MastAdd.mdf", names.GetDBFilePathNameForMDF("MastAdd"))
        Assert.Equal("/srv/data/MastAdd.ldf", names.GetDBFilePathNameForLDF("MastAdd"))
        ' A backup folder set without a trailing separator comes back with one.
        Assert.Equal("/srv/bak/", names.GetBackupFolderPath())
        Assert.Equal("/srv/bak/MastAdd.bak", names.GetBackupFilePathNameForBak("MastAdd"))
        Assert.Equal("/mnt/bak2/MastAdd.bak", names.Get2ndBackupPathNameForBak("MastAdd"))
    End Sub

    <Fact>
    Public Sub ProgramFoldersAreRootedAtTheSystemDrive()
        Dim paths As New FilePathSupportBase
        Assert.Equal(Path.Combine(_root, "OKChartNET", "Program_DBManager") & "/", paths.OKAdminFullFilePath)
        Assert.Equal(Path.Combine(_root, "OKChartNET", "Update") & "/", paths.OKChartUpdateFullFolder)
    End Sub

    <Fact>
    Public Sub CheckAllDataExistsInDataFolderFindsOneMissingFile()
        Dim folder = TestRoot.NewFolder("data")
        ' Every enum name gets an .mdf and all but RecData get an .ldf, so exactly one file is
        ' missing until RecData.ldf is written below.
        For Each name In [Enum].GetNames(GetType(OKChartDatabaseNames))
            IO.File.WriteAllText(Path.Combine(folder, name & ".mdf"), "")
            If name <> "RecData" Then IO.File.WriteAllText(Path.Combine(folder, name & ".ldf"), "")
        Next
        ' Friend in MELNOLIA and called by nothing yet: reached the way a caller inside MELNOLIA would.
        Dim check = GetType(FilePathSupportBase).GetMethod("CheckAllDataExistsInDataFolder", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)

        Assert.False(CBool(check.Invoke(New FilePathSupportBase, {GetType(OKChartDatabaseNames), folder})))
        IO.File.WriteAllText(Path.Combine(folder, "RecData.ldf"), "")
        Assert.True(CBool(check.Invoke(New FilePathSupportBase, {GetType(OKChartDatabaseNames), folder})))
    End Sub
End Class
