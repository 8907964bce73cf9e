' Builds full paths for a database's data (.mdf), log (.ldf) and backup (.bak) files by joining a
' folder, the database name and a fixed extension. Every builder takes an optional folder; when it
' is Nothing, the folder comes from configuration. The database folder is read through a
' FilePathSupportBase created on first use, and the first or second backup folder through a new
' XMLSupportBase made on each call. The OS separator is added between folder and name only when
' the folder does not already end in it, so "D:\Data" and "D:\Data\" give the same result.
Namespace OKCHART.OKAdmin.Support
Public Class DBNameSupportBase

    ''' <summary>
    ''' Created on first use by FilePathSupport and reused for this instance's lifetime; only the
    ''' helper object is kept, since DBFullFilePath re-reads the settings file on every access.
    ''' </summary>
    Private _filePathSupport As FilePathSupportBase
    Private ReadOnly Property FilePathSupport() As FilePathSupportBase
        Get
            If _filePathSupport Is Nothing Then
                _filePathSupport = New FilePathSupportBase
            End If
            Return _filePathSupport
        End Get
    End Property

    ''' <summary>
    ''' Default property, so an instance can be indexed directly with a database name. An empty name
    ''' returns an empty string. Example: "Main" with "D:\Data" gives "D:\Data\Main.mdf", and
    ''' "D:\Data\" gives the same path, because the separator (\ on Windows, / on Linux) is never doubled.
    ''' </summary>
    Default Public ReadOnly Property GetDBFilePathNameForMDF(ByVal dbName As String, Optional ByVal dbFilePath As String = Nothing) As String
        Get
            ' In VB, comparing Nothing to String.Empty with = is True, so a Nothing name also
            ' returns an empty string instead of failing further down.
            If dbName = String.Empty Then
                Return String.Empty
            End If

            Dim dbFullFilepathName As String = String.Empty

            ' Only Nothing selects the configured folder. An explicit folder is used as given and
            ' must be non-empty, because Last on an empty string throws InvalidOperationException.
            If dbFilePath Is Nothing Then
                ' DBFullFilePath already ends in the separator, so the first branch below is the
                ' one normally taken here.
                Dim folderDB As String = FilePathSupport.DBFullFilePath
                If folderDB.Last.ToString = IO.Path.DirectorySeparatorChar Then
                    dbFullFilepathName = folderDB & dbName
                Else
                    dbFullFilepathName = folderDB & IO.Path.DirectorySeparatorChar & dbName
                End If

            Else
                If dbFilePath.Last.ToString = IO.Path.DirectorySeparatorChar Then
                    dbFullFilepathName = dbFilePath & dbName
                Else
                    dbFullFilepathName = dbFilePath & IO.Path.DirectorySeparatorChar & dbName
                End If

            End If

            Return dbFullFilepathName & FilePathSupportBase.DB_TAIL_MDF

        End Get
    End Property

    ''' <summary>
    ''' Does the same lookup and joining as the default MDF property and differs only in the ".ldf"
    ''' extension, e.g. "Main" with "D:\Data" gives "D:\Data\Main.ldf".
    ''' CheckAllDataExistsInDataFolder calls both with the same arguments, so the two files for a
    ''' name are expected side by side.
    ''' </summary>
    Public ReadOnly Property GetDBFilePathNameForLDF(ByVal dbName As String, Optional ByVal dbFilePath As String = Nothing) As String
        Get
            If dbName = String.Empty Then
                Return String.Empty
            End If

            Dim dbFullFilepathName As String = String.Empty
            If dbFilePath Is Nothing Then
                Dim folderDB As String = FilePathSupport.DBFullFilePath
                If folderDB.Last.ToString = IO.Path.DirectorySeparatorChar Then
                    dbFullFilepathName = folderDB & dbName
                Else
                    dbFullFilepathName = folderDB & IO.Path.DirectorySeparatorChar & dbName
                End If
            Else
                If dbFilePath.Last.ToString = IO.Path.DirectorySeparatorChar Then
                    dbFullFilepathName = dbFilePath & dbName
                Else
                    dbFullFilepathName = dbFilePath & IO.Path.DirectorySeparatorChar & dbName
                End If
            End If
            Return dbFullFilepathName & FilePathSupportBase.DB_TAIL_LDF
        End Get
    End Property


    ''' <summary>
    ''' Returns a folder that always ends in the OS path separator, not a file path. When no folder is passed,
    ''' the backup folder setting is used.
    ''' </summary>
    Public ReadOnly Property GetBackupFolderPath(Optional ByVal dbFilePath As String = Nothing) As String
        Get
            Dim retBackupFolder As String = String.Empty
            If dbFilePath Is Nothing Then
                ' No XMLSupportBase is kept between calls, unlike the cached FilePathSupport used
                ' for database paths.
                Dim xmlSupport As New XMLSupportBase
                Dim folderBackup As String = xmlSupport.BackupFolderNameXML
                If folderBackup.Last.ToString = IO.Path.DirectorySeparatorChar Then
                    retBackupFolder = folderBackup
                Else
                    retBackupFolder = folderBackup & IO.Path.DirectorySeparatorChar
                End If

            Else
                If dbFilePath.Last.ToString = IO.Path.DirectorySeparatorChar Then
                    retBackupFolder = dbFilePath
                Else
                    retBackupFolder = dbFilePath & IO.Path.DirectorySeparatorChar
                End If
            End If

            Return retBackupFolder

        End Get
    End Property

    ''' <summary>
    ''' Joins the name onto the first backup folder and appends ".bak", e.g. "Main" with "E:\Backup"
    ''' gives "E:\Backup\Main.bak". Unlike GetBackupFolderPath, an empty or Nothing name returns an
    ''' empty string rather than a folder.
    ''' </summary>
    Public ReadOnly Property GetBackupFilePathNameForBak(ByVal dbName As String, Optional ByVal dbFilePath As String = Nothing) As String
        Get
            If dbName = String.Empty Then
                Return String.Empty
            End If
            Dim retBackupFolder As String = String.Empty
            If dbFilePath Is Nothing Then
                Dim xmlSupport As New XMLSupportBase
                Dim folderBackup As String = xmlSupport.BackupFolderNameXML

                If folderBackup.Last.ToString = IO.Path.DirectorySeparatorChar Then
                    retBackupFolder = folderBackup & dbName
                Else
                    retBackupFolder = folderBackup & IO.Path.DirectorySeparatorChar & dbName
                End If

            Else
                If dbFilePath.Last.ToString = IO.Path.DirectorySeparatorChar Then
                    retBackupFolder = dbFilePath & dbName
                Else
                    retBackupFolder = dbFilePath & IO.Path.DirectorySeparatorChar & dbName
                End If
            End If

            Return retBackupFolder & FilePathSupportBase.DB_TAIL_BAK
        End Get
    End Property

    ''' <summary>
    ''' Works like GetBackupFilePathNameForBak, except that the default folder comes from
    ''' BackupSecondFolderNameXML. When an explicit folder is passed, the two properties return
    ''' identical paths.
    ''' </summary>
    Public ReadOnly Property Get2ndBackupPathNameForBak(ByVal dbName As String, Optional ByVal dbFilePath As String = Nothing) As String
        Get
            If dbName = String.Empty Then
                Return String.Empty
            End If
            Dim retBackupFolder As String = String.Empty
            If dbFilePath Is Nothing Then
                Dim xmlSupport As New XMLSupportBase
                Dim folderBackup As String = xmlSupport.BackupSecondFolderNameXML

                If folderBackup.Last.ToString = IO.Path.DirectorySeparatorChar Then
                    retBackupFolder = folderBackup & dbName
                Else
                    retBackupFolder = folderBackup & IO.Path.DirectorySeparatorChar & dbName
                End If

            Else
                If dbFilePath.Last.ToString = IO.Path.DirectorySeparatorChar Then
                    retBackupFolder = dbFilePath & dbName
                Else
                    retBackupFolder = dbFilePath & IO.Path.DirectorySeparatorChar & dbName
                End If
            End If

            Return retBackupFolder & FilePathSupportBase.DB_TAIL_BAK
        End Get
    End Property

End Class
End Namespace
