' Keeps named settings in an XML file whose root Configuration element holds an OKAdminSetting
' element with one section element per key, each carrying name and value attributes. ReadSetting,
' WriteSetting, WriteSettingA and RemoveSetting each reload the file through LoadConfigDocument,
' change the in-memory document and save it straight back. When the path does not exist,
' LoadConfigDocument first creates it through CreateConfigFile, filled with defaults. The defaults
' come from private fields set by the constructor, and ReadSetting also uses them to add and save
' an entry that is missing from an existing file. No document is kept between calls, and the
' indexer property reads the application's own appSettings rather than this file.
Imports System.Configuration
Imports System.Xml

''' <summary>
''' OKAdmin.Net 설정파일과 관련된 내용을 조회, 수정, 삭제, 생성 하는 클래스
''' </summary>
Public Class ConfigSettings

#Region "Using"
    ''' <summary>
    ''' 설정파일 섹션 이름 리스트
    ''' </summary>
    Public Enum ConfigSectionNameLIsts
        ''' <summary>
        ''' Configuration and OKAdminSetting match the root element and the settings element that
        ''' CreateConfigFile builds and that the XPath queries look up.
        ''' </summary>
        Configuration

        OKAdminSetting
    End Enum


    ''' <summary>
    ''' 설정파일 내용 키+벨류 값의 종류
    ''' </summary>
    Public Enum ConfigKeyValueLists
        ''' <summary>
        ''' Each member name is written verbatim as the name attribute of its section element, via
        ''' Enum.GetName or ToString. Renaming a member therefore changes the stored key:
        ''' ReadSetting would no longer find the old entry and would add a fresh default under the
        ''' new name.
        ''' </summary>
        ServerName

        UseLoginSecure
        UseSaLogin

        DatabaseFolder

        BackupFolder
        BackupSecondFolder
        UseBackupSecondFolder
        UseBackupSecondFolderAsFileCopy
        TurnOffPCAfterBackupSuccess

        DBStructureUpdateServerName
        OKAdminUpdateServerName

        UseScheduleBackup
        ''' <summary>
        ''' This exact spelling is the key stored in the file, so existing files contain
        ''' ScheduleBackupFrequncy; changing the member name would separate them from their stored
        ''' value.
        ''' </summary>
        ScheduleBackupFrequncy
        ScheduleBackupDaysOfTheWeek
        ScheduleBackupWeeklyTime
        ScheduleBackupTime
        ScheduleBackupTimeSecond
        ScheduleBackupHourlyFrequency

        UseAutoUpdateCheck

        BackupFileNameExtension
    End Enum


    ''' <summary>
    ''' 현재설정되는 설정파일경로
    ''' </summary>
    Dim _fileName As String = String.Empty
#End Region

#Region "Member variables"
    ''' <summary>
    ''' These fields hold only the built-in defaults. The constructor sets them, and nothing in this
    ''' class changes them afterwards or loads them from the file, so they never reflect what a
    ''' caller has written.
    ''' </summary>
    Private _serverName As String = String.Empty
    ''' <summary>
    ''' Boolean defaults become the text "True" or "False" when assigned into a value attribute or
    ''' the string result of ReadSetting.
    ''' </summary>
    Private _useLoginSecure As Boolean = True

    Private _useSaLogin As Boolean = True

    Private _databaseFolder As String = String.Empty
    Private _backupFolder As String = String.Empty
    Private _backupSecondFolder As String = String.Empty
    Private _useBackupSecondFolder As Boolean = False
    ''' <summary>
    ''' The constructor overwrites this initializer with False, so False is the default actually
    ''' written to new files.
    ''' </summary>
    Private _useBackupSecondFolderAsFileCopy As Boolean = True
    Private _turnOffPCAfterBackupSuccess As Boolean = False

    Private _DBStructureUpdateServerName As String = String.Empty
    Private _OKAdminUpdateServerName As String = String.Empty

    Private _useScheduleBackup As Boolean = False
    Private _scheduleBackupFrequency As String = String.Empty
    Private _scheduleBackupDaysOfTheWeek As String = String.Empty

    Private _scheduleBackupWeeklyTime As String = String.Empty

    Private _scheduleBackupTime As String = String.Empty
    Private _scheduleBackupTimeSecond As String = String.Empty

    Private _scheduleBackupHourlyFrequency As String = String.Empty

    Private _useAutoUpdateCheck As Boolean = True

    Private _backupFileNameExtension As String = String.Empty


#End Region

#Region "Constructors"
    ''' <summary>
    ''' Only stores the path and the defaults. The file is not touched until the first call that
    ''' goes through LoadConfigDocument, which creates it at that point if it is missing.
    ''' </summary>
    Public Sub New(ByVal fileName As String)
        Me._fileName = fileName

        Me._serverName = "(local)\okchart"
        Me._useLoginSecure = True

        Me._useSaLogin = True

        ' Folder defaults end with a backslash and are stored exactly as written; nothing in this
        ' class checks that the folders exist.
        Me._databaseFolder = "C:\OKChartNET\Data_Main\"
        Me._backupFolder = "C:\OKChartBackup\"
        ' An empty second folder is still written, as a section whose value attribute is empty.
        Me._backupSecondFolder = String.Empty
        Me._useBackupSecondFolder = False
        Me._useBackupSecondFolderAsFileCopy = False
        Me._turnOffPCAfterBackupSuccess = False


        ' Update server defaults are plain strings; this class neither validates them nor connects
        ' to them.
        Me._DBStructureUpdateServerName = "ups.example,51800"
        Me._OKAdminUpdateServerName = "http://updates.example/okadminupdate/"

        ' Schedule defaults are stored verbatim as text. This class never parses the frequency,
        ' day list or time strings, so their format is decided by whatever code reads them back.
        Me._useScheduleBackup = True
        Me._scheduleBackupFrequency = "매일"
        Me._scheduleBackupDaysOfTheWeek = "#일C#월C#화C#수C#목C#금C#토C"
        Me._scheduleBackupWeeklyTime = "@13:30@13:30@13:30@13:30@13:30@13:30@13:30"
        Me._scheduleBackupTime = "13:30"
        Me._scheduleBackupTimeSecond = "18:30#N"
        ' Kept as the string "5" rather than a number, because every value ends up as an attribute
        ' string.
        Me._scheduleBackupHourlyFrequency = "5"

        Me._useAutoUpdateCheck = True

        ' The extension default has no leading dot and is stored as is.
        Me._backupFileNameExtension = "config"

    End Sub
#End Region

#Region "Property"
    ''' <summary>
    ''' 앱 설정(appSettings)에서 값을 읽음
    ''' </summary>
    Default Public Overloads ReadOnly Property ReadSettingFromAppSettings(ByVal key As String) As String

        Get
            ' Reads the application's own configuration through ConfigurationManager, not the file
            ' at _fileName. As the Default property it is reached with indexer syntax, e.g.
            ' settings("SomeKey"), and yields Nothing when the key is absent.
            Return ConfigurationManager.AppSettings(key)
        End Get
    End Property


    ''' <summary>
    ''' 설정파일의 내용을 읽고 없으면 기본값으로 만들고 읽음
    ''' </summary>
    Public ReadOnly Property ReadSetting(ByVal key As ConfigKeyValueLists) As String
        Get
            ' Reloads from disk on every read, creating a default file first when none exists, so
            ' each call sees the file's current contents.
            Dim doc As XmlDocument = LoadConfigDocument(_fileName)

            ' This is an absolute path, so the settings element must sit directly under a root
            ' named Configuration. The check is outside the Try, so its message reaches the caller
            ' unwrapped.
            Dim appSettingsNode As XmlNode = doc.SelectSingleNode("/Configuration/OKAdminSetting")
            If appSettingsNode Is Nothing Then
                Throw New InvalidOperationException("appSettings section 을 설정 파일에서 찾을 수 없습니다.")
            End If

            Try

                ' Because the XPath starts with //, it matches section elements anywhere in the
                ' document, not only children of appSettingsNode. When a key appears twice, the
                ' first match in document order wins.
                Dim selectedValue As XmlElement = CType(appSettingsNode.SelectSingleNode(String.Format("//section[@name='{0}']", System.Enum.GetName(GetType(ConfigKeyValueLists), key))), XmlElement)
                If Not selectedValue Is Nothing Then
                    ' An existing entry's value is returned as stored. If that element has no
                    ' value attribute, GetNamedItem gives Nothing, and the resulting exception is
                    ' rewrapped by the Catch below.
                    Return selectedValue.Attributes.GetNamedItem("value").Value
                End If

                ' Missing key: build a new section element with an empty namespace URI so that
                ' later lookups by plain element name match it.
                Dim newNode As XmlNode = doc.CreateNode(XmlNodeType.Element, "section", "")
                Dim nameAttribute As XmlAttribute = doc.CreateAttribute("name")
                Dim valueAttribute As XmlAttribute = doc.CreateAttribute("value")
                ' The name attribute reuses the enum name that the XPath above searched for, so
                ' the next read takes the found branch.
                nameAttribute.Value = System.Enum.GetName(GetType(ConfigKeyValueLists), key)

                Dim str As String = String.Empty

                ' The switch compares enum names as strings. All twenty members have a case, so
                ' Case Else is reached only for a numeric key value not defined in the enum, and
                ' that entry gets an empty value.
                Select Case System.Enum.GetName(GetType(ConfigKeyValueLists), key)

                    Case ConfigKeyValueLists.ServerName.ToString 'ServerName

                        str = Me._serverName
                    Case ConfigKeyValueLists.DatabaseFolder.ToString
                        str = Me._databaseFolder
                    Case ConfigKeyValueLists.BackupFolder.ToString
                        str = Me._backupFolder
                    Case ConfigKeyValueLists.BackupSecondFolder.ToString
                        str = Me._backupSecondFolder
                    Case ConfigKeyValueLists.UseBackupSecondFolder.ToString
                        ' Booleans convert implicitly to text; for example, the default False for
                        ' UseBackupSecondFolder is written and returned as "False".
                        str = Me._useBackupSecondFolder
                    Case ConfigKeyValueLists.UseBackupSecondFolderAsFileCopy.ToString
                        str = Me._useBackupSecondFolderAsFileCopy
                    Case ConfigKeyValueLists.TurnOffPCAfterBackupSuccess.ToString
                        str = Me._turnOffPCAfterBackupSuccess
                    Case ConfigKeyValueLists.DBStructureUpdateServerName.ToString
                        str = _DBStructureUpdateServerName
                    Case ConfigKeyValueLists.OKAdminUpdateServerName.ToString
                        str = _OKAdminUpdateServerName
                    Case ConfigKeyValueLists.UseScheduleBackup.ToString
                        str = _useScheduleBackup
                    Case ConfigKeyValueLists.ScheduleBackupFrequncy.ToString
                        str = _scheduleBackupFrequency
                    Case ConfigKeyValueLists.ScheduleBackupDaysOfTheWeek.ToString
                        str = _scheduleBackupDaysOfTheWeek
                    Case ConfigKeyValueLists.ScheduleBackupWeeklyTime.ToString
                        str = _scheduleBackupWeeklyTime
                    Case ConfigKeyValueLists.ScheduleBackupTime.ToString
                        ' ToString on a String returns the same text, so these two cases behave
                        ' like the others.
                        str = _scheduleBackupTime.ToString
                    Case ConfigKeyValueLists.ScheduleBackupTimeSecond.ToString
                        str = _scheduleBackupTimeSecond.ToString
                    Case ConfigKeyValueLists.ScheduleBackupHourlyFrequency.ToString
                        str = _scheduleBackupHourlyFrequency
                    Case ConfigKeyValueLists.UseAutoUpdateCheck.ToString
                        str = _useAutoUpdateCheck
                    Case ConfigKeyValueLists.UseLoginSecure.ToString
                        str = _useLoginSecure
                    Case ConfigKeyValueLists.UseSaLogin.ToString
                        str = _useSaLogin
                    Case ConfigKeyValueLists.BackupFileNameExtension.ToString
                        str = _backupFileNameExtension
                    Case Else
                        str = String.Empty
                End Select

                ' Example: a file lacking UseSaLogin gets a section with name "UseSaLogin" and
                ' value "True" appended and saved, and "True" is returned.
                valueAttribute.Value = str

                ' Name is appended before value, so the written element lists name first.
                newNode.Attributes.Append(nameAttribute)
                newNode.Attributes.Append(valueAttribute)

                ' The new entry goes after the existing ones and is saved at once, so the default
                ' persists and later reads find it.
                appSettingsNode.AppendChild(newNode)
                doc.Save(_fileName)

                ' Assigning to the property name sets the Get's return value, which is returned
                ' when control leaves the Try.
                ReadSetting = str

            Catch ex As Exception
                ' Any failure in lookup, creation or saving is rethrown as
                ' InvalidOperationException carrying only the original message text, not the
                ' original exception.
                Throw New InvalidOperationException("설정 파일을 읽을 수 없습니다. 이유: " & ex.Message)
            End Try
        End Get
    End Property



    ''' <summary>
    ''' 설정값 입력 (설정파일에 기록 됨)
    ''' </summary>
    <Obsolete("Use WriteSetting Instead")> _
    Public Overloads Sub WriteSettingA(ByVal key As String, ByVal value As String)

        ' Takes a free-form string key, so it can write names outside the enum that ReadSetting
        ' and RemoveSetting cannot reach. The key goes into the XPath text as is, so a key
        ' containing a single quote forms an invalid expression and surfaces as the generic
        ' exception below.
        Dim doc As XmlDocument = LoadConfigDocument(_fileName)

        ' 설정파일을 로드하고 appSettings section을 찾는다.
        Dim appSettingsNode As XmlNode = doc.SelectSingleNode("//OKAdminSetting")

        ' 만약 appSettings section을 찾지 못했다면, 설정파일에 결함이 있는 것으로 생각하자.
        If appSettingsNode Is Nothing Then
            ' Unlike ReadSetting, the section is found with //OKAdminSetting, so it may sit at any
            ' depth. A file lacking it is rejected before anything is written.
            Throw New InvalidOperationException("appSettings section 을 설정 파일에서 찾을 수 없습니다.")
        End If

        Try
            'selectSingleNode로 section 노드를 찾는 XPath 를 만듭니다.
            Dim selectSingleNodeText As String = String.Format("//section[@name='{0}']", key)
            ' If the key exists the just assign new value to value attribute and save.
            'value의 속성 값을 찾아서 있으면 Set되므로 값이 변경됨.
            Dim selectedNode As XmlElement = CType(appSettingsNode.SelectSingleNode(selectSingleNodeText), XmlElement)

            If Not selectedNode Is Nothing Then
                ' SetAttribute replaces the existing value attribute, or adds one when it is
                ' absent.
                selectedNode.SetAttribute("value", value)
            Else
                ' If the key does not exist that add key and value to the appSettings section.
                'key가 없다면 appSettings section에 key와 value를 추가함.
                selectedNode = doc.CreateElement("section")
                ' The name is stored exactly as passed. XPath matching is case-sensitive, so
                ' "servername" would create an entry separate from ServerName.
                selectedNode.SetAttribute("name", key)
                selectedNode.SetAttribute("value", value)
                ' New keys are appended at the end of the settings element.
                appSettingsNode.AppendChild(selectedNode)
            End If

            ' Saving rewrites the whole file from the document loaded at the start of this call.
            doc.Save(_fileName)
        Catch e As Exception
            ' The original exception is dropped here; the caller sees only a fixed message.
            Throw New InvalidOperationException("설정 파일에 값을 만들 수 없습니다.")
        End Try


    End Sub
    ''' <summary>
    ''' Write-only parameterized property, used as settings.WriteSetting(key) = value. It repeats
    ''' WriteSettingA's steps but takes the name from Enum.GetName, so the key's spelling and casing
    ''' match what ReadSetting and CreateConfigFile use.
    ''' </summary>
    Public WriteOnly Property WriteSetting(ByVal key As ConfigKeyValueLists) As String
        Set(ByVal value As String)

            ' Get the configuration document (creates the one if it does not exist).
            ' 설정 문서를 얻어온다. (만약 없으면 생성한다)

            Dim doc As XmlDocument = LoadConfigDocument(_fileName)

            ' 설정파일을 로드하고 appSettings section을 찾는다.
            Dim appSettingsNode As XmlNode = doc.SelectSingleNode("//OKAdminSetting")

            ' 만약 appSettings section을 찾지 못했다면, 설정파일에 결함이 있는 것으로 생각하자.
            If appSettingsNode Is Nothing Then
                Throw New InvalidOperationException("appSettings section 을 설정 파일에서 찾을 수 없습니다.")
            End If

            Try
                'selectSingleNode로 section 노드를 찾는 XPath 를 만듭니다.
                Dim selectSingleNodeText As String = String.Format("//section[@name='{0}']", System.Enum.GetName(GetType(ConfigKeyValueLists), key))
                ' If the key exists the just assign new value to value attribute and save.
                'value의 속성 값을 찾아서 있으면 Set되므로 값이 변경됨.
                Dim selectedNode As XmlElement = CType(appSettingsNode.SelectSingleNode(selectSingleNodeText), XmlElement)

                If Not selectedNode Is Nothing Then
                    ' For an existing key only the value attribute changes; the element keeps its
                    ' position and any other attributes.
                    selectedNode.SetAttribute("value", value)
                Else
                    ' If the key does not exist that add key and value to the appSettings section.
                    'key가 없다면 appSettings section에 key와 value를 추가함.
                    selectedNode = doc.CreateElement("section")
                    selectedNode.SetAttribute("name", System.Enum.GetName(GetType(ConfigKeyValueLists), key))
                    selectedNode.SetAttribute("value", value)
                    ' A missing key is appended with both attributes, as in WriteSettingA.
                    appSettingsNode.AppendChild(selectedNode)
                End If

                doc.Save(_fileName)
            Catch e As Exception
                ' As in WriteSettingA, an XPath, save or I/O failure loses its detail and comes
                ' out as one fixed message.
                Throw New InvalidOperationException("설정 파일에 값을 만들 수 없습니다.")
            End Try


        End Set
    End Property


    ''' <summary>
    ''' 설정값 삭제
    ''' </summary>
    Public Sub RemoveSetting(ByVal key As ConfigKeyValueLists)
        ' Loading happens outside the Try, so a load or file-creation failure still reaches the
        ' caller.
        Dim doc As XmlDocument = LoadConfigDocument(_fileName)

        ' 설정파일을 로드하고 appSettings section을 찾는다.
        Dim appSettingsNode As XmlNode = doc.SelectSingleNode("//OKAdminSetting")
        'REMOVE할 key가 두개 이상이면 앞에서만 제거 됨

        Try
            ' This throw is inside the Try, so the empty handler below catches it, and a missing
            ' settings element is ignored rather than reported.
            If appSettingsNode Is Nothing Then
                Throw New InvalidOperationException("'//OKAdminSettings' 섹션을 설정 파일에서 찾을 수 없습니다.")
            End If
            ' When no section has the key, SelectSingleNode returns Nothing and RemoveChild fails.
            ' That exception is swallowed, so removing an absent key does nothing, and the file is
            ' saved only when the removal succeeds.
            appSettingsNode.RemoveChild(appSettingsNode.SelectSingleNode(String.Format("//section[@name='{0}']", System.Enum.GetName(GetType(ConfigKeyValueLists), key))))
            doc.Save(_fileName)

        Catch e As Exception
            '이미 지워진 노드를 다시 지울경우 에러메세지는 생략한다.

        End Try

    End Sub


#End Region

#Region "Private"
    ''' <summary>
    ''' 설정파일 Load
    ''' </summary>
    ''' <param name="fileName">대상설정파일 전체경로</param>
    Private Function LoadConfigDocument(ByVal fileName As String) As XmlDocument

        Dim doc As New XmlDocument()

        ' Only FileNotFoundException is translated. Errors from directory creation, access rights
        ' or CreateConfigFile's own InvalidOperationException pass through unchanged.
        Try
            ' Missing file: create its folder, then write a default file, so the Load below has
            ' something to read on first use.
            If Not System.IO.File.Exists(fileName) Then
                ' 파일을 찾을 수 없으면 파일을 생성한다.
                'create folder.
                Dim dir As String = System.IO.Path.GetDirectoryName(fileName)
                If Not System.IO.Directory.Exists(dir) Then
                    ' CreateDirectory also creates any missing parent folders along the path.
                    System.IO.Directory.CreateDirectory(dir)
                End If
                Me.CreateConfigFile(fileName)
            End If
            ' A file that exists but is not well-formed XML raises XmlException here, which is not
            ' caught and reaches the caller directly.
            doc.Load(fileName)
            Return doc
        Catch e As System.IO.FileNotFoundException
            ' Handle file not found exceptions.
            ' 파일찾지못하면 익셉션을 일으킴.
            ' 설정 파일을 찾을 수 없습니다.
            Throw New Exception("설정 파일을 찾을 수 없습니다.", e)

        End Try
    End Function

    ''' <summary>
    ''' 설정파일 생성
    ''' </summary>
    ''' <returns>(True, False)</returns>
    Private Function CreateConfigFile(ByVal fileName As String) As Boolean
        ' Writes a complete default file in which every enum key gets one section valued from the
        ' constructor's fields, so a freshly created file never sends ReadSetting into its
        ' add-default branch. It returns True or throws; it never returns False.
        Try
            ' New OKAdminSettings config file.
            Dim doc As New XmlDocument()

            'Creating Declaration Section of config file.
            ' XML 선언 섹션을 생성한다.
            Dim xmlDeclaration As XmlDeclaration = doc.CreateXmlDeclaration("1.0", "utf-8", Nothing)

            ' Creating Root element Section
            ' 루트 요소 섹션을 생성
            Dim confRoot As XmlElement = doc.DocumentElement

            ' A new XmlDocument has no DocumentElement, so confRoot is Nothing and InsertBefore
            ' places the declaration as the first node. The root appended next follows it.
            doc.InsertBefore(xmlDeclaration, confRoot)

            ' Creating Settings Element Section.
            ' Setting 섹션을 생성한다.
            Dim bodyElement As XmlElement = doc.CreateElement("Configuration")
            ' The root name must stay Configuration for ReadSetting's absolute XPath to find the
            ' settings element.
            doc.AppendChild(bodyElement)

            'Creating OKAdminSetting Element
            '부모 밑에 <OKAdminSetting>태그 생성
            Dim OKAdminSettings As XmlElement = doc.CreateElement("OKAdminSetting")
            bodyElement.AppendChild(OKAdminSettings)

            '상세 항목 생성, create attribute(name, value)
            'ServerName
            Dim newServerName As XmlNode = doc.CreateNode(XmlNodeType.Element, "section", "")
            ' Each block follows the same pattern: create a section, add the name and then the
            ' value attribute, and append it to the settings element.
            Dim nameServerName As XmlAttribute = doc.CreateAttribute("name")
            Dim valueServerName As XmlAttribute = doc.CreateAttribute("value")
            nameServerName.Value = ConfigKeyValueLists.ServerName.ToString
            valueServerName.Value = _serverName
            newServerName.Attributes.Append(nameServerName)
            newServerName.Attributes.Append(valueServerName)
            OKAdminSettings.AppendChild(newServerName)

            'Database Folder
            Dim newDatabaseFolder As XmlNode = doc.CreateNode(XmlNodeType.Element, "section", "")
            Dim nameDatabaseFolder As XmlAttribute = doc.CreateAttribute("name")
            Dim valueDatabaseFolder As XmlAttribute = doc.CreateAttribute("value")
            nameDatabaseFolder.Value = ConfigKeyValueLists.DatabaseFolder.ToString
            valueDatabaseFolder.Value = _databaseFolder
            newDatabaseFolder.Attributes.Append(nameDatabaseFolder)
            newDatabaseFolder.Attributes.Append(valueDatabaseFolder)
            OKAdminSettings.AppendChild(newDatabaseFolder)

            Dim newBackupFolder As XmlNode = doc.CreateNode(XmlNodeType.Element, "section", "")
            Dim nameBackupFolder As XmlAttribute = doc.CreateAttribute("name")
            Dim valueBackupFolder As XmlAttribute = doc.CreateAttribute("value")
            nameBackupFolder.Value = ConfigKeyValueLists.BackupFolder.ToString
            valueBackupFolder.Value = _backupFolder
            newBackupFolder.Attributes.Append(nameBackupFolder)
            newBackupFolder.Attributes.Append(valueBackupFolder)
            OKAdminSettings.AppendChild(newBackupFolder)

            Dim newBackupSecondFolder As XmlNode = doc.CreateNode(XmlNodeType.Element, "section", "")
            Dim nameBackupSecondFolder As XmlAttribute = doc.CreateAttribute("name")
            Dim valueBackupSecondFolder As XmlAttribute = doc.CreateAttribute("value")
            nameBackupSecondFolder.Value = ConfigKeyValueLists.BackupSecondFolder.ToString
            valueBackupSecondFolder.Value = _backupSecondFolder
            newBackupSecondFolder.Attributes.Append(nameBackupSecondFolder)
            newBackupSecondFolder.Attributes.Append(valueBackupSecondFolder)
            OKAdminSettings.AppendChild(newBackupSecondFolder)

            Dim newUseBackupSecondFolder As XmlNode = doc.CreateNode(XmlNodeType.Element, "section", "")
            Dim nameUseBackupSecondFolder As XmlAttribute = doc.CreateAttribute("name")
            Dim valueUseBackupSecondFolder As XmlAttribute = doc.CreateAttribute("value")
            nameUseBackupSecondFolder.Value = ConfigKeyValueLists.UseBackupSecondFolder.ToString
            ' The Boolean field converts to text, so the default becomes the string "False".
            valueUseBackupSecondFolder.Value = _useBackupSecondFolder
            newUseBackupSecondFolder.Attributes.Append(nameUseBackupSecondFolder)
            newUseBackupSecondFolder.Attributes.Append(valueUseBackupSecondFolder)
            OKAdminSettings.AppendChild(newUseBackupSecondFolder)

            Dim newUseBackupSecondFolderAsFileCopy As XmlNode = doc.CreateNode(XmlNodeType.Element, "section", "")
            Dim nameUseBackupSecondFolderAsFileCopy As XmlAttribute = doc.CreateAttribute("name")
            Dim valueUseBackupSecondFolderAsFileCopy As XmlAttribute = doc.CreateAttribute("value")
            nameUseBackupSecondFolderAsFileCopy.Value = ConfigKeyValueLists.UseBackupSecondFolderAsFileCopy.ToString
            ' Writes the constructor's False, not the field initializer's True.
            valueUseBackupSecondFolderAsFileCopy.Value = _useBackupSecondFolderAsFileCopy
            newUseBackupSecondFolderAsFileCopy.Attributes.Append(nameUseBackupSecondFolderAsFileCopy)
            newUseBackupSecondFolderAsFileCopy.Attributes.Append(valueUseBackupSecondFolderAsFileCopy)
            OKAdminSettings.AppendChild(newUseBackupSecondFolderAsFileCopy)

            Dim newTurnOffPCAfterBackupSuccess As XmlNode = doc.CreateNode(XmlNodeType.Element, "section", "")
            Dim nameTurnOffPCAfterBackupSuccess As XmlAttribute = doc.CreateAttribute("name")
            Dim valueTurnOffPCAfterBackupSuccess As XmlAttribute = doc.CreateAttribute("value")
            nameTurnOffPCAfterBackupSuccess.Value = ConfigKeyValueLists.TurnOffPCAfterBackupSuccess.ToString
            valueTurnOffPCAfterBackupSuccess.Value = _turnOffPCAfterBackupSuccess
            newTurnOffPCAfterBackupSuccess.Attributes.Append(nameTurnOffPCAfterBackupSuccess)
            newTurnOffPCAfterBackupSuccess.Attributes.Append(valueTurnOffPCAfterBackupSuccess)
            OKAdminSettings.AppendChild(newTurnOffPCAfterBackupSuccess)

            'Update Server
            Dim newDBStructureUpdateServerName As XmlNode = doc.CreateNode(XmlNodeType.Element, "section", "")
            Dim nameDBStructureUpdateServerName As XmlAttribute = doc.CreateAttribute("name")
            Dim valueDBStructureUpdateServerName As XmlAttribute = doc.CreateAttribute("value")
            nameDBStructureUpdateServerName.Value = ConfigKeyValueLists.DBStructureUpdateServerName.ToString
            ' Update server values are written verbatim from the constructor defaults.
            valueDBStructureUpdateServerName.Value = _DBStructureUpdateServerName
            newDBStructureUpdateServerName.Attributes.Append(nameDBStructureUpdateServerName)
            newDBStructureUpdateServerName.Attributes.Append(valueDBStructureUpdateServerName)
            OKAdminSettings.AppendChild(newDBStructureUpdateServerName)

            Dim newOKAdminUpdateServerName As XmlNode = doc.CreateNode(XmlNodeType.Element, "section", "")
            Dim nameOKAdminUpdateServerName As XmlAttribute = doc.CreateAttribute("name")
            Dim valueOKAdminUpdateServerName As XmlAttribute = doc.CreateAttribute("value")
            nameOKAdminUpdateServerName.Value = ConfigKeyValueLists.OKAdminUpdateServerName.ToString
            valueOKAdminUpdateServerName.Value = _OKAdminUpdateServerName
            newOKAdminUpdateServerName.Attributes.Append(nameOKAdminUpdateServerName)
            newOKAdminUpdateServerName.Attributes.Append(valueOKAdminUpdateServerName)
            OKAdminSettings.AppendChild(newOKAdminUpdateServerName)

            'Backup Schedule
            Dim newUseScheduleBackup As XmlNode = doc.CreateNode(XmlNodeType.Element, "section", "")
            Dim nameUseScheduleBackup As XmlAttribute = doc.CreateAttribute("name")
            Dim valueUseScheduleBackup As XmlAttribute = doc.CreateAttribute("value")
            nameUseScheduleBackup.Value = ConfigKeyValueLists.UseScheduleBackup.ToString
            valueUseScheduleBackup.Value = _useScheduleBackup
            newUseScheduleBackup.Attributes.Append(nameUseScheduleBackup)
            newUseScheduleBackup.Attributes.Append(valueUseScheduleBackup)
            OKAdminSettings.AppendChild(newUseScheduleBackup)

            Dim newScheduleBackupFrequncy As XmlNode = doc.CreateNode(XmlNodeType.Element, "section", "")
            Dim nameScheduleBackupFrequncy As XmlAttribute = doc.CreateAttribute("name")
            Dim valueScheduleBackupFrequncy As XmlAttribute = doc.CreateAttribute("value")
            nameScheduleBackupFrequncy.Value = ConfigKeyValueLists.ScheduleBackupFrequncy.ToString
            ' The stored name uses the enum's spelling ScheduleBackupFrequncy, while the value
            ' comes from the differently spelled field.
            valueScheduleBackupFrequncy.Value = _scheduleBackupFrequency
            newScheduleBackupFrequncy.Attributes.Append(nameScheduleBackupFrequncy)
            newScheduleBackupFrequncy.Attributes.Append(valueScheduleBackupFrequncy)
            OKAdminSettings.AppendChild(newScheduleBackupFrequncy)

            Dim newScheduleBackupDaysOfTheWeek As XmlNode = doc.CreateNode(XmlNodeType.Element, "section", "")
            Dim nameScheduleBackupDaysOfTheWeek As XmlAttribute = doc.CreateAttribute("name")
            Dim valueScheduleBackupDaysOfTheWeek As XmlAttribute = doc.CreateAttribute("value")
            nameScheduleBackupDaysOfTheWeek.Value = ConfigKeyValueLists.ScheduleBackupDaysOfTheWeek.ToString
            ' The day list is written verbatim; this class does not split or validate it.
            valueScheduleBackupDaysOfTheWeek.Value = _scheduleBackupDaysOfTheWeek
            newScheduleBackupDaysOfTheWeek.Attributes.Append(nameScheduleBackupDaysOfTheWeek)
            newScheduleBackupDaysOfTheWeek.Attributes.Append(valueScheduleBackupDaysOfTheWeek)
            OKAdminSettings.AppendChild(newScheduleBackupDaysOfTheWeek)

            Dim newScheduleBackupWeeklyTime As XmlNode = doc.CreateNode(XmlNodeType.Element, "section", "")
            Dim nameScheduleBackupWeeklyTime As XmlAttribute = doc.CreateAttribute("name")
            Dim valueScheduleBackupWeeklyTime As XmlAttribute = doc.CreateAttribute("value")
            nameScheduleBackupWeeklyTime.Value = ConfigKeyValueLists.ScheduleBackupWeeklyTime.ToString
            ' The weekly time string is written verbatim; this class does not parse it.
            valueScheduleBackupWeeklyTime.Value = _scheduleBackupWeeklyTime
            newScheduleBackupWeeklyTime.Attributes.Append(nameScheduleBackupWeeklyTime)
            newScheduleBackupWeeklyTime.Attributes.Append(valueScheduleBackupWeeklyTime)
            OKAdminSettings.AppendChild(newScheduleBackupWeeklyTime)

            Dim newScheduleBackupTime As XmlNode = doc.CreateNode(XmlNodeType.Element, "section", "")
            Dim nameScheduleBackupTime As XmlAttribute = doc.CreateAttribute("name")
            Dim valueScheduleBackupTime As XmlAttribute = doc.CreateAttribute("value")
            nameScheduleBackupTime.Value = ConfigKeyValueLists.ScheduleBackupTime.ToString
            valueScheduleBackupTime.Value = _scheduleBackupTime
            newScheduleBackupTime.Attributes.Append(nameScheduleBackupTime)
            newScheduleBackupTime.Attributes.Append(valueScheduleBackupTime)
            OKAdminSettings.AppendChild(newScheduleBackupTime)

            Dim newScheduleBackupTimeSecond As XmlNode = doc.CreateNode(XmlNodeType.Element, "section", "")
            Dim nameScheduleBackupTimeSecond As XmlAttribute = doc.CreateAttribute("name")
            Dim valueScheduleBackupTimeSecond As XmlAttribute = doc.CreateAttribute("value")
            nameScheduleBackupTimeSecond.Value = ConfigKeyValueLists.ScheduleBackupTimeSecond.ToString
            valueScheduleBackupTimeSecond.Value = _scheduleBackupTimeSecond
            newScheduleBackupTimeSecond.Attributes.Append(nameScheduleBackupTimeSecond)
            newScheduleBackupTimeSecond.Attributes.Append(valueScheduleBackupTimeSecond)
            OKAdminSettings.AppendChild(newScheduleBackupTimeSecond)

            Dim newScheduleBackupHourlyFrequency As XmlNode = doc.CreateNode(XmlNodeType.Element, "section", "")
            Dim nameScheduleBackupHourlyFrequency As XmlAttribute = doc.CreateAttribute("name")
            Dim valueScheduleBackupHourlyFrequency As XmlAttribute = doc.CreateAttribute("value")
            nameScheduleBackupHourlyFrequency.Value = ConfigKeyValueLists.ScheduleBackupHourlyFrequency.ToString
            valueScheduleBackupHourlyFrequency.Value = _scheduleBackupHourlyFrequency
            newScheduleBackupHourlyFrequency.Attributes.Append(nameScheduleBackupHourlyFrequency)
            newScheduleBackupHourlyFrequency.Attributes.Append(valueScheduleBackupHourlyFrequency)
            OKAdminSettings.AppendChild(newScheduleBackupHourlyFrequency)

            'emr program auto update check
            Dim newUseAutoUpdateCheck As XmlNode = doc.CreateNode(XmlNodeType.Element, "section", "")
            Dim nameUseAutoUpdateCheck As XmlAttribute = doc.CreateAttribute("name")
            Dim valueUseAutoUpdateCheck As XmlAttribute = doc.CreateAttribute("value")
            nameUseAutoUpdateCheck.Value = ConfigKeyValueLists.UseAutoUpdateCheck.ToString
            ' Element order here differs from the enum's declaration order, with the login keys
            ' last. Lookups go by name attribute, so the order means nothing to this class.
            valueUseAutoUpdateCheck.Value = _useAutoUpdateCheck
            newUseAutoUpdateCheck.Attributes.Append(nameUseAutoUpdateCheck)
            newUseAutoUpdateCheck.Attributes.Append(valueUseAutoUpdateCheck)
            OKAdminSettings.AppendChild(newUseAutoUpdateCheck)

            'use login secure(smSQL)
            Dim newUseLoginSecure As XmlNode = doc.CreateNode(XmlNodeType.Element, "section", "")
            Dim nameUseLoginSecure As XmlAttribute = doc.CreateAttribute("name")
            Dim valueUseLoginSecure As XmlAttribute = doc.CreateAttribute("value")
            nameUseLoginSecure.Value = ConfigKeyValueLists.UseLoginSecure.ToString
            valueUseLoginSecure.Value = _useLoginSecure
            newUseLoginSecure.Attributes.Append(nameUseLoginSecure)
            newUseLoginSecure.Attributes.Append(valueUseLoginSecure)
            OKAdminSettings.AppendChild(newUseLoginSecure)

            'login with sa(registry)
            Dim newUseSaLogin As XmlNode = doc.CreateNode(XmlNodeType.Element, "section", "")
            Dim nameUseSaLogin As XmlAttribute = doc.CreateAttribute("name")
            Dim valueUseSaLogin As XmlAttribute = doc.CreateAttribute("value")
            nameUseSaLogin.Value = ConfigKeyValueLists.UseSaLogin.ToString
            valueUseSaLogin.Value = _useSaLogin
            newUseSaLogin.Attributes.Append(nameUseSaLogin)
            newUseSaLogin.Attributes.Append(valueUseSaLogin)
            OKAdminSettings.AppendChild(newUseSaLogin)

            'Extension
            Dim newBackupFileNameExtension As XmlNode = doc.CreateNode(XmlNodeType.Element, "section", "")
            Dim nameBackupFileNameExtension As XmlAttribute = doc.CreateAttribute("name")
            Dim valueBackupFileNameExtension As XmlAttribute = doc.CreateAttribute("value")
            nameBackupFileNameExtension.Value = ConfigKeyValueLists.BackupFileNameExtension.ToString
            valueBackupFileNameExtension.Value = _backupFileNameExtension
            newBackupFileNameExtension.Attributes.Append(nameBackupFileNameExtension)
            newBackupFileNameExtension.Attributes.Append(valueBackupFileNameExtension)
            OKAdminSettings.AppendChild(newBackupFileNameExtension)


            ' Saved before LoadConfigDocument loads the file, so the caller reads back exactly
            ' these defaults.
            doc.Save(fileName)

            Return True

        Catch ex As Exception
            ' Any failure, such as an unwritable path, is reported with the file name but without
            ' the original exception.
            Throw New InvalidOperationException(fileName & "을 생성할 수 없습니다.")
        End Try
    End Function

#End Region

End Class
