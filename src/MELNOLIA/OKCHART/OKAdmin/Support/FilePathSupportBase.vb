' Holds the installation's fixed folder layout and file extensions, and turns the drive-less path
' constants (all starting with ":") into rooted paths through RootedPath. The database folder is
' not a constant. It is read from the settings file in the user data folder each time
' DBFullFilePath is accessed. CheckAllDataExistsInDataFolder pairs this class with
' DBNameSupportBase to confirm that each member name of an enum has both its .mdf and .ldf file on
' disk.
Namespace OKCHART.OKAdmin.Support
Public Class FilePathSupportBase
    ''' <summary>
    ''' Path constants that begin with ":" carry no drive prefix and are passed through RootedPath
    ''' before use.
    ''' </summary>
    Public Const DEFAULT_DBFILEPATH As String = ":\OKChartNET\Data_Main\"
    Public Const DB_TAIL_MDF As String = ".mdf"
    Public Const DB_TAIL_LDF As String = ".ldf"
    Public Const DB_TAIL_BAK As String = ".bak"
    Public Const DB_BACKUP_TEMP_FOLDER As String = "tmpbackup\"

    Public Const FILE_XMLCONFIGSETTING As String = "OKAdminSetting.config"


    Public Const PATH_PROGRAME As String = ":\OKChartNET"
    Public Const OKChartUpdateFolderConstant As String = "\Update\"
    Public Const PATH_DBMANAGER As String = "Program_DBManager"
    Public Const PATH_DATAMAIN As String = "Data_Main"
    Public Const PATH_DATAUSER As String = "Data_User"
    Public Const PATH_PROGRAME_AND_DBMANAGER As String = ":\OKChartNET\Program_DBManager"
    Public Const PATH_PROGRAME_DATAMAIN As String = ":\OKChartNET\Data_Main"
    Public Const PATH_PROGRAME_DATAUSER As String = ":\OKChartNET\Data_User"

    Public ReadOnly Property DBFullFilePath As String
        Get

            ' The settings file is located with OKUserFullFilePath, so the database folder setting
            ' lives in the user data folder. A new ConfigSettings is created on every read.
            Dim setNameFullpathname As New XMLConfigManager.ConfigSettings(OKUserFullFilePath & FILE_XMLCONFIGSETTING)
            Dim readstring As String
            readstring = setNameFullpathname.ReadSetting(XMLConfigManager.ConfigSettings.ConfigKeyValueLists.DatabaseFolder)

            ' Adds a trailing separator (\ on Windows) so callers can append a file name directly.
            If readstring.EndsWith(IO.Path.DirectorySeparatorChar) = False Then
                readstring = readstring & IO.Path.DirectorySeparatorChar
            End If
            Return readstring
        End Get
    End Property

    Private _utilitySupport As UtilitySupportBase = Nothing
    Private ReadOnly Property UtilitySupport() As UtilitySupportBase
        Get
            If _utilitySupport Is Nothing Then
                _utilitySupport = New UtilitySupportBase
            End If
            Return _utilitySupport
        End Get
    End Property

    ''' <summary>
    ''' Puts the OS root drive letter in front of a path that starts with ":". Where the OS has no
    ''' drive letters (Mono on Linux), the folder named by %SystemDrive% takes the letter's place
    ''' ("/" when it is not set) and "\" becomes "/", so the paths are real folders there too.
    ''' </summary>
    Public Function RootedPath(ByVal pathAfterDriveLetter As String) As String
        If IO.Path.DirectorySeparatorChar = "\"c Then
            Return UtilitySupport.OSRootDriveLetter & pathAfterDriveLetter
        End If
        ' Worked case for ":\OKChartNET\Data_User\": Substring(1) drops the ":" and the
        ' backslashes become "/", giving "/OKChartNET/Data_User/". With SystemDrive unset, VB's &
        ' treats the Nothing value as empty, so that string is the whole result.
        Return Environment.GetEnvironmentVariable("SystemDrive") & pathAfterDriveLetter.Substring(1).Replace("\"c, IO.Path.DirectorySeparatorChar)
    End Function

    Public ReadOnly Property DBDefaultFullFilePath() As String
        Get
            Return RootedPath(DEFAULT_DBFILEPATH)
        End Get
    End Property

    Public ReadOnly Property OKAdminFullFilePath As String
        Get
            ' The appended "\" leaves a trailing separator, so file names can be joined directly,
            ' as OKAdminConfigSettingFileName does.
            Return RootedPath(PATH_PROGRAME_AND_DBMANAGER & "\")
        End Get
    End Property

    Public ReadOnly Property OKUserFullFilePath As String
        Get
            Return RootedPath(PATH_PROGRAME_DATAUSER & "\")
        End Get
    End Property


    Public ReadOnly Property OKAdminConfigSettingFileName As String
        Get
            Return OKUserFullFilePath & FILE_XMLCONFIGSETTING
        End Get
    End Property
    Public ReadOnly Property OKChartUpdateFullFolder As String
        Get
            ' OKChartUpdateFolderConstant starts and ends with "\", so the unrooted value is
            ' ":\OKChartNET\Update\".
            Return RootedPath(PATH_PROGRAME & OKChartUpdateFolderConstant)
        End Get
    End Property

    ''' <summary>
    ''' Takes an enum type whose member names are database names, and returns True only when every
    ''' name has both its .mdf and .ldf file. The loop checks all names rather than stopping at the
    ''' first missing one. An enum with no members yields True, and a non-enum Type makes
    ''' Enum.GetNames throw ArgumentException. A Nothing folderName means the configured database
    ''' folder.
    ''' </summary>
    Friend Function CheckAllDataExistsInDataFolder(ByVal dbNames As Type, Optional ByVal folderName As String = Nothing) As Boolean
        Dim namesDatabase As String()

        Dim dbntls As New DBNameSupportBase
        Dim isMissing As Boolean = False

        namesDatabase = [Enum].GetNames(dbNames)
        For Each dbName As String In namesDatabase

            If System.IO.File.Exists(dbntls.GetDBFilePathNameForMDF(dbName, folderName)) = False Then
                isMissing = True
            End If

            If System.IO.File.Exists(dbntls.GetDBFilePathNameForLDF(dbName, folderName)) = False Then
                isMissing = True
            End If
        Next
        dbntls = Nothing
        Return Not isMissing
    End Function


End Class
End Namespace
