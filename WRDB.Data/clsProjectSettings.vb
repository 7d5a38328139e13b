Imports System.Collections.Generic
Imports System.Data.Common
Imports System.IO
Imports System.Linq

''' <summary>
''' Holds the Settings table in memory as section -&gt; key -&gt; value, with both levels sorted.
''' Reads and writes only touch this dictionary until Save runs.
''' </summary>
Public Class clsProjectSettings

#Region "Member Variables"

  REM -- flag for Settings table is view.  defaults to False change to True if real table does not exist!
  Dim SettingsIsView As Boolean = False

  REM -- local instance of base project
  Private ReadOnly _Project As clsProject

  REM -- local is a dictionary of project settings
  Private ReadOnly _Settings As New SortedDictionary(Of String, SortedDictionary(Of String, String))

#End Region 'Member Variables

#Region "Constructor"

  Public Sub New(Project As clsProject)
    REM assign the local instance passed by clsProject
    _Project = Project

    If Project IsNot Nothing Then
      ' The value is discarded; only the read of DB happens here.
      Dim Ignore = Project.DB
    End If
  End Sub

#End Region 'Constructor

#Region "Methods"

  REM -- check existence of Settings table in DB
  Public Function CheckSettingsTable() As Boolean
    ' Needs a project. Unlike GetProjectInfo, there is no Nothing check here.
    With _Project
      REM -- check if Settings table is a view
      SettingsIsView = .DB.ViewExists(clsProject.enumTableTypes.Settings.ToString)
      ' A view passes without any column check. This also sets the flag that makes Save skip all
      ' writes, so Save relies on this having run first.
      If SettingsIsView Then
        Return True
      ElseIf .TableExists(clsProject.enumTableTypes.Settings, "") Then
        Dim Flds As List(Of String) = .DB.GetColumnList(clsProject.enumTableTypes.Settings.ToString)

        ' List.Contains is case-sensitive, so columns reported in other casing count as a
        ' corrupted table.
        If Flds.Contains("SECTIONNAME") AndAlso Flds.Contains("KEYNAME") AndAlso Flds.Contains("SETTING") Then
          Return True
        End If
      End If

      ' Recreating drops the existing table and every row in it. Cancel returns False and leaves
      ' the table as it is.
      If .DB.HasTablePermissions Then
        REM -- table might be corrupted or deleted.  ask to recreate or do nothing
        If WarningMsg($"This project ({.Name}) was found to have a missing or corrupted Settings table which contains almost all Project preferences. " &
                      "Do you want to create a new Settings table?" & vbCrLf & vbCrLf &
                      $"You will be able to manually reset the Project preferences or restore just that table from a recent archive.", "", Nothing, False, "WRDB Warning") = DialogResult.Cancel Then Return False

        REM -- delete and recreate table
        .DeleteTable(clsProject.enumTableTypes.Settings.ToString, True)
        .CreateTable(clsProject.enumTableTypes.Settings, "")
        ' The new table is empty, so a following load yields defaults throughout.
        Return True
      Else
        WarningMsg($"This project ({.Name}) was found to have a missing or corrupted Settings table which contains almost all Project preferences. " &
                   "However, you do not have table permissions so the Settings table cannot be recreated. " &
                   "Please contact your database administrator to obtain the appropriate permissions " &
                   "so that the WRDB database can be restored properly.", "", Nothing, False, "WRDB Warning")
        Return False
      End If
    End With
  End Function

  ''' <summary>
  ''' The public overloads read only the "Project" section.
  ''' </summary>
  Public Function GetKey(Key As modSettings.enumKey, DefaultValue As String) As String
    Return GetKey("Project", Key, DefaultValue)
  End Function

  Public Function GetKey(Key As String, DefaultValue As String) As String
    Return GetKey("Project", Key, DefaultValue)
  End Function

  Private Function GetKey(Section As String, Key As modSettings.enumKey, DefaultValue As String) As String
    Return GetKey(Section, Key.ToString, DefaultValue)
  End Function

  ''' <summary>
  ''' A missing section or key yields DefaultValue. A key stored with an empty string returns "",
  ''' not the default.
  ''' </summary>
  Private Function GetKey(Section As String, Key As String, DefaultValue As String) As String
    If _Settings.ContainsKey(Section) Then
      If _Settings(Section).ContainsKey(Key) Then Return _Settings(Section)(Key)

      Return DefaultValue
    Else
      Return DefaultValue
    End If
  End Function

  ''' <summary>
  ''' Returns a new list. An unknown section gives an empty list, not Nothing.
  ''' </summary>
  Public Function GetKeyNames(Section As String) As List(Of String)
    If _Settings.ContainsKey(Section) Then
      Return _Settings(Section).Keys.ToList
    Else
      Return New List(Of String)
    End If
  End Function


  REM -- get project info from Settings table
  Public Sub GetProjectInfo()
    ' With no project or DB, every project property keeps its current value.
    If _Project Is Nothing OrElse _Project.DB Is Nothing Then Exit Sub

    With _Project
      REM -- crash recover attempt
      [Enum].TryParse(GetKey(modSettings.enumKey.SchemaVersion, "Unknown"), .SchemaVersion)

      REM -- titlebartext and the 3 project-defined System reports that use the LogoImage field need their own TitleBarText
      .TitlebarText = GetKey(modSettings.enumKey.TitleBarText, "")

      REM -- Background picture and layout 
      .DesktopGraphicFile = clsProject.ReplaceMyDocs(GetKey(modSettings.enumKey.DesktopGraphic, ""))

      ' Same copy-back rule as above: an unrecognised layout name ends as ImageLayout.None.
      [Enum].TryParse(GetKey(modSettings.enumKey.DesktopGraphicLayout, "Center"), .DesktopGraphicLayout)

      REM -- Background color 
      .DesktopColor = System.Drawing.Color.FromName(Me.GetKey(modSettings.enumKey.DesktopColor, System.Drawing.SystemColors.AppWorkspace.Name))

      REM -- supervisor username is used to distinguish between admin users that can change preferences/tables and regular admin users that can't
      .SupervisorUserName = GetKey(modSettings.enumKey.SupervisorUserName, "")
      ' Keeps only the text before the first "@", e.g. "abc@xyz" -> "abc".
      If .SupervisorUserName.Contains("@") Then .SupervisorUserName = .SupervisorUserName.Split({"@"}, StringSplitOptions.None)(0)

      REM -- Working Directory
      .WorkingDir = clsProject.ReplaceMyDocs(GetKey(modSettings.enumKey.Path_Working, ""))

      REM -- Master Directory
      .MasterDir = clsProject.ReplaceMyDocs(GetKey(modSettings.enumKey.Path_Master, ""))

      REM -- Support Directory
      .SupportDir = clsProject.ReplaceMyDocs(GetKey(modSettings.enumKey.Path_Support, ""))

      REM -- Project Support Directory
      .SupportDirProject = clsProject.ReplaceMyDocs(GetKey(modSettings.enumKey.Path_SupportProj, ""))

      REM -- Master Table and MasterTableList
      .MasterTableName = GetKey(modSettings.enumKey.MasterTable, "")
      ' CInt throws on non-numeric text. A count of 0 falls back to the single MasterTableName.
      Dim MasterTableCount = CInt(GetKey(modSettings.enumKey.MasterTableCount, "0"))
      .MasterTableList.Clear()
      If MasterTableCount = 0 Then
        .MasterTableAdd(.MasterTableName)
      Else
        For ItemIndex = 0 To MasterTableCount - 1
          ' Keys are the enum name plus a two-digit index, e.g. MasterTableList00,
          ' MasterTableList07. Index 100 gives three digits. SetProjectInfo writes the same
          ' format.
          .MasterTableAdd(GetKey(modSettings.enumKey.MasterTableList.ToString & ItemIndex.ToString("00"), ""))
        Next
      End If
      .MasterTableListClean()

      ' If the saved master is not in the cleaned list, the first entry is used, or "" when the
      ' list is empty.
      If Not .MasterTableList.Contains(.MasterTableName) Then
        REM -- if Master is missing from list, then default to first file (if any)
        If .MasterTableList.Count >= 1 Then .MasterTableName = .MasterTableList(0) Else .MasterTableName = ""
      End If

      REM -- array list of Users assigned a Role from their Security group.  Will be indexed by CID (Dictionary has CID as Key)
      .UserRoles.Clear()
      ' Security keys are user names and their values are role names. Entries whose role text does
      ' not parse are skipped.
      For Each Item In GetKeyNames(SectionName(modSettings.enumSection.Security))
        If Not .UserRoles.ContainsKey(Item) Then
          Dim Role As clsProject.enumRoles = clsProject.enumRoles.ReadOnly
          If [Enum].TryParse(GetKey(SectionName(modSettings.enumSection.Security), Item, ""), Role) Then
            .UserRoles.Add(Item, Role)
          End If
        End If
      Next
      ' Generic TryParse sets the out value to the enum's zero value on failure.
      [Enum].TryParse(Me.GetKey(modSettings.enumKey.UserRoleDefault, clsProject.enumRoles.ReadOnly.ToString), .UserRoleDefault)

      REM -- default checklist options
      .DataCheckOption = CType(CInt(GetKey(modSettings.enumKey.DataCheckOption, "1")), clsProject.enumDataCheckOption)

      REM -- WQX specifies use of ANSI standards for units, MPSL standards for sample types.  Default = on
      REM -- WRDB 8: New ANSI units in WRDB are optional until it is switched.  Default is Off
      REM -- set option checkboxes on form
      .WQXVisible = CBool(GetKey(modSettings.enumKey.WQXVisible, "False"))
      .WRDB8Visible = CBool(GetKey(modSettings.enumKey.WRDB8Visible, "True"))
      .BypassSchemaChecks = CBool(GetKey(modSettings.enumKey.BypassSchemaChecks, "False"))

      REM The projects will overwrite this with their own directory
      .GisDirectory = Path.Combine(WRDBPath(), "GIS Files")

      REM -- What layer is currently set for the GIS basemap on this project
      .GISBasemap = GetKey(modSettings.enumKey.Gis_Basemap, "(None)")
      .GisBasemapStations = GetKey(modSettings.enumKey.Gis_BasemapStations, "")
      .GisBasemapOutput = GetKey(modSettings.enumKey.Gis_BasemapOutput, "")

      REM -- Shared and Private file paths: After revision to support relative paths to .\Projects folder.
      REM The shared file paths are relative to the .\Projects folder except for fully qualified network paths (DB7 RawData.xlsx)
      REM The private file paths are always assumed to be relative to the .\Projects folder (DB7 RawData.xlsx)
      REM Regardless, the project paths are stored as absolute paths for speed.
      REM When the absolute path is retrieved, and saved, the path becomes relative using the .\Projects folder 
      .SharedParentDir = AbsolutePath(GetKey(modSettings.enumKey.Path_SharedParent, ""), "")
      .PrivateParentDir = AbsolutePath(GetKey(modSettings.enumKey.Path_PrivateParent, ""), "")

      REM force default to existing WRDB folders if changed project settings are wrong and/or inaccessible
      If .SharedParentDir = "" OrElse Not .SharedParentDir.StartsWith("\\") AndAlso Not My.Computer.FileSystem.DirectoryExists(.SharedParentDir) Then
        .SharedParentDir = WRDBPath()
      End If
      If .PrivateParentDir = "" OrElse Not .PrivateParentDir.StartsWith("\\") AndAlso Not My.Computer.FileSystem.DirectoryExists(.PrivateParentDir) Then
        .PrivateParentDir = WRDBPath()
      End If

      REM -- stores last selected variable extension
      .SelectExtended = CBool(GetKey(modSettings.enumKey.Select_Extended, "True"))

      REM -- saved report title and subtitle (if project-specific)
      .ReportHeading1 = GetKey(modSettings.enumKey.Rpt_Heading1, "")
      .ReportHeading2 = GetKey(modSettings.enumKey.Rpt_Heading2, "")
      .ReportShowACPQA = CBool(GetKey(modSettings.enumKey.Rpt_ShowACPQA, "False"))

      REM -- get default criteria
      .CriteriaRegGroup = GetKey(modSettings.enumKey.CriteriaRegGroup, "")

      REM -- get default UG
      .AllowedUsers = GetKey(modSettings.enumKey.AllowedUsers, "")

      REM -- automatically add/delete BDL from F-Code
      .AutoBDL = CBool(GetKey(modSettings.enumKey.AutoBDL, "False"))
      [Enum].TryParse(GetKey(modSettings.enumKey.UnitSource, clsProject.enumUnitSource.PCode.ToString), .UnitSource)
    End With
  End Sub

  REM -- loads settings from table to local dictionary
  Public Function LoadSettingsTable() As Boolean
    REM -- make sure table exists first!
    If Not CheckSettingsTable() Then Return False

    With _Project
      REM -- get the entire settings tables (control table)
      For Each Row In .DB.GetRecordList($"SELECT SECTIONNAME, KEYNAME, SETTING FROM {.DB.FullTableName(.TableName(clsProject.enumTableTypes.Settings))} WHERE SECTIONNAME IN ('Project','Security')")
        Dim SectionName As String = ""
        Dim KeyName As String = ""
        Dim Setting As String = ""
        If Not IsDBNull(Row(0)) Then SectionName = CStr(Row(0))
        If Not IsDBNull(Row(1)) Then KeyName = CStr(Row(1))
        If Not IsDBNull(Row(2)) Then Setting = CStr(Row(2))

        SetKey(SectionName, KeyName, Setting)
      Next
    End With

    REM -- Get project info from working directory
    GetProjectInfo()
    Return True
  End Function

  REM -- Remove key from preferences database table
  Public Sub RemoveKey(Key As modSettings.enumKey)
    ' Removes the key from memory only. Save deletes rows just for keys it writes (plus all of
    ' Security), so the table row stays.
    If _Settings.ContainsKey("Project") AndAlso _Settings("Project").ContainsKey(Key.ToString) Then
      _Settings("Project").Remove(Key.ToString)
    End If
  End Sub

  REM -- save local dictionary of project settings to table
  Public Sub Save()
    ' A view cannot be written, so nothing is saved, with no message.
    If SettingsIsView Then Exit Sub

    With _Project
      REM -- start transaction
      Using Con As DbConnection = .DB.CreateConnection
        Con.Open()
        ' Every delete and insert below shares T, so nothing is kept unless Commit is reached.
        Using T As DbTransaction = Con.BeginTransaction
          REM -- remove all entries for Security section of settings table (section opened at startup)
          .DB.ExecuteNonQuery($"DELETE FROM {.FullTableName(clsProject.enumTableTypes.Settings)} WHERE SectionName = '{SectionName(modSettings.enumSection.Security)}'", T, -1)

          REM -- upload settings
          For Each KVP1 In _Settings
            For Each KVP2 In KVP1.Value
              Dim SectionText As String = KVP1.Key.Replace("'", "''")
              ' Quotes are doubled for the SQL literal. Key and value are cut to 255 characters;
              ' the section name is not.
              Dim KeyText As String = Left(KVP2.Key, 255).Replace("'", "''")
              Dim ValueText As String = Left(KVP2.Value, 255).Replace("'", "''")

              REM -- remove all entries
              .DB.ExecuteNonQuery($"DELETE FROM {.FullTableName(clsProject.enumTableTypes.Settings)} WHERE SectionName = '{SectionText}' AND KeyName = '{KeyText}'", T, -1)

              REM -- insert entries
              .DB.ExecuteNonQuery($"INSERT INTO {.FullTableName(clsProject.enumTableTypes.Settings)} (SectionName, KeyName, Setting) VALUES ('{SectionText}','{KeyText}', '{ValueText}')", T, -1)

              ' Checked after the insert, but throwing skips Commit, and disposing T uncommitted
              ' discards every write made in this call.
              If Not KVP2.Value Is Nothing AndAlso KVP2.Value.Length > 255 Then
                Throw New ArgumentOutOfRangeException(KVP2.Key & " --> " & KVP2.Value, "The value associated with this key exceeded the maximum allowable field length of 255 characters. No preferences changes were saved.")
              End If
            Next
          Next

          REM -- successful save
          T.Commit()
        End Using
      End Using
    End With
  End Sub

  REM -- set specific key in local dictionary
  Public Sub SetKey(Key As modSettings.enumKey, Value As String)
    SetKey("Project", Key, Value)
  End Sub

  REM -- set specific key in local dictionary
  Public Sub SetKey(Key As String, Value As String)
    SetKey("Project", Key, Value)
  End Sub

  REM -- set specific key in local dictionary
  Private Sub SetKey(Section As String, Key As modSettings.enumKey, Value As String)
    SetKey(Section, Key.ToString, Value)
  End Sub

  REM -- set specific key in local dictionary
  Private Sub SetKey(Section As String, Key As String, Value As String)
    ' The first key of a section creates it. A later set of the same key overwrites the value.
    If Not _Settings.ContainsKey(Section) Then
      _Settings.Add(Section, New SortedDictionary(Of String, String))
    End If

    If Not _Settings(Section).ContainsKey(Key) Then
      _Settings(Section).Add(Key, Value)
    Else
      _Settings(Section)(Key) = Value
    End If
  End Sub

  REM -- function to save project parameters to Project.Project table
  Public Function SetProjectInfo() As Boolean
    REM -- make sure table exists first!
    If Not CheckSettingsTable() Then Return False

    REM -- start with empty settings
    _Settings.Clear()
    With _Project
      ' The dictionary was just cleared, so only keys set below are written. Rows for other
      ' Project keys written earlier stay in the table untouched.
      SetKey(modSettings.enumKey.SchemaVersion, .SchemaVersion.ToString)
      REM -- Application Titlebar Text, if there is any, plus the 3 system reports use this to fully qualify the LogoImage
      SetKey(modSettings.enumKey.TitleBarText, .TitlebarText)
      REM -- Background picture 
      SetKey(modSettings.enumKey.DesktopGraphic, clsProject.ReplaceMyDocs(.DesktopGraphicFile))
      REM -- Background picture layout
      SetKey(modSettings.enumKey.DesktopGraphicLayout, .DesktopGraphicLayout.ToString)
      REM -- Background picture color, if any
      SetKey(modSettings.enumKey.DesktopColor, .DesktopColor.ToKnownColor.ToString)
      REM -- supervisor username is used to distinguish between admin users that can change preferences/tables and regular admin users that can't
      SetKey(modSettings.enumKey.SupervisorUserName, .SupervisorUserName)
      REM -- Working files 
      SetKey(modSettings.enumKey.Path_Working, clsProject.ReplaceMyDocs(.WorkingDir))
      REM -- Master tables 
      SetKey(modSettings.enumKey.Path_Master, clsProject.ReplaceMyDocs(.MasterDir))
      REM -- Support Gagefile and PDF files 
      SetKey(modSettings.enumKey.Path_Support, clsProject.ReplaceMyDocs(.SupportDir))
      REM -- Project Support Gagefile and PDF files 
      SetKey(modSettings.enumKey.Path_SupportProj, clsProject.ReplaceMyDocs(.SupportDirProject))
      REM -- Master table
      SetKey(modSettings.enumKey.MasterTable, .MasterTableName)

      REM -- allow users to save preset master tables (e.g., in GIS Ched -> MasterTables).  these become the only selection   
      SetKey(modSettings.enumKey.MasterTableCount, .MasterTableList.Count.ToString)
      ' Sorts the project's own list in place, so the stored indexes follow alphabetical order.
      .MasterTableList.Sort()
      For ItemIndex = 0 To .MasterTableList.Count - 1
        SetKey(modSettings.enumKey.MasterTableList.ToString & ItemIndex.ToString("00"), .MasterTableList(ItemIndex))
      Next

      REM -- array list of default user Roles (hard defined in modSettings)
      REM -- array list of Users assigned a Role from their Security group.  Will be indexed by CID (Dictionary has CID as Key)

      REM -- save roles for general project users outside of the Security group (hashtable does not allow duplicates, first entry wins)
      For Each U In .UserRoles
        ' Save deletes the whole Security section first, so only these users remain afterward.
        SetKey(modSettings.SectionName(modSettings.enumSection.Security), U.Key, U.Value.ToString)
      Next
      SetKey(modSettings.enumKey.UserRoleDefault, .UserRoleDefault.ToString)

      REM -- default checklist options
      SetKey(modSettings.enumKey.DataCheckOption, CInt(.DataCheckOption).ToString)

      REM -- generally 30 characters including prepended workgroup and project, but long names increase this (and truncation if too long)
      SetKey(modSettings.enumKey.ExtendedFieldSize, .ExtendedFieldSize.ToString)

      REM -- WQX specifies use of ANSI standards for units, MPSL standards for sample types.  Default = on
      SetKey(modSettings.enumKey.WQXVisible, .WQXVisible.ToString)
      SetKey(modSettings.enumKey.WRDB8Visible, .WRDB8Visible.ToString)
      SetKey(modSettings.enumKey.BypassSchemaChecks, .BypassSchemaChecks.ToString)

      REM -- Shared and Private file paths: After revision to support relative paths to .\Projects folder.
      REM -- when file paths are saved, they are run through RelativePath() to remove the fully qualified path if they start with the defaults (shared and private .\Projects folder)
      SetKey(modSettings.enumKey.Path_SharedParent, RelativePath(.SharedParentDir))
      SetKey(modSettings.enumKey.Path_PrivateParent, RelativePath(.PrivateParentDir))

      REM --save select extended variable option (when extended)
      SetKey(modSettings.enumKey.Select_Extended, .SelectExtended.ToString)

      REM -- Administrator determines what the layer file is for the GIS basemap
      SetKey(modSettings.enumKey.Gis_Basemap, .GISBasemap)
      SetKey(modSettings.enumKey.Gis_BasemapStations, .GisBasemapStations)
      SetKey(modSettings.enumKey.Gis_BasemapOutput, .GisBasemapOutput)

      REM -- save report titles
      SetKey(modSettings.enumKey.Rpt_Heading1, .ReportHeading1)
      SetKey(modSettings.enumKey.Rpt_Heading2, .ReportHeading2)
      SetKey(modSettings.enumKey.Rpt_ShowACPQA, .ReportShowACPQA.ToString)

      REM -- resets selected criteria reg group
      SetKey(modSettings.enumKey.CriteriaRegGroup, .CriteriaRegGroup)

      REM -- resets selected allowed users (UG)
      SetKey(modSettings.enumKey.AllowedUsers, .AllowedUsers)

      REM -- automatically add/delete BDL from F-Code
      SetKey(modSettings.enumKey.AutoBDL, .AutoBDL.ToString)

      REM -- user managed unit import(default) or import from PCode?
      SetKey(modSettings.enumKey.UnitSource, .UnitSource.ToString)

      REM -- saves all settings to table
      Save()
    End With

    ' Errors from Save propagate, so True is returned only after the transaction committed or the
    ' table is a view.
    Return True
  End Function

#End Region 'Methods

End Class
