''' <summary>
''' The settings file and the program folders are rooted at %SystemDrive% where there are no drive
''' letters (FilePathSupportBase): every test of this assembly roots them in one temp folder. The
''' tests share that settings file, so they run one at a time.
''' </summary>
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Friend Module TestRoot
    Friend ReadOnly Folder As String = MakeRoot()

    Private Function MakeRoot() As String
        Dim root = Path.Combine(Path.GetTempPath(), "oksupport-" & Guid.NewGuid().ToString("N"))
        Environment.SetEnvironmentVariable("SystemDrive", root)
        Return root
    End Function

    Friend Function NewFolder(name As String) As String
        Return Directory.CreateDirectory(Path.Combine(Folder, name & "-" & Guid.NewGuid().ToString("N"))).FullName
    End Function
End Module
