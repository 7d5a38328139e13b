'******************************************************************************************************************
'Overview:      The "clsConnections" class serves as a data layer for the compendium of information that can be set
'               using the Connections form under the Project menu.
'******************************************************************************************************************

Public Class clsConnections
	''' <summary>
	''' Backtick that joins a connection name and a table mapping name into one key of the
	''' external-connection section, and that separates the fields inside a mapping value. Items
	''' within a list field are tab-separated instead. A connection name containing a backtick would
	''' be seen as a mapping key and left out by GetConnectionNames.
	''' </summary>
	Public Const Delimiter As String = "`"
	''' <summary>
	''' Cache of visible project names mapped to their descriptions, filled by GetProjectList.
	''' Nothing means the next GetProjectList call rereads the ini file; ResetConnectionFile,
	''' ResetProjectList and RenameProject set it back to Nothing.
	''' </summary>
	Private Shared dictProjectList As Dictionary(Of String, String) = Nothing
	''' <summary>
	''' Every other member locates the ini file through this call, so each call also creates the
	''' workspace folder when it is missing. Any failure to create or reach that folder becomes a
	''' FileNotFoundException whose message includes the path. The result is always the workspace
	''' path joined with WRDB.INI.
	''' </summary>
	Public Shared Function GetIniFileName() As String
		Dim aMsg As String
		Dim sWorkspacePath As String = modSettings.ApplicationSettings.WorkspacePath
		Try
			modCommon.CreateDirectoryIfNotExists(sWorkspacePath)
		Catch ex As Exception
			aMsg = String.Format("The path to the WRDB.ini configuration file specified for this computer ({0}) could not be accessed, most likely because the path references a network share which is not currently available. This path is stored in the registry and is normally set using the WRDB application by clicking the Workspace button on the Open Project form. To troubleshoot this issue, try to manually connect to this path using Windows Explorer, and notify your network administrator if you are unable to do so. If you need to reset the path to the WRDB.ini file, contact the WRDB Project Supervisor.", sWorkspacePath)
			' The original exception is not passed on as an inner exception; callers see only this
			' message.
			Throw New System.IO.FileNotFoundException(aMsg)
		End Try

		Return System.IO.Path.Combine(sWorkspacePath, "WRDB.INI")
	End Function
	''' <summary>
	''' A pre-version-6 file is recognised only by lacking a "_General" section. A missing file also
	''' returns False, so a new workspace never triggers an upgrade.
	''' </summary>
	Public Shared Function IsUpgradeNeeded5_6() As Boolean
		'Returns False if WRDB.ini does not exist or if it does exist but is not in the format used prior to version 6
		modCommon.CreateDirectoryIfNotExists(modSettings.ApplicationSettings.WorkspacePath)
		Dim aIniFile As clsIniFile
		If My.Computer.FileSystem.FileExists(GetIniFileName()) Then
			aIniFile = New clsIniFile(GetIniFileName(), False)
			' SetProjectInfo always writes keys into "_General", so once the upgrade has written a
			' project this check returns False on later runs.
			If aIniFile.GetSectionNames().Contains("_General") Then
				Return False
			Else
				Return True
			End If
		Else
			Return False
		End If

	End Function
	''' <summary>
	''' The WRDB6.ini file is looked for in the same workspace folder as WRDB.INI.
	''' </summary>
	Public Shared Function IsUpgradeNeeded6_7() As Boolean
		'True if WRDB6.ini still exists and has content
		Dim sFileName As String = GetIniFileName()
		Dim sFileName6 As String = System.IO.Path.Combine(modSettings.ApplicationSettings.WorkspacePath, "WRDB6.ini")
		' When WRDB.INI exists and has text, both inner branches return False. So True comes only
		' from the ElseIf: WRDB.INI is absent or empty while WRDB6.ini has content.
		If My.Computer.FileSystem.FileExists(sFileName) AndAlso My.Computer.FileSystem.ReadAllText(sFileName) <> "" Then
			Dim aIniFile As New clsIniFile
			If aIniFile.GetSectionNames().Contains("_General") Then
				'file contains settings in the format used in version 7
				Return False
			Else
				'   2.0 version should also always return "False" for this check
				Return False
			End If
		ElseIf My.Computer.FileSystem.FileExists(sFileName6) AndAlso My.Computer.FileSystem.ReadAllText(sFileName6) <> "" Then
			'WRDB6.ini exists and is not empty
			Return True
		Else
			Return False
		End If
	End Function
	''' <summary>
	''' Returns True at once when no upgrade is needed, False when the backup cannot be opened or a
	''' project's settings cannot be saved, and otherwise whether every project converted.
	''' Application settings are copied first, then each old project is written into a new WRDB.INI
	''' through SetProjectInfo and into its own settings table.
	''' </summary>
	Public Shared Function UpgradeWRDB5_6() As Boolean
		'copies the ini file to a .bak file, creates a wrapper for it, pulls out settings from it and places them into the WRDB.ini file for version 6
		If IsUpgradeNeeded5_6() = False Then Return True

		'create the backup file
		Dim aBakFile As String = System.IO.Path.ChangeExtension(GetIniFileName(), ".bak")
		' Overwrite is True, so a .bak left by an earlier attempt is replaced by the current file.
		My.Computer.FileSystem.CopyFile(GetIniFileName(), aBakFile, True)
		' Deleting the old file lets SetProjectInfo start a fresh WRDB.INI, and a second run then
		' finds no file and skips the upgrade.
		modCommon.DeleteFileIfExists(GetIniFileName())

		'create the wrapper for the old workspace
		Dim aWrapper As New clsWRDB5IniFile(aBakFile)

		' The remaining reads all go through the wrapper over the .bak copy, so without that file
		' nothing can be migrated.
		If My.Computer.FileSystem.FileExists(aWrapper.FileName) = False Then Return False
		'extract the shared connection info and the info for the last 5 project created

		'get Settings 
		modSettings.ApplicationSettings.SetKey(modSettings.enumKey.ShowStartup, aWrapper.GetKey(clsWRDB5IniFile.enumSection.Application, clsWRDB5IniFile.enumKey.AppShowStartup, "True"))
		' Each old application key maps one to one onto a new key, and the third argument is the
		' value used when the old file lacks the key. For example, a missing AppShowNewProject
		' becomes "True".
		modSettings.ApplicationSettings.SetKey(modSettings.enumKey.ShowNewProject, aWrapper.GetKey(clsWRDB5IniFile.enumSection.Application, clsWRDB5IniFile.enumKey.AppShowNewProject, "True"))
		modSettings.ApplicationSettings.SetKey(modSettings.enumKey.ShowGettingStarted, aWrapper.GetKey(clsWRDB5IniFile.enumSection.Application, clsWRDB5IniFile.enumKey.AppShowGettingStarted, "True"))
		modSettings.ApplicationSettings.SetKey(modSettings.enumKey.RepositoryCheck, aWrapper.GetKey(clsWRDB5IniFile.enumSection.Application, clsWRDB5IniFile.enumKey.AppCheckUpdates, "True"))
		modSettings.ApplicationSettings.SetKey(modSettings.enumKey.RepositoryLocation, aWrapper.GetKey(clsWRDB5IniFile.enumSection.Application, clsWRDB5IniFile.enumKey.AppUpdateLocation, ""))
		modSettings.ApplicationSettings.SetKey(modSettings.enumKey.ExpertMode, aWrapper.GetKey(clsWRDB5IniFile.enumSection.Application, clsWRDB5IniFile.enumKey.AppExpertMode, "False"))
		modSettings.ApplicationSettings.SetKey(modSettings.enumKey.PromptJournal, aWrapper.GetKey(clsWRDB5IniFile.enumSection.Application, clsWRDB5IniFile.enumKey.AppPromptJournal, "True"))
		modSettings.ApplicationSettings.SetKey(modSettings.enumKey.UserName, aWrapper.GetKey(clsWRDB5IniFile.enumSection.Application, clsWRDB5IniFile.enumKey.AppUserName, ""))

		modSettings.ApplicationSettings.SetKey(modSettings.enumKey.PrintMarginsLeft, aWrapper.GetKey(clsWRDB5IniFile.enumSection.Application, clsWRDB5IniFile.enumKey.AppPrintMarginsLeft, "1"))
		modSettings.ApplicationSettings.SetKey(modSettings.enumKey.PrintMarginsRight, aWrapper.GetKey(clsWRDB5IniFile.enumSection.Application, clsWRDB5IniFile.enumKey.AppPrintMarginsRight, "1"))
		modSettings.ApplicationSettings.SetKey(modSettings.enumKey.PrintMarginsTop, aWrapper.GetKey(clsWRDB5IniFile.enumSection.Application, clsWRDB5IniFile.enumKey.AppPrintMarginsTop, "1"))
		modSettings.ApplicationSettings.SetKey(modSettings.enumKey.PrintMarginsBottom, aWrapper.GetKey(clsWRDB5IniFile.enumSection.Application, clsWRDB5IniFile.enumKey.AppPrintMarginsBottom, "1"))
		modSettings.ApplicationSettings.SetKey(modSettings.enumKey.GridFontName, aWrapper.GetKey(clsWRDB5IniFile.enumSection.Application, clsWRDB5IniFile.enumKey.AppGridFontName, ""))
		modSettings.ApplicationSettings.SetKey(modSettings.enumKey.GridFontSize, aWrapper.GetKey(clsWRDB5IniFile.enumSection.Application, clsWRDB5IniFile.enumKey.AppGridFontSize, ""))

		modSettings.ApplicationSettings.SetKey(modSettings.enumKey.SQL_ServerURL, aWrapper.GetKey(clsWRDB5IniFile.enumSection.Application, clsWRDB5IniFile.enumKey.AppSQLServerURL, ""))
		modSettings.ApplicationSettings.SetKey(modSettings.enumKey.SQL_ReportPath, aWrapper.GetKey(clsWRDB5IniFile.enumSection.Application, clsWRDB5IniFile.enumKey.AppSQLReportPath, ""))
		modSettings.ApplicationSettings.SetKey(modSettings.enumKey.SQL_UserName, aWrapper.GetKey(clsWRDB5IniFile.enumSection.Application, clsWRDB5IniFile.enumKey.AppSQLUserName, ""))
		modSettings.ApplicationSettings.SetKey(modSettings.enumKey.SQL_Password, aWrapper.GetKey(clsWRDB5IniFile.enumSection.Application, clsWRDB5IniFile.enumKey.AppSQLPassword, ""))
		modSettings.ApplicationSettings.SetKey(modSettings.enumKey.SQL_Timeout, aWrapper.GetKey(clsWRDB5IniFile.enumSection.Application, clsWRDB5IniFile.enumKey.AppSQLTimeout, ""))
		modSettings.ApplicationSettings.SetKey(modSettings.enumKey.SQL_Reports, aWrapper.GetKey(clsWRDB5IniFile.enumSection.Application, clsWRDB5IniFile.enumKey.AppSQLReports, ""))

		modSettings.ApplicationSettings.SetKey(modSettings.enumKey.Rpt_Heading1, aWrapper.GetKey(clsWRDB5IniFile.enumSection.Application, clsWRDB5IniFile.enumKey.AppRptHeading1, ""))
		modSettings.ApplicationSettings.SetKey(modSettings.enumKey.Rpt_Heading2, aWrapper.GetKey(clsWRDB5IniFile.enumSection.Application, clsWRDB5IniFile.enumKey.AppRptHeading2, ""))
		modSettings.ApplicationSettings.SetKey(modSettings.enumKey.Rpt_Language, aWrapper.GetKey(clsWRDB5IniFile.enumSection.Application, clsWRDB5IniFile.enumKey.AppRptLanguage, ""))
		modSettings.ApplicationSettings.SetKey(modSettings.enumKey.Rpt_Scaling, aWrapper.GetKey(clsWRDB5IniFile.enumSection.Application, clsWRDB5IniFile.enumKey.AppRptScaling, ""))

		'upgrade the recently used projects
		'5.0 stored information for 5 projects and the system shared connection information in the WRDB.ini
		Dim aAllUpgraded As Boolean = True
		' A failure in one project is caught below and only clears aAllUpgraded, so the remaining
		' projects are still attempted.
		For Each aProjectName As String In aWrapper.GetProjectNames
			Try
				' Blank names are skipped, as is the section holding shared external connections,
				' since that section is not a project. SetProjectName points the wrapper's
				' Project-section reads at this project.
				If aProjectName.Trim <> "" And aProjectName <> modSettings.SectionName(modSettings.enumSection.ExternalConnection) Then
					aWrapper.SetProjectName(aProjectName)
					Dim aProject As New clsProject()
					aProject.Name = aProjectName
					aProject.Description = aWrapper.GetKey(clsWRDB5IniFile.enumSection.Project, clsWRDB5IniFile.enumKey.Description, "")
					' An empty or unknown DatabaseType makes Enum.Parse throw, which the Catch
					' turns into a project that is not upgraded. The stored password is decrypted
					' before it reaches the provider, and the timeout defaults to "30".
					aProject.DB = clsDB.GetDataProvider(System.Enum.Parse(GetType(clsDB.enumDBType), aWrapper.GetKey(clsWRDB5IniFile.enumSection.Project, clsWRDB5IniFile.enumKey.DatabaseType, "")), clsProject.ReplaceMyDocs(aWrapper.GetKey(clsWRDB5IniFile.enumSection.Project, clsWRDB5IniFile.enumKey.DataSource, "")), aWrapper.GetKey(clsWRDB5IniFile.enumSection.Project, clsWRDB5IniFile.enumKey.DatabaseName, ""), aWrapper.GetKey(clsWRDB5IniFile.enumSection.Project, clsWRDB5IniFile.enumKey.DbUserName, ""), modCommon.DecryptText(aWrapper.GetKey(clsWRDB5IniFile.enumSection.Project, clsWRDB5IniFile.enumKey.DbPassword, "")), aWrapper.GetKey(clsWRDB5IniFile.enumSection.Project, clsWRDB5IniFile.enumKey.Timeout, "30"))
					' The project's section is written to the new WRDB.INI here, before its own
					' settings table is checked. A project that later fails the check still
					' appears in the workspace.
					SetProjectInfo(aProject)

					'Get project level settings
					aProject.DB.CreateConnection()
					Dim aPrjSettings As New clsProjectSettings(aProject)
					' A failed check skips only this project so application settings are still
					' saved; the original WRDB.INI has already been deleted by this point.
					If aPrjSettings.CheckSettingsTable() = False Then aAllUpgraded = False : Continue For
					'update connection settings
					aPrjSettings.SetKey(modSettings.enumKey.SQL_ServerURL, aWrapper.GetKey(clsWRDB5IniFile.enumSection.Application, clsWRDB5IniFile.enumKey.AppSQLServerURL, ""))
					aPrjSettings.SetKey(modSettings.enumKey.SQL_ReportPath, aWrapper.GetKey(clsWRDB5IniFile.enumSection.Application, clsWRDB5IniFile.enumKey.AppSQLReportPath, ""))
					aPrjSettings.SetKey(modSettings.enumKey.SQL_UserName, aWrapper.GetKey(clsWRDB5IniFile.enumSection.Application, clsWRDB5IniFile.enumKey.AppSQLUserName, ""))
					aPrjSettings.SetKey(modSettings.enumKey.SQL_Password, aWrapper.GetKey(clsWRDB5IniFile.enumSection.Application, clsWRDB5IniFile.enumKey.AppSQLPassword, ""))
					aPrjSettings.SetKey(modSettings.enumKey.SQL_Timeout, aWrapper.GetKey(clsWRDB5IniFile.enumSection.Application, clsWRDB5IniFile.enumKey.AppSQLTimeout, ""))
					aPrjSettings.SetKey(modSettings.enumKey.SQL_Reports, aWrapper.GetKey(clsWRDB5IniFile.enumSection.Application, clsWRDB5IniFile.enumKey.AppSQLReports, ""))

					aProject.TitlebarText = aWrapper.GetKey(clsWRDB5IniFile.enumSection.Project, clsWRDB5IniFile.enumKey.TitleBarText, "")
					aProject.DesktopGraphicFile = aWrapper.GetKey(clsWRDB5IniFile.enumSection.Project, clsWRDB5IniFile.enumKey.DesktopGraphic, "")
					' If the stored layout name does not parse, TryParse still assigns to the
					' layout, so it does not keep the "Center" default.
					System.Enum.TryParse(aWrapper.GetKey(clsWRDB5IniFile.enumSection.Project, clsWRDB5IniFile.enumKey.DesktopGraphicLayout, "Center"), aProject.DesktopGraphicLayout)
					' The stored value is a colour name; when it is absent, the name of the system
					' AppWorkspace colour is used.
					aProject.DesktopColor = System.Drawing.Color.FromName(aWrapper.GetKey(clsWRDB5IniFile.enumSection.Project, clsWRDB5IniFile.enumKey.DesktopColor, System.Drawing.SystemColors.AppWorkspace.Name))
					aProject.WorkingDir = aWrapper.GetKey(clsWRDB5IniFile.enumSection.Project, clsWRDB5IniFile.enumKey.Path_Working, "")
					aProject.MasterDir = aWrapper.GetKey(clsWRDB5IniFile.enumSection.Project, clsWRDB5IniFile.enumKey.Path_Master, "")
					aProject.SupportDir = aWrapper.GetKey(clsWRDB5IniFile.enumSection.Project, clsWRDB5IniFile.enumKey.Path_Support, "")
					aProject.SupportDirProject = aWrapper.GetKey(clsWRDB5IniFile.enumSection.Project, clsWRDB5IniFile.enumKey.Path_SupportProj, "")
					aProject.MasterTableName = aWrapper.GetKey(clsWRDB5IniFile.enumSection.Project, clsWRDB5IniFile.enumKey.MasterTable, "")
					aProject.WQXVisible = aWrapper.GetKey(clsWRDB5IniFile.enumSection.Project, clsWRDB5IniFile.enumKey.WQXVisible, "False")

					aProject.PrivateParentDir = aWrapper.GetKey(clsWRDB5IniFile.enumSection.Project, clsWRDB5IniFile.enumKey.Path_Private, "")
					aProject.SharedParentDir = aWrapper.GetKey(clsWRDB5IniFile.enumSection.Project, clsWRDB5IniFile.enumKey.Path_Shared, "")
					aProject.SelectAvailable = aWrapper.GetKey(clsWRDB5IniFile.enumSection.Project, clsWRDB5IniFile.enumKey.Select_Available, "False")
					aProject.SelectExtended = False

					' These two values go to application settings rather than the project, so
					' after the loop they hold whatever the last converted project stored.
					modSettings.ApplicationSettings.GisQuickList = aWrapper.GetKey(clsWRDB5IniFile.enumSection.Project, clsWRDB5IniFile.enumKey.GisQuickList, "False")
					modSettings.ApplicationSettings.GisQuickTable = aWrapper.GetKey(clsWRDB5IniFile.enumSection.Project, clsWRDB5IniFile.enumKey.GisQuickTable, "False")
					aProject.GisBasemapStations = aWrapper.GetKey(clsWRDB5IniFile.enumSection.Project, clsWRDB5IniFile.enumKey.GisBasemapStations, "")
					aProject.GisBasemapOutput = aWrapper.GetKey(clsWRDB5IniFile.enumSection.Project, clsWRDB5IniFile.enumKey.GisBasemapOutput, "")

					' Unlike a failed settings-table check, a False here leaves the method at
					' once, before SaveSettings below stores the application values copied above.
					If aPrjSettings.SetProjectInfo() = False Then Return False
				End If
			Catch ex As Exception
				' An exception from any step, including the type parse or the database connection,
				' only marks this project as not upgraded.
				aAllUpgraded = False
			End Try
		Next

		aWrapper = Nothing

		' Application settings set during the upgrade are persisted only here, after every project
		' has been processed.
		modSettings.ApplicationSettings.SaveSettings()
		Return aAllUpgraded
	End Function

	Public Shared Function ProjectExists(ByVal ProjectName As String) As Boolean

		Dim iniPath As String = GetIniFileName()
		' The whole file is searched as text for the bracketed name, ignoring case. "Lake"
		' therefore matches a "[LAKE]" section header, and also that bracketed text appearing
		' anywhere else in the file.
		Return My.Computer.FileSystem.ReadAllText(iniPath).ToUpper.Contains("[" & ProjectName.ToUpper & "]")

	End Function
	''' <summary>
	''' Writes one project's section, rewriting every key with "alwayscreate", then refreshes the
	''' "_General" keys from the shared properties below. SharedProjectName and WorkspaceName are
	''' written as they currently stand, so they should already have been loaded by GetProjectList.
	''' </summary>
	Public Shared Sub SetProjectInfo(Project As clsProject)
		Dim aIniFile As New clsIniFile(GetIniFileName(), True)

		With Project
			aIniFile.SetKeyText(.Name, enumKey.Description.ToString, .Description, "alwayscreate")
			aIniFile.SetKeyText(.Name, enumKey.DatabaseType.ToString, .DB.DatabaseType.ToString, "alwayscreate")
			' ReplaceMyDocs is applied before the data source is stored; GetProjectInfo applies it
			' again after reading.
			aIniFile.SetKeyText(.Name, enumKey.DataSource.ToString, clsProject.ReplaceMyDocs(.DB.DataSource), "alwayscreate")
			aIniFile.SetKeyText(.Name, enumKey.DatabaseName.ToString, .DB.DatabaseName, "alwayscreate")
			aIniFile.SetKeyText(.Name, enumKey.Timeout.ToString, .DB.CommandTimeout, "alwayscreate")
			aIniFile.SetKeyText(.Name, enumKey.DbUserName.ToString, .DB.UserName, "alwayscreate")
			' Both passwords are stored encrypted and decrypted again by GetProjectInfo.
			aIniFile.SetKeyText(.Name, enumKey.DbPassword.ToString, modCommon.EncryptText(.DB.Password), "alwayscreate")

			' An empty project password is stored as the encrypted word "Blank", so the key never
			' holds an empty value. GetProjectInfo and GetProjectList turn "Blank" back into a
			' missing password.
			aIniFile.SetKeyText(.Name, enumKey.Password.ToString, modCommon.EncryptText(IIf(.Password = "", "Blank", .Password)), "alwayscreate")
			aIniFile.SetKeyText(.Name, enumKey.AllowedUsers.ToString, .AllowedUsers, "alwayscreate")
			Dim alTmp As New List(Of String)
			Dim aProhibitList As String
			' Only users whose role is Prohibited are collected. For example, roles {amy:
			' Prohibited, bob: any other role} give "amy".
			For Each kvp As KeyValuePair(Of String, clsProject.enumRoles) In .UserRoles
				If kvp.Value = clsProject.enumRoles.Prohibited Then alTmp.Add(kvp.Key)

			Next
			aProhibitList = "" 'clear out the value as we may not have any prohibited users
			' With no prohibited users, String.Join on the empty list yields "", so the key is
			' still written, just empty.
			aProhibitList = String.Join(",", alTmp)
			aIniFile.SetKeyText(.Name, enumKey.ProhibitedUsers.ToString, aProhibitList, "alwayscreate")
			aIniFile.SetKeyText(SectionName(enumSection._General), enumKey.SharedProjectName.ToString, SharedProjectName, "alwayscreate")
			' The flag is written as False only when the key is absent or empty, so an existing
			' True set for the workspace is kept.
			If aIniFile.GetKeyText(SectionName(enumSection._General), enumKey.RequireProjectPasswords.ToString, "") = "" Then
				aIniFile.SetKeyText(SectionName(enumSection._General), enumKey.RequireProjectPasswords.ToString, False, "alwayscreate")
			End If
			aIniFile.SetKeyText(SectionName(enumSection._General), enumKey.WorkspaceName.ToString, WorkspaceName, "alwayscreate")

			' All keys are set in memory first; the file is sorted and written once, at the end.
			aIniFile.Sort()
			aIniFile.Save("")

		End With
	End Sub
	''' <summary>
	''' The key is the connection name in the external-connection section. Its value holds five
	''' tab-separated fields in a fixed order: database type, server, database name, user and
	''' encrypted password.
	''' </summary>
	Public Shared Property ConnectionInfo(ByVal ConnectionName As String) As clsExternalConnection

		Get
			Dim aIniFile As New clsIniFile(GetIniFileName(), True)
			' The two-argument GetKeyText is used here, and its result is only split and trimmed
			' below.
			Dim aSetting As String = aIniFile.GetKeyText(modSettings.SectionName(enumSection.ExternalConnection), ConnectionName)
			Dim aValues() As String = aSetting.Split(vbTab)
			Dim aConnection As New clsExternalConnection(ConnectionName)

			With aConnection
				' An empty setting returns a connection carrying only its name. Fewer than five
				' fields leave the later properties at their defaults, and fields past the fifth
				' are ignored.
				If aSetting.Trim <> "" Then
					For count As Integer = 0 To aValues.Length - 1
						Select Case count
							Case 0
								' The type is matched by enum member name, and Enum.Parse throws
								' when the stored text names no member. For example, "Access"
								' followed by a tab and "srv" sets the type to Access and the
								' server to "srv".
								.DatabaseType = System.Enum.Parse(GetType(clsDB.enumDBType), aValues(count))
							Case 1
								.ServerAddress = aValues(count)
							Case 2
								.DatabaseName = aValues(count)
							Case 3
								.UserName = aValues(count)
							Case 4
								' The password is decrypted only when the fifth field is present.
								.Password = modCommon.DecryptText(aValues(count))
							Case Else
								'do nothing
						End Select
					Next
				End If
			End With
			Return aConnection
		End Get
		Set(ByVal Connection As clsExternalConnection)
			Dim aIniFile As New clsIniFile(GetIniFileName(), True)
			Dim aConnection As clsExternalConnection = Connection
			' The fields are joined with real tab characters.
			Dim aValueString As String = String.Join(vbTab, New String() {aConnection.DatabaseType.ToString, aConnection.ServerAddress, aConnection.DatabaseName, aConnection.UserName, modCommon.EncryptText(aConnection.Password)})
			aIniFile.SetKeyText(SectionName(enumSection.ExternalConnection), ConnectionName, aValueString, "alwayscreate")
			aConnection = Nothing
			aIniFile.Save("")
		End Set
	End Property

	''' <summary>
	''' Mappings live in the same section as connections, under the key "Connection`Mapping". The
	''' value holds nine backtick-separated fields: table, field names, available stations, selected
	''' stations, available parameters, selected parameters, minimum date, maximum date and the
	''' bypass flag. List fields are tab-separated inside.
	''' </summary>
	Public Shared Property TableMappingInfo(ByVal ConnectionName As String, ByVal TableConnectionName As String) As clsTableMapping

		Get
			Dim aIniFile As New clsIniFile(GetIniFileName(), True)
			Dim aSetting As String = aIniFile.GetKeyText(modSettings.SectionName(enumSection.ExternalConnection), ConnectionName & Delimiter & TableConnectionName)
			' A missing key is split as text as well, so at least the table name is always
			' assigned; the length checks below guard every later field.
			Dim aValues() As String = aSetting.Split(Delimiter)
			Dim aTblCnxn As New clsTableMapping(TableConnectionName)

			With aTblCnxn
				.TableName = aValues(0)
				If aValues.Length >= 2 Then .alFieldNames.AddRange(aValues(1).Split(vbTab))
				' Empty list fields are skipped, so an empty field adds nothing rather than a
				' single empty entry.
				If aValues.Length >= 3 AndAlso aValues(2) <> "" Then .alAvailStations.AddRange(aValues(2).Split(vbTab))
				If aValues.Length >= 4 AndAlso aValues(3) <> "" Then .alSelectedStations.AddRange(aValues(3).Split(vbTab))
				If aValues.Length >= 5 AndAlso aValues(4) <> "" Then .alAvailParameters.AddRange(aValues(4).Split(vbTab))
				If aValues.Length >= 6 AndAlso aValues(5) <> "" Then .alSelectedParameters.AddRange(aValues(5).Split(vbTab))

				Dim aDate As Date
				' The setter writes dates as MM/dd/yyyy in the invariant culture, so an exact
				' parse is tried first. IsDate then accepts other text in the current culture.
				If aValues.Length >= 7 AndAlso Date.TryParseExact(aValues(6), "MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, aDate) Then
					.MinDate = aDate
				ElseIf aValues.Length >= 7 AndAlso IsDate(aValues(6)) Then
					.MinDate = aValues(6)
				Else
					' A missing or unreadable minimum date means no lower bound.
					.MinDate = Date.MinValue
				End If

				If aValues.Length >= 8 AndAlso Date.TryParseExact(aValues(7), "MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, aDate) Then
					.MaxDate = aDate
				ElseIf aValues.Length >= 8 AndAlso IsDate(aValues(7)) Then
					.MaxDate = aValues(7)
				Else
					' Likewise, a missing or unreadable maximum date means no upper bound.
					.MaxDate = Date.MaxValue
				End If

				' Only the text TRUE or FALSE in any case is accepted, matching the "True" or
				' "False" the setter writes. Anything else leaves bypass off.
				If aValues.Length >= 9 AndAlso (aValues(8).ToUpper = "TRUE" Or aValues(8).ToUpper = "FALSE") Then
					.BypassMapping = aValues(8)
				Else
					.BypassMapping = False
				End If
			End With
			Return aTblCnxn
		End Get
		Set(ByVal TableMapping As clsTableMapping)
			' Builds the nine-field value the getter reads and saves it at once under the combined
			' key, replacing any earlier value.
			Dim aIniFile As New clsIniFile(GetIniFileName(), True)
			Dim aTblCnxn As clsTableMapping = TableMapping

			Dim aFieldNames As String = ""
			For Each aField As String In aTblCnxn.alFieldNames
				' Chr(9) is the tab character the getter splits on; it is added only between
				' items, never before the first.
				aFieldNames &= IIf(aFieldNames = "", "", Chr(9)) & aField
			Next
			Dim aAvailStations As New System.Text.StringBuilder("")
			If aTblCnxn.alAvailStations IsNot Nothing Then
				For Each aStation As String In aTblCnxn.alAvailStations
					aAvailStations.Append(IIf(aAvailStations.Length = 0, "", Chr(9)) & aStation)
				Next
			End If

			Dim aSelStations As New System.Text.StringBuilder("")
			If aTblCnxn.alSelectedStations IsNot Nothing Then
				For Each aStation As String In aTblCnxn.alSelectedStations
					aSelStations.Append(IIf(aSelStations.Length = 0, "", Chr(9)) & aStation)
				Next
			End If

			Dim aSelParameters As New System.Text.StringBuilder("")
			If aTblCnxn.alSelectedParameters IsNot Nothing Then
				For Each aParameter As String In aTblCnxn.alSelectedParameters
					aSelParameters.Append(IIf(aSelParameters.Length = 0, "", Chr(9)) & aParameter)
				Next
			End If

			Dim aAvailParameters As New System.Text.StringBuilder("")
			If aTblCnxn.alAvailParameters IsNot Nothing Then
				For Each aParameter As String In aTblCnxn.alAvailParameters
					aAvailParameters.Append(IIf(aAvailParameters.Length = 0, "", Chr(9)) & aParameter)
				Next
			End If

			' Placeholder {0} is the backtick, and the fields follow in getter order. The
			' invariant culture fixes date text: a minimum date of 15 March 2020 is written as
			' "03/15/2020", and the bypass Boolean is written as "True" or "False".
			Dim aValueString As String = String.Format(Globalization.CultureInfo.InvariantCulture, "{1}{0}{2}{0}{3}{0}{4}{0}{5}{0}{6}{0}{7:MM/dd/yyyy}{0}{8:MM/dd/yyyy}{0}{9}", Delimiter, aTblCnxn.TableName, aFieldNames, aAvailStations.ToString(), aSelStations.ToString(), aAvailParameters.ToString(), aSelParameters.ToString(), aTblCnxn.MinDate.Date, aTblCnxn.MaxDate.Date, aTblCnxn.BypassMapping)
			aIniFile.SetKeyText(SectionName(enumSection.ExternalConnection), ConnectionName & Delimiter & TableConnectionName, aValueString, "alwayscreate")
			aTblCnxn = Nothing
			aIniFile.Save("")
		End Set

	End Property

	''' <summary>
	''' Returns a list of Connection names found in the WRDB.ini for the WorkspacePath 
	''' </summary>
	''' <returns>Returns an ArrayList object</returns>
	Public Shared Function GetConnectionNames() As ArrayList
		Dim aIniFile As New clsIniFile(GetIniFileName(), True)
		Dim alConnectionNames As New ArrayList

		For Each sKey As String In aIniFile.GetKeyNames(modSettings.SectionName(enumSection.ExternalConnection))
			' Keys containing the backtick are table mappings and are left out, as are blank keys.
			If sKey.Contains(Delimiter) = False And sKey.Trim <> "" Then
				alConnectionNames.Add(sKey)
			End If
		Next


		Return alConnectionNames
	End Function
	''' <summary>
	''' Returns the names of the mapping tables for this connection
	''' </summary>
	''' <param name="ConnectionName"></param>
	''' <returns></returns>
	Public Shared Function GetMappingTables(ByVal ConnectionName As String) As ArrayList
		Dim aIniFile As New clsIniFile(GetIniFileName(), True)
		Dim alTableNames As New ArrayList

		For Each sKey As String In aIniFile.GetKeyNames(modSettings.SectionName(enumSection.ExternalConnection))
			If sKey.Contains(Delimiter) Then
				' A key such as "Lab`Results" splits into connection "Lab" and mapping "Results".
				Dim values() As String = sKey.Split(Delimiter)
				' The comparison is exact and case-sensitive, so "lab" does not find mappings
				' stored under "Lab".
				If values(0) = ConnectionName Then alTableNames.Add(values(1))
			End If
		Next

		Return alTableNames
	End Function
	''' <summary>
	''' Deletes a Connection and any associated Table Mappings
	''' </summary>
	''' <param name="ConnectionName"></param>
	Public Shared Sub DeleteConnection(ByVal ConnectionName As String)
		Dim aIniFile As New clsIniFile(GetIniFileName(), True)

		For Each sKey As String In aIniFile.GetKeyNames(modSettings.SectionName(enumSection.ExternalConnection))
			' Matching on the name plus the backtick deletes "Lab" and "Lab`Results" but leaves a
			' connection named "Lab2" and its mappings alone.
			If sKey = ConnectionName Or sKey.StartsWith(ConnectionName & Delimiter) Then
				aIniFile.DeleteKey(sKey, modSettings.SectionName(enumSection.ExternalConnection))
			End If
		Next
		' The file is written once, after every matching key is removed.
		aIniFile.Save("")
	End Sub
	Public Shared Sub DeleteTableMapping(ByVal ConnectionName As String, ByVal TableMappingName As String)
		Dim aIniFile As New clsIniFile(GetIniFileName(), True)

		' The key is built the same way as in the TableMappingInfo setter.
		aIniFile.DeleteKey(ConnectionName & Delimiter & TableMappingName, modSettings.SectionName(enumSection.ExternalConnection))
		aIniFile.Save("")
	End Sub

	Public Shared Sub ResetConnectionFile()
		' Deletes the whole workspace file, including all projects and connections, then drops the
		' cache so the next GetProjectList starts empty.
		modCommon.DeleteFileIfExists(GetIniFileName())

		dictProjectList = Nothing
	End Sub
	Public Shared Sub ResetProjectList()
		' GetProjectList rereads the ini file on its next call.
		dictProjectList = Nothing
	End Sub
	Public Shared Function DeleteProject(ByVal ProjectName As String) As Boolean

		'Deletes specified Project from INI file

		Dim aIniFile As New clsIniFile(GetIniFileName(), True)
		' The file is saved only when DeleteSection reports success. The cached project list is
		' not cleared here, so callers call ResetProjectList to drop the project from
		' GetProjectList.
		If aIniFile.DeleteSection(ProjectName) Then
			aIniFile.Save("")
			Return True
		Else
			Return False
		End If


	End Function

	''' <summary>
	''' Gets the DataSource path where a Project resides
	''' </summary>
	''' <param name="ProjectName">Name of the Project</param>
	''' <returns></returns>
	Public Shared Function GetDatasource(ByVal ProjectName As String) As String

		Dim aIniFile As New clsIniFile(GetIniFileName(), True)

		' The raw stored value is returned, without the ReplaceMyDocs or WRDBPath adjustments that
		' GetProjectInfo applies.
		Return aIniFile.GetKeyText(ProjectName, enumKey.DataSource.ToString())

	End Function
	''' <summary>
	''' Provides a list of the projects to which we have access for creating a System.
	''' </summary>
	''' <value></value>
	''' <returns></returns>
	Public Shared Function GetProjectList() As Dictionary(Of String, String)
		' Static local that keeps the ini path the cache was built from between calls; the initial
		' "" never equals a real path, so the first call always builds the list.
		Static aDictSystemList As Object = ""

		' ProjectsMissingPassword is cleared only when the list is rebuilt, so a call
		' answered from the cache keeps the last result.
		' The cache is reused only while the workspace path is unchanged; switching workspaces
		' rebuilds the list even if the cache was not reset.
		If GetIniFileName() = aDictSystemList AndAlso dictProjectList IsNot Nothing Then
			Return dictProjectList
		Else
			aDictSystemList = GetIniFileName()
			dictProjectList = New Dictionary(Of String, String)
			ProjectsMissingPassword.Clear()
			Dim aIniFile As New clsIniFile(GetIniFileName(), True)
			' Besides the list, a rebuild refreshes SharedProjectName, RequireProjectPasswords,
			' WorkspaceName and the shared repository location from "_General".
			SharedProjectName = aIniFile.GetKeyText(SectionName(enumSection._General), enumKey.SharedProjectName.ToString, "")
			ApplicationSettings.RepositoryLocationShared = aIniFile.GetKeyText(SectionName(enumSection._General), enumKey.RepositoryLocationShared.ToString, "")
			RequireProjectPasswords = aIniFile.GetKeyText(SectionName(enumSection._General), enumKey.RequireProjectPasswords.ToString, False)
			WorkspaceName = aIniFile.GetKeyText(SectionName(enumSection._General), enumKey.WorkspaceName.ToString, "WRDB Project Workspace")

			Dim curUser As String = modSettings.ApplicationSettings.UserName

			Dim sysUser As String
			Dim sysPassword As String
			For Each aSectionName As String In aIniFile.GetSectionNames()

				' Every section other than Application, the external-connection section,
				' "_General" and blank names is treated as a project.
				If aSectionName <> SectionName(enumSection.Application) AndAlso aSectionName <> SectionName(enumSection.ExternalConnection) AndAlso aSectionName <> SectionName(enumSection._General) AndAlso aSectionName.Trim <> "" Then
					sysUser = aIniFile.GetKeyText(aSectionName, enumKey.AllowedUsers.ToString(), "")
					Dim prohibitedUsers As String = aIniFile.GetKeyText(aSectionName, enumKey.ProhibitedUsers.ToString(), "")
					Dim allowAry As New List(Of String)
					' Names are split on commas without trimming, so "amy, bob" gives " bob",
					' which does not match the user "bob".
					allowAry.AddRange(sysUser.Split(","))
					Dim prohibitedAry As New List(Of String)
					prohibitedAry.AddRange(prohibitedUsers.Split(","))

					' An empty AllowedUsers value makes the project visible to everyone. Otherwise
					' the current application user name must appear exactly, with case counting.
					If sysUser.Trim = "" OrElse allowAry.Contains(curUser) Then
						' The prohibited list is checked against GetLoginName, not the application
						' user name used for AllowedUsers.
						If prohibitedAry.Contains(GetLoginName) Then
							'do not show the project to the user who has it marked as a prohibited user
						Else
							' A project is added only after passing both user checks, and its
							' stored description becomes the value.
							dictProjectList.Add(aSectionName, aIniFile.GetKeyText(aSectionName, enumKey.Description.ToString(), ""))
							If RequireProjectPasswords Then
								'check for passwords
								sysPassword = aIniFile.GetKeyText(aSectionName, enumKey.Password.ToString(), "")
								' An absent key, an unreadable value or the encrypted "Blank"
								' that SetProjectInfo writes for a project without a password
								' all count as missing.
								Try
									If modCommon.DecryptText(sysPassword) = "Blank" Then sysPassword = ""
								Catch ex As Exception
									sysPassword = ""
								End Try
								If sysPassword = "" Then
									ProjectsMissingPassword.Add(aSectionName)
								End If
							End If

						End If

					End If

				End If
			Next

			Return dictProjectList

		End If

	End Function
	''' <summary>
	''' ByRef fills the properties of the given project from the section named by its Name. The
	''' database is set up only when the stored type is not Unknown; otherwise Project.DB is left as
	''' it was.
	''' </summary>
	Public Shared Sub GetProjectInfo(ByRef Project As clsProject)
		Dim aIniFile As New clsIniFile(GetIniFileName(), True)

		With Project
			.Description = aIniFile.GetKeyText(.Name, enumKey.Description.ToString)
			Try
				' Decrypting an unreadable value throws, and the Catch treats it as no password,
				' the same as the "Blank" marker.
				.Password = modCommon.DecryptText(aIniFile.GetKeyText(.Name, enumKey.Password.ToString()))
				If .Password = "Blank" Then .Password = ""
			Catch ex As Exception
				.Password = ""
			End Try
			.AllowedUsers = aIniFile.GetKeyText(.Name, enumKey.AllowedUsers.ToString, "")

			' The third argument is the value used when DatabaseType is missing; Enum.Parse below
			' also accepts numeric text and throws on an unknown name.
			Dim dbType As String = aIniFile.GetKeyText(.Name, enumKey.DatabaseType.ToString, 10)
			If System.Enum.Parse(GetType(clsDB.enumDBType), dbType) <> clsDB.enumDBType.Unknown Then
				' The provider starts with empty connection values and a timeout of 30, and the
				' stored values are assigned afterwards.
				.DB = clsDB.GetDataProvider(System.Enum.Parse(GetType(clsDB.enumDBType), dbType), "", "", "", "", 30)
				.DB.DataSource = clsProject.ReplaceMyDocs(aIniFile.GetKeyText(.Name, enumKey.DataSource.ToString()))
				Select Case .DB.DatabaseType
					Case clsDB.enumDBType.Access, clsDB.enumDBType.SQLite
						' File-based databases stored with relative paths are resolved under
						' modCommon.WRDBPath. For example, "Data\proj.db" becomes
						' WRDBPath\Data\proj.db, while rooted paths and blank values stay as they
						' are.
						If .DB.DataSource.Trim <> "" AndAlso Not IO.Path.IsPathRooted(.DB.DataSource) Then .DB.DataSource = IO.Path.Combine(modCommon.WRDBPath, .DB.DataSource)
					Case Else
						'do nothing!
				End Select
				.DB.DatabaseName = aIniFile.GetKeyText(.Name, enumKey.DatabaseName.ToString)

				' The timeout defaults to 30 when the key is missing.
				.DB.CommandTimeout = aIniFile.GetKeyText(.Name, enumKey.Timeout.ToString, 30)
				.DB.UserName = aIniFile.GetKeyText(.Name, enumKey.DbUserName.ToString)
				Try
					.DB.Password = modCommon.DecryptText(aIniFile.GetKeyText(.Name, enumKey.DbPassword.ToString))
				Catch ex As Exception
					.DB.Password = ""
				End Try
			End If
		End With

	End Sub
	Public Shared Function GetProviderType(ByVal ProjectName As String) As clsDB.enumDBType
		'Returns the database type stored for the given Project

		Dim aFile As New clsIniFile(GetIniFileName(), True)
		Dim aSetting As String = aFile.GetKeyText(ProjectName, enumKey.DatabaseType.ToString())
		Dim aDbType As clsDB.enumDBType = clsDB.enumDBType.SQLite
		' The match ignores case. A missing or unrecognised type falls back to SQLite, so this
		' method never returns an error for a bad value.
		If System.Enum.TryParse(aSetting, True, aDbType) Then
			Return aDbType
		Else
			Return clsDB.enumDBType.SQLite
		End If
	End Function
	Public Shared Function RenameProject(ByVal OldName As String, ByVal NewName As String) As Boolean
		'Renames the project section in WRDB.ini from OldName to NewName
		ResetProjectList()
		Dim aIniFile As New clsIniFile(GetIniFileName(), True)
		If aIniFile.RenameSection(OldName, NewName) Then
			aIniFile.Save("")
			Return True
		Else
			Return False
		End If
	End Function
	''' <summary>
	''' Filled by GetProjectList, and only when RequireProjectPasswords is on, with visible projects
	''' whose password is absent, unreadable or "Blank".
	''' </summary>
	Public Shared Property ProjectsMissingPassword As New List(Of String)
	''' <summary>
	''' Loaded from "_General" by GetProjectList. When the key is absent, SetProjectInfo writes
	''' False.
	''' </summary>
	Public Shared Property RequireProjectPasswords As Boolean
	''' <summary>
	''' Loaded by GetProjectList and written back to "_General" by every SetProjectInfo call.
	''' </summary>
	Public Shared Property SharedProjectName As String
	''' <summary>
	''' Holds this default until GetProjectList reads the workspace's own name, which falls back to
	''' the same text.
	''' </summary>
	Public Shared Property WorkspaceName As String = "WRDB Project Workspace"

End Class
