Imports MELNOLIA.OKCHART.OKAdmin.XMLConfigManager

Namespace ELNOREN.OKAdmin.Support

	''' <summary>
	''' Each property reads or writes one key of the config file on every access. Nothing is cached
	''' except the settings object itself.
	''' </summary>
	Public Class XMLSupportBase

#Region " OKAdmin XML Configuration (OKAdmin.config) "

		''' <summary>
		''' Supplies the config file name that the settings object is built from. Each instance of
		''' this class creates its own FilePathSupportBase when it is constructed.
		''' </summary>
		Dim WithEvents FilePathSupport As New FilePathSupportBase

		''' <summary>
		''' This field stays Nothing until the first read or write of any setting. Every property
		''' goes through OKAdminXMLConfigSetting and never through this field directly, so that
		''' first access is what creates the settings object.
		''' </summary>
		Dim _oKAdminConfigSetting As MELNOLIA.OKCHART.OKAdmin.XMLConfigManager.ConfigSettings = Nothing
		''' <summary>
		''' The settings object is created on first use and kept for the life of this instance. The
		''' file name is read from FilePathSupport only at that moment, so later changes to it are
		''' not picked up.
		''' </summary>
		Private ReadOnly Property OKAdminXMLConfigSetting() As MELNOLIA.OKCHART.OKAdmin.XMLConfigManager.ConfigSettings
			Get
				If _oKAdminConfigSetting Is Nothing Then
					' If reading the file name or constructing ConfigSettings throws, the
					' assignment does not happen. The field then stays Nothing, and the next
					' access tries again from scratch.
					_oKAdminConfigSetting = New MELNOLIA.OKCHART.OKAdmin.XMLConfigManager.ConfigSettings(FilePathSupport.OKAdminConfigSettingFileName)
				End If
				' Every later call returns this same object, so all properties on one instance
				' share one settings object.
				Return _oKAdminConfigSetting
			End Get
		End Property

		Public Property ServerNameXML() As String
			Get
				' The getter returns the stored value unchanged, with no trimming or validation.
				' The folder and server properties below follow the same pattern.
				Return OKAdminXMLConfigSetting.ReadSetting(ConfigSettings.ConfigKeyValueLists.ServerName)
			End Get
			Set(ByVal value As String)
				' WriteSetting is indexed by the key enum member, so assigning to it is the write
				' itself. This class has no separate save step.
				OKAdminXMLConfigSetting.WriteSetting(ConfigSettings.ConfigKeyValueLists.ServerName) = value
			End Set
		End Property

		Public Property DatabaseFolderNameXML() As String
			Get
				Return OKAdminXMLConfigSetting.ReadSetting(ConfigSettings.ConfigKeyValueLists.DatabaseFolder)
			End Get
			Set(ByVal value As String)
				OKAdminXMLConfigSetting.WriteSetting(ConfigSettings.ConfigKeyValueLists.DatabaseFolder) = value
			End Set
		End Property

		Public Property BackupFolderNameXML() As String
			Get
				Return OKAdminXMLConfigSetting.ReadSetting(ConfigSettings.ConfigKeyValueLists.BackupFolder)
			End Get
			Set(ByVal value As String)
				OKAdminXMLConfigSetting.WriteSetting(ConfigSettings.ConfigKeyValueLists.BackupFolder) = value
			End Set
		End Property

		''' <summary>
		''' The second folder path is stored apart from the UseBackupSecondFolder flag. Setting one
		''' does not change the other, so callers must check the flag themselves before using this
		''' path.
		''' </summary>
		Public Property BackupSecondFolderNameXML() As String
			Get
				Return OKAdminXMLConfigSetting.ReadSetting(ConfigSettings.ConfigKeyValueLists.BackupSecondFolder)
			End Get
			Set(ByVal value As String)
				OKAdminXMLConfigSetting.WriteSetting(ConfigSettings.ConfigKeyValueLists.BackupSecondFolder) = value
			End Set
		End Property

		''' <summary>
		''' The Boolean properties convert the stored setting implicitly on read. A stored value
		''' that cannot be converted throws when the property is read.
		''' </summary>
		Public Property UseBackupSecondFolderNameXML() As Boolean
			Get
				' This reads the stored setting for the key and converts it to Boolean. For
				' example, a stored "True" reads back as True, so a value written by the setter
				' below makes a clean round trip.
				Return OKAdminXMLConfigSetting.ReadSetting(ConfigSettings.ConfigKeyValueLists.UseBackupSecondFolder)
			End Get
			Set(ByVal value As Boolean)
				OKAdminXMLConfigSetting.WriteSetting(ConfigSettings.ConfigKeyValueLists.UseBackupSecondFolder) = value
			End Set
		End Property

		Public Property UseBackupSecondFolderAsCopyXML() As Boolean
			Get
				' The property name and the key member differ. Renaming the property has no effect
				' on which key is read or written.
				Return OKAdminXMLConfigSetting.ReadSetting(ConfigSettings.ConfigKeyValueLists.UseBackupSecondFolderAsFileCopy)
			End Get
			Set(ByVal value As Boolean)
				OKAdminXMLConfigSetting.WriteSetting(ConfigSettings.ConfigKeyValueLists.UseBackupSecondFolderAsFileCopy) = value
			End Set
		End Property
		Public Property TurnOffPCWhenBackupCompletedXML() As Boolean
			Get
				' This reads the TurnOffPCAfterBackupSuccess key. The property name is not used as
				' the key.
				Return OKAdminXMLConfigSetting.ReadSetting(ConfigSettings.ConfigKeyValueLists.TurnOffPCAfterBackupSuccess)
			End Get
			Set(ByVal value As Boolean)
				OKAdminXMLConfigSetting.WriteSetting(ConfigSettings.ConfigKeyValueLists.TurnOffPCAfterBackupSuccess) = value
			End Set
		End Property

		Public Property DatabaseStructureUpdateServerXML() As String
			Get
				Return OKAdminXMLConfigSetting.ReadSetting(ConfigSettings.ConfigKeyValueLists.DBStructureUpdateServerName)
			End Get
			Set(ByVal value As String)
				OKAdminXMLConfigSetting.WriteSetting(ConfigSettings.ConfigKeyValueLists.DBStructureUpdateServerName) = value
			End Set
		End Property

		Public Property OKAdminUpdateServerXML() As String
			Get
				Return OKAdminXMLConfigSetting.ReadSetting(ConfigSettings.ConfigKeyValueLists.OKAdminUpdateServerName)
			End Get
			Set(ByVal value As String)
				OKAdminXMLConfigSetting.WriteSetting(ConfigSettings.ConfigKeyValueLists.OKAdminUpdateServerName) = value
			End Set
		End Property

		Public Property UseScheduleBackupXML() As Boolean
			Get
				Return OKAdminXMLConfigSetting.ReadSetting(ConfigSettings.ConfigKeyValueLists.UseScheduleBackup)
			End Get
			Set(ByVal value As Boolean)
				OKAdminXMLConfigSetting.WriteSetting(ConfigSettings.ConfigKeyValueLists.UseScheduleBackup) = value
			End Set
		End Property

		Public Property ScheduleBackupFrequencyXML() As String
			Get
				' The key member is referenced under its own spelling, which differs from the
				' property name. The property can be renamed, but the enum member must stay as it
				' is to reach the same stored value.
				Return OKAdminXMLConfigSetting.ReadSetting(ConfigSettings.ConfigKeyValueLists.ScheduleBackupFrequncy)
			End Get
			Set(ByVal value As String)
				OKAdminXMLConfigSetting.WriteSetting(ConfigSettings.ConfigKeyValueLists.ScheduleBackupFrequncy) = value
			End Set
		End Property

		Public Property ScheduleBackupDaysOfTheWeekXML() As String
			Get
				' Schedule values are kept as raw strings and are not parsed here. Their format is
				' whatever callers wrote, and callers must parse them.
				Return OKAdminXMLConfigSetting.ReadSetting(ConfigSettings.ConfigKeyValueLists.ScheduleBackupDaysOfTheWeek)
			End Get
			Set(ByVal value As String)
				OKAdminXMLConfigSetting.WriteSetting(ConfigSettings.ConfigKeyValueLists.ScheduleBackupDaysOfTheWeek) = value
			End Set
		End Property

		Public Property ScheduleBackupWeeklyTimeXML() As String
			Get
				Return OKAdminXMLConfigSetting.ReadSetting(ConfigSettings.ConfigKeyValueLists.ScheduleBackupWeeklyTime)
			End Get
			Set(ByVal value As String)
				OKAdminXMLConfigSetting.WriteSetting(ConfigSettings.ConfigKeyValueLists.ScheduleBackupWeeklyTime) = value
			End Set
		End Property

		Public Property ScheduleBackupTimeXML() As String
			Get
				Return OKAdminXMLConfigSetting.ReadSetting(ConfigSettings.ConfigKeyValueLists.ScheduleBackupTime)
			End Get
			Set(ByVal value As String)
				OKAdminXMLConfigSetting.WriteSetting(ConfigSettings.ConfigKeyValueLists.ScheduleBackupTime) = value
			End Set
		End Property

		Public Property ScheduleBackupTimeSecondXML() As String
			Get
				' This key is separate from ScheduleBackupTime. Each has its own getter and
				' setter, and neither one updates the other.
				Return OKAdminXMLConfigSetting.ReadSetting(ConfigSettings.ConfigKeyValueLists.ScheduleBackupTimeSecond)
			End Get
			Set(ByVal value As String)
				OKAdminXMLConfigSetting.WriteSetting(ConfigSettings.ConfigKeyValueLists.ScheduleBackupTimeSecond) = value
			End Set
		End Property
		Public Property ScheduleBackupHourlyFrequencyXML() As String
			Get
				' This is stored as a string like the other schedule settings. It is not converted
				' to a number here, so a non-numeric value only shows up when a caller parses it.
				Return OKAdminXMLConfigSetting.ReadSetting(ConfigSettings.ConfigKeyValueLists.ScheduleBackupHourlyFrequency)
			End Get
			Set(ByVal value As String)
				OKAdminXMLConfigSetting.WriteSetting(ConfigSettings.ConfigKeyValueLists.ScheduleBackupHourlyFrequency) = value
			End Set
		End Property

		Public Property UseAutoUpdateCheckXML() As Boolean
			Get
				Return OKAdminXMLConfigSetting.ReadSetting(ConfigSettings.ConfigKeyValueLists.UseAutoUpdateCheck)
			End Get
			Set(ByVal value As Boolean)
				OKAdminXMLConfigSetting.WriteSetting(ConfigSettings.ConfigKeyValueLists.UseAutoUpdateCheck) = value
			End Set
		End Property

		Public Property UseLoginSecureXML() As Boolean
			Get
				' UseLoginSecure and UseSaLogin are separate keys. No code in this class stops
				' both from being True at once.
				Return OKAdminXMLConfigSetting.ReadSetting(ConfigSettings.ConfigKeyValueLists.UseLoginSecure)
			End Get
			Set(ByVal value As Boolean)
				OKAdminXMLConfigSetting.WriteSetting(ConfigSettings.ConfigKeyValueLists.UseLoginSecure) = value
			End Set
		End Property

		Public Property UseSaLoginXML() As Boolean
			Get
				Return OKAdminXMLConfigSetting.ReadSetting(ConfigSettings.ConfigKeyValueLists.UseSaLogin)
			End Get
			Set(ByVal value As Boolean)
				OKAdminXMLConfigSetting.WriteSetting(ConfigSettings.ConfigKeyValueLists.UseSaLogin) = value
			End Set
		End Property

		Public Property BackupFileExtensionXML() As String
			Get
				Dim value As String
				' The value is read once into a local, so both ToLower checks test the same
				' string. This also means the config is not read twice.
				value = OKAdminXMLConfigSetting.ReadSetting(ConfigSettings.ConfigKeyValueLists.BackupFileNameExtension)
				' This comparison ignores case. For example, "ZIP" is returned as "config". A
				' Nothing value throws at ToLower.
				If value.ToLower = "zip" Or value.ToLower = "rar" Then
					' For example, a stored "Rar" becomes "config", while "bak" passes through
					' unchanged.
					value = "config"
				End If
				Return value
			End Get
			Set(ByVal value As String)
				' The same rule applies on write, so "zip" or "rar" is never stored through this
				' property. The getter still guards against a file edited by hand.
				If value.ToLower = "zip" Or value.ToLower = "rar" Then
					' The input is replaced before the write. Setting "RAR" therefore stores
					' "config".
					value = "config"
				End If
				OKAdminXMLConfigSetting.WriteSetting(ConfigSettings.ConfigKeyValueLists.BackupFileNameExtension) = value
			End Set
		End Property

		''' <summary>
		''' This is the default property, indexed by a raw key string. It bypasses the extension
		''' rule that BackupFileExtensionXML applies.
		''' </summary>
		Default Public Property ReadOrWriteKeyValueXML(ByVal key As String) As String
			Get
				' The raw key is passed straight to the string overload of ReadSetting. This uses
				' the same settings object that the typed properties use.
				Return OKAdminXMLConfigSetting.ReadSetting(key)
			End Get
			Set(value As String)
				' Writes through this indexer go to the same lazily created settings object. On
				' one instance, they act on the same settings that the typed properties use.
				OKAdminXMLConfigSetting.WriteSetting(key) = value
			End Set
		End Property

#End Region

	End Class

End Namespace
