Imports System.IO
Imports System.IO.Compression

Namespace FileCompression
''' <summary>
''' Zips a folder into one archive and extracts an archive into a folder, with the framework's
''' System.IO.Compression. Archives are written without a password: the callers pass "".
''' </summary>
Public Class Zip

    ''' <summary>
    ''' Percent (0 to 100) of the files done so far.
    ''' </summary>
    Public Event OnZipProgress(ByVal sender As Object, ByVal percent As Integer)
    ''' <summary>
    ''' Name of the file being added to the archive.
    ''' </summary>
    Public Event OnZipLabel(ByVal sender As Object, ByVal name As String)

    ''' <summary>
    ''' Adds the files of sourceFolder that match fileFilter (with its subfolders when recurse is
    ''' True) to a new archive zipPath. Entry names are relative to sourceFolder.
    ''' </summary>
    Public Sub AddFilesToZip(ByVal zipPath As String, ByVal sourceFolder As String, ByVal fileFilter As String, ByVal recurse As Boolean, ByVal password As String)
        Dim folder As New DirectoryInfo(sourceFolder)
        Dim files As FileInfo() = folder.GetFiles(fileFilter, If(recurse, SearchOption.AllDirectories, SearchOption.TopDirectoryOnly))

        Using archive As ZipArchive = ZipFile.Open(zipPath, ZipArchiveMode.Create)
            For i As Integer = 0 To files.Length - 1
                RaiseEvent OnZipLabel(Me, files(i).Name)
                Dim entryName As String = files(i).FullName.Substring(folder.FullName.TrimEnd(Path.DirectorySeparatorChar).Length + 1)
                archive.CreateEntryFromFile(files(i).FullName, entryName.Replace(Path.DirectorySeparatorChar, "/"c))
                RaiseEvent OnZipProgress(Me, CInt((i + 1) * 100 / files.Length))
            Next
        End Using
    End Sub

    ''' <summary>
    ''' Extracts the entries of zipPath that match fileFilter into targetFolder, which is created
    ''' when missing. Existing files are overwritten.
    ''' </summary>
    Public Sub ExtractZip(ByVal zipPath As String, ByVal targetFolder As String, ByVal fileFilter As String, ByVal password As String)
        Using archive As ZipArchive = ZipFile.OpenRead(zipPath)
            Dim entries As List(Of ZipArchiveEntry) = archive.Entries.Where(Function(en) en.Name <> "" AndAlso en.Name Like fileFilter.Replace("*.*", "*")).ToList

            For i As Integer = 0 To entries.Count - 1
                Dim target As String = Path.Combine(targetFolder, entries(i).FullName.Replace("/"c, Path.DirectorySeparatorChar))
                Directory.CreateDirectory(Path.GetDirectoryName(target))
                entries(i).ExtractToFile(target, True)
                RaiseEvent OnZipProgress(Me, CInt((i + 1) * 100 / entries.Count))
            Next
        End Using
    End Sub

End Class
End Namespace
