Imports MELNOLIA.FileCompression

''' <summary>
''' Zips a source folder that has a subfolder into an archive named with a .config extension, then
''' extracts it into a new folder. Both files must come back with their text and their subfolder.
''' Progress reads 50, 100, 50, 100: with two files it reaches 50 after the first and 100 after the
''' second, once while zipping and once while extracting.
''' </summary>
Public Class ZipTests
    <Fact>
    Public Sub FolderZipsAndExtractsWithProgress()
        Dim source = TestRoot.NewFolder("zipsrc")
        Directory.CreateDirectory(Path.Combine(source, "sub"))
        IO.File.WriteAllText(Path.Combine(source, "MasterDB.bak"), "master")
        IO.File.WriteAllText(Path.Combine(source, "sub", "일반.bak"), "basic")
        Dim archive = Path.Combine(TestRoot.NewFolder("zip"), "2026-12-15(관리툴).config")
        Dim target = Path.Combine(TestRoot.NewFolder("zipout"), "RestoreTmp")

        Dim zip As New Zip
        Dim labels As New List(Of String)
        Dim percents As New List(Of Integer)
        AddHandler zip.OnZipLabel, Sub(s, name) labels.Add(name)
        AddHandler zip.OnZipProgress, Sub(s, percent) percents.Add(percent)
        zip.AddFilesToZip(archive, source, "*.*", True, "")
        zip.ExtractZip(archive, target, "*.*", "")

        Assert.Equal("master", IO.File.ReadAllText(Path.Combine(target, "MasterDB.bak")))
        Assert.Equal("basic", IO.File.ReadAllText(Path.Combine(target, "sub", "일반.bak")))
        ' The labels are sorted before comparing, and two labels are expected in all.
        Assert.Equal({"MasterDB.bak", "일반.bak"}, labels.OrderBy(Function(n) n).ToArray())
        Assert.Equal({50, 100, 50, 100}, percents.ToArray())
    End Sub
End Class
