' Sets up a project's database connection, sorts its tables into table types by name, and finds
' which schema version those tables follow by comparing them with per-version template tables.
' GetTableType is the hub: its name rules decide table listings, primary keys, template choice and
' which tables a schema check covers. Initialize must run before the other lookups, because it
' builds the templates, loads the connection and settings, and then detects the schema.
' GetSchemaVersion() sets the project-wide SchemaVersion from the first recognizable Working,
' Stations or Master table. It then checks the other typed tables against that version and writes
' its findings to lstSchemaErrors.
Option Explicit On
Imports System.ComponentModel
Imports System.IO
Imports Microsoft.VisualBasic.FileIO
Imports WRDB.Data.clsDB.enumColumnSettings
Imports System.Xml.Serialization
Imports System.Data.Common

Partial Public Class clsProject : Implements IDisposable

  ''' <summary>
  ''' Uses a clone of the given provider as this project's DB and copies its permission flags.
  ''' Unlike Initialize, it builds no templates, loads no settings and detects no schema. It returns
  ''' True in every case.
  ''' </summary>
  Public Function CreateTempProject(ExternalDB As clsDB) As Boolean
    DB = ExternalDB.Clone
    HasTablePermissions = DB.HasTablePermissions
    HasViewPermissions = DB.HasViewPermissions
    Return True
  End Function
  Public Function CreateTempProject(ProviderType As clsDB.enumDBType, DataSource As String) As Boolean
    ' The data source goes in as the second argument, and the database-name and remaining string
    ' arguments stay empty; the server overload below fills the third argument instead.
    DB = clsDB.GetDataProvider(ProviderType, DataSource, "", "", "", 30)
    HasTablePermissions = DB.HasTablePermissions
    HasViewPermissions = DB.HasViewPermissions
    Return True
  End Function
  Public Function CreateTempProject(ProviderType As clsDB.enumDBType, ServerName As String, DatabaseName As String) As Boolean
    DB = clsDB.GetDataProvider(ProviderType, ServerName, DatabaseName, "", "", 30)
    HasTablePermissions = DB.HasTablePermissions
    HasViewPermissions = DB.HasViewPermissions
    Return True
  End Function
  ''' <summary>
  ''' The drop happens only when the table exists, so a missing table does not raise an error.
  ''' GetTableType works from the name alone, so the tracking record is still removed after the
  ''' drop, or even if the table never existed, but only for Working-type names.
  ''' </summary>
  Public Sub DeleteTable(TableName As String, Optional DeleteTracking As Boolean = True)
    If DB.TableExists(TableName) Then
      DB.DropTable(TableName)
    End If
    If DeleteTracking AndAlso GetTableType(TableName) = clsProject.enumTableTypes.Working Then DeleteTrackingRecord(TableName)
  End Sub

  ''' <summary>
  ''' disposedValue makes repeated calls harmless. Managed members are released only when disposing
  ''' is True, and the flag is set in both cases.
  ''' </summary>
  Protected Overridable Overloads Sub Dispose(disposing As Boolean)
    If Not Me.disposedValue Then
      If disposing Then
        If DataSet IsNot Nothing Then DataSet.Dispose()
        DataSet = Nothing

        ' The schema data sets are disposed and cleared only when the default template set exists,
        ' which means the templates were built.
        If dsWRDB(enumSchemaVersion.Unknown) IsNot Nothing Then
          For Each SchemaDataSet As DataSet In lstSchema
            SchemaDataSet.Dispose()
          Next
          lstSchema.Clear()
        End If

        If DB IsNot Nothing Then DB.Dispose()
        DB = Nothing

      End If
    End If
    disposedValue = True
  End Sub
  Public Sub FillPickListReset()
    ' Clears the cached LastPickList so that the next fill starts from scratch.
    LastPickList = Nothing
  End Sub
  Public Overloads Function FullTableName(TableName As String) As String
    Return DB.FullTableName(TableName)
  End Function
  Public Overloads Function FullTableName(TableType As clsProject.enumTableTypes) As String
    ' Resolves the type to its configured table name first, then lets the provider qualify it.
    Return DB.FullTableName(TableName(TableType))
  End Function
  ''' <summary>
  ''' Scans the default template for this type and returns the first column whose PrimaryKey
  ''' extended property is True. A column that has the property set to False is skipped. The method
  ''' throws if no column qualifies.
  ''' </summary>
  Public Function GetKeyField(TableType As clsProject.enumTableTypes) As String
    For Each DC As DataColumn In GetTableTemplate(TableType).Columns
      If DC.ExtendedProperties.ContainsKey("PrimaryKey") Then
        If CBool(DC.ExtendedProperties("PrimaryKey")) Then
          Return DC.ColumnName
        End If
      End If
    Next
    Throw New Exception("No primary key defined for table type " + TableType.ToString)
  End Function
  Public Function GetKeyList(TableName As String, FieldName As String, Optional StationID As String = "", Optional PCode As String = "") As List(Of String)
    Dim strCriteria As String = ""
    ' Single quotes are doubled so that the values sit safely inside SQL literals. For example,
    ' StationID "O'Hare" with PCode "00010" gives: Station_ID = 'O''Hare' AND PCode = '00010'.
    If StationID <> "" Then strCriteria = $"Station_ID = '{Replace(StationID, "'", "''")}'"
    If PCode <> "" Then strCriteria &= IIf(strCriteria = "", "", " AND ") & $"PCode = '{Replace(PCode, "'", "''")}'"
    Dim KeyList As New List(Of String)
    Using Conx As DbConnection = DB.CreateConnection()
      Conx.Open()
      Using DBRDR = DB.ExecuteReader($"Select DISTINCT {FieldName} FROM {FullTableName(TableName)}{If(strCriteria = "", "", " WHERE " & strCriteria)} ORDER BY {FieldName}", Conx)
        ' A reader of Nothing ends the loop at once, so the caller gets an empty list. Null values
        ' are skipped, and the other values are stored as text in the database's DISTINCT, ORDER
        ' BY order.
        Do While DBRDR IsNot Nothing AndAlso DBRDR.Read
          If Not DBRDR.IsDBNull(0) Then KeyList.Add(DBRDR.GetValue(0).ToString)
        Loop
      End Using
    End Using
    Return KeyList
  End Function
  Public Function GetKeyList(TableType As clsProject.enumTableTypes, Optional KeyField As String = "") As List(Of String)
    Dim KeyList As New List(Of String)
    Dim strSQL As String = ""
    ' The Validation table holds the allowed values of many fields, so KeyField names the field
    ' whose Valid_Value entries are wanted, and no key column is looked up.
    If TableType = enumTableTypes.Validation Then
      strSQL = $"Select DISTINCT Valid_Value FROM {FullTableName(TableType)} Dta WHERE Field_Name='{Replace(KeyField, "'", "''")}' ORDER BY Valid_Value"
    Else
      ' With no field given, the template's primary key is used, and GetKeyField throws when the
      ' type has none.
      If KeyField = "" Then KeyField = GetKeyField(TableType)
      strSQL = $"Select DISTINCT {KeyField} FROM {FullTableName(TableType)} Dta ORDER BY {KeyField}"
    End If
    Using Conx As DbConnection = DB.CreateConnection()
      Conx.Open()
      Using DBRDR = DB.ExecuteReader(strSQL, Conx)
        Do While DBRDR IsNot Nothing AndAlso DBRDR.Read
          If Not DBRDR.IsDBNull(0) Then KeyList.Add(DBRDR.GetValue(0).ToString)
        Loop
      End Using
    End Using
    Return KeyList
  End Function
  Public Function GetPickList(ByRef cbo_text As Object) As String
    Dim cbo_str As String
    ' Takes either a string or an object with a late-bound text property.
    If TypeOf (cbo_text) Is String Then cbo_str = CStr(cbo_text) Else cbo_str = cbo_text.text
    If cbo_str.Trim = "" Then Return ""
    ' Pick-list entries have the form "key<nbsp>-<nbsp>description", and only the key before the
    ' first separator is returned. For example, "BOD" + ChrW(160) + "-" + ChrW(160) + "Oxygen
    ' demand" gives "BOD". Text without the separator comes back unchanged.
    If cbo_str.Contains(ChrW(160) & "-" & ChrW(160)) Then Return cbo_str.Substring(0, cbo_str.IndexOf(ChrW(160) & "-" & ChrW(160)))
    Return cbo_str
  End Function
  Public Function GetPreferences() As String
    Dim strRtn As New Text.StringBuilder
    Using Conx As DbConnection = DB.CreateConnection()
      Conx.Open()
      ' The table name is built from the Settings enum member's name, and only rows in the
      ' 'Project' section are read.
      Using DBRDR As DbDataReader = DB.ExecuteReader($"SELECT SECTIONNAME, KEYNAME, SETTING FROM {DB.FullTableName(enumTableTypes.Settings.ToString)} WHERE SECTIONNAME IN ('Project')", Conx)
        Do While DBRDR IsNot Nothing AndAlso DBRDR.Read
          Dim SectionName As String = "", KeyName As String = "", Setting As String = ""
          If Not DBRDR.IsDBNull(0) Then SectionName = DBRDR.GetString(0)
          If Not DBRDR.IsDBNull(1) Then KeyName = DBRDR.GetString(1)
          If Not DBRDR.IsDBNull(2) Then Setting = DBRDR.GetString(2)
          ' Each row adds one "key = setting" line, and a null column adds an empty string.
          strRtn.Append($"{KeyName} = {Setting}\n")
        Loop
        ' Returning inside both Using blocks still disposes the reader and the connection.
        Return strRtn.ToString.ToFmt
      End Using
    End Using
  End Function
  Public Overridable Function GetRecordCount(TableName As String, Optional OwnerName As String = "") As Integer
    ' With an owner given, rows owned by that owner and rows with no owner are both counted.
    Dim strCriteria As String = IIf(OwnerName = "", "", "WHERE ")
    If OwnerName <> "" Then strCriteria &= $"(Owner = '{Replace(OwnerName, "'", "''")}' OR Owner IS NULL)"
    Try
      Return CInt(DB.ExecuteScalar($"SELECT COUNT(*) FROM {FullTableName(TableName)} Dta {strCriteria}"))
    Catch Ex As DbException
      ' A database error, such as a missing table, returns -1 so that callers can tell a failure
      ' from an empty table.
      Return -1
    End Try

  End Function
  Public Function GetSchemaVersion() As Boolean
    lstSchemaErrors.Clear()
    Dim allWRDBTables = GetTableListAll()
    ' With at most one table found, the schema is reset to Unknown and only the error list records
    ' the problem. Execution then reaches the final Return True.
    If allWRDBTables.Count <= 1 Then
      lstSchemaErrors.Add("No WRDB tables exist in database.")
      SchemaVersion = enumSchemaVersion.Unknown
    Else
      ' Detection runs only while the version is Unknown; a version already set is kept and only
      ' checked. GetTableListAll puts Working tables first, so a recognizable Working table
      ' normally decides the version.
      If SchemaVersion = enumSchemaVersion.Unknown Then
        For Each TableName As String In GetTableListAll()
          Dim TableType = GetTableType(TableName)
          Select Case TableType
            Case enumTableTypes.Working, enumTableTypes.Stations, enumTableTypes.Master
              Dim TableSchema As enumSchemaVersion = GetSchemaVersion(TableName, TableType)
              If TableSchema <> enumSchemaVersion.Unknown Then
                SchemaVersion = TableSchema
                Exit For
              End If
          End Select

        Next
      End If
      lstSchemaErrors.Add($"Project schema: {SchemaVersion.ToFmt}")
      lstSchemaErrors.Add("Non-matching tables:")
      Dim Success As Boolean = True
      ' Every typed table up to Validation is checked, and each mismatch is listed with its own
      ' detected version. One mismatch is enough to make the result False.
      For Each TableName As String In allWRDBTables
        Dim TableType = GetTableType(TableName)
        Select Case TableType
          ' Only types up to Validation are compared with the project schema.
          Case Is <= enumTableTypes.Validation
            ' Passing Othr_ makes the overload infer each table's type from its name.
            Dim TableSchema As enumSchemaVersion = GetSchemaVersion(TableName, enumTableTypes.Othr_)
            If TableSchema <> SchemaVersion Then
              Success = False
              lstSchemaErrors.Add($"  \b {TableName}: {TableSchema.ToFmt}")
            End If
        End Select
      Next
      If Not Success Then Return False
    End If
    Return True
  End Function
  Public Function GetSchemaVersion(TableName As String, Optional TableType As clsProject.enumTableTypes = clsProject.enumTableTypes.Othr_) As clsProject.enumSchemaVersion
    ' Types ordered after Validation never have a schema version.
    If GetTableType(TableName) > enumTableTypes.Validation Then Return enumSchemaVersion.Unknown
    Dim ReturnVersion As enumSchemaVersion = enumSchemaVersion.Unknown
    ' Fast path: a support or Settings table that exists is checked first against the project's
    ' known version. If it matches, that version is returned without trying the others.
    If (IsSupportTable(TableName) OrElse GetTableType(TableName) = enumTableTypes.Settings) _
AndAlso DB.TableExists(TableName) AndAlso SchemaVersion <> enumSchemaVersion.Unknown Then
      If DB.CheckTableSchema(TableName, GetTableTemplate(GetTableType(TableName), SchemaVersion), "") Then Return SchemaVersion
    End If
    ' When the caller gives Othr_, the type is taken from the table name.
    Dim TT As enumTableTypes = TableType
    If TT = enumTableTypes.Othr_ Then TT = GetTableType(TableName)
    ' Templates are tried from WRDB_8 downward, so when a table matches several versions the
    ' newest one is reported. Only Selected through Validation types are tested; any other
    ' type leaves the result Unknown.
    For Schema As enumSchemaVersion = enumSchemaVersion.WRDB_8 To 0 Step -1
      Select Case TT
        Case enumTableTypes.Selected To enumTableTypes.Validation
          If TableExists(TT, TableName) AndAlso DB.CheckTableSchema(TableName, GetTableTemplate(TT, Schema), "") Then ReturnVersion = Schema : Exit For
      End Select
    Next
    Return ReturnVersion
  End Function
  Public Function GetSchemaVersionArchive(FolderName As String) As enumSchemaVersion
    Dim ReturnVersion As enumSchemaVersion = enumSchemaVersion.Unknown

    'get the list of text files
    Dim FileNames = My.Computer.FileSystem.GetFiles(FolderName, FileIO.SearchOption.SearchTopLevelOnly, {"*.txt"})
    ' A folder with no top-level .txt files cannot be classified, so the result is Unknown.
    If FileNames.Count = 0 Then Return enumSchemaVersion.Unknown

    'next check each file name for schema version.
    Dim TempReturnVersion As enumSchemaVersion = enumSchemaVersion.Unknown
    ' Each file's name without its extension is treated as a table name, and the file's contents
    ' are checked by GetSchemaVersionImport.
    For Each FileName In FileNames
      Dim TableName As String = Path.GetFileNameWithoutExtension(FileName)
      Dim TableType = GetTableType(TableName)
      If TableType >= enumTableTypes.Selected AndAlso TableType <= enumTableTypes.Validation Then
        ' The archive reports the highest version found among its files. Files whose names do
        ' not map to Selected through Validation are ignored.
        TempReturnVersion = CType(Math.Max(TempReturnVersion, GetSchemaVersionImport(FileName)), enumSchemaVersion)
      End If
    Next
    Return TempReturnVersion

  End Function
  ''' <summary>
  ''' Versions are tried upward from WRDB_6 to WRDB_8, so a file that fits several versions reports
  ''' the oldest one. GetSchemaVersion for live tables reports the newest instead.
  ''' </summary>
  Public Function GetSchemaVersionImport(FileName As String) As enumSchemaVersion
    Dim ReturnVersion As enumSchemaVersion = enumSchemaVersion.Unknown
    Dim lstErrorMessage As New List(Of String)
    Dim TableName As String = Path.GetFileNameWithoutExtension(FileName)
    Dim TableType = GetTableType(TableName)

    For Schema As enumSchemaVersion = enumSchemaVersion.WRDB_6 To enumSchemaVersion.WRDB_8
      Select Case TableType
        Case enumTableTypes.Selected To enumTableTypes.Validation
          Dim _ErrorMessage As String = ""
          ' The first template whose schema the file satisfies decides the result. A file whose
          ' name maps outside Selected through Validation, or that fits no version, returns
          ' Unknown.
          If DB.CheckImportSchema(FileName, GetTableTemplate(TableType, Schema), _ErrorMessage) Then Return Schema
          lstErrorMessage.Add($"Schema {Schema.ToFmt}: {_ErrorMessage}")
      End Select
    Next

    Return ReturnVersion
  End Function
  Public Function GetTableList(ParamArray TableType As clsProject.enumTableTypes()) _
      As List(Of String)
    GetTableList = New List(Of String)
    ' With no types given, only Working tables are listed.
    If TableType.Length = 0 Then TableType = New enumTableTypes() {enumTableTypes.Working}
    For Each TableT In TableType
      ' The provider's table-and-view list is fetched once for each requested type; a null list
      ' skips that type.
      Dim DBList As List(Of String) = DB.GetTableViewList
      If DBList Is Nothing Then Continue For
      For Each TableName As String In DBList
        ' Names with the temp or data prefix are never listed, whatever their type, and the
        ' comparison ignores case.
        If TableName.ToUpper.StartsWith(TempPrefix.ToUpper) Or TableName.ToUpper.StartsWith(DataPrefix.ToUpper) Then Continue For
        If TableType.Length = 0 Then
          If GetTableType(TableName) = enumTableTypes.Working And Not GetTableList.Contains(TableName) Then GetTableList.Add(TableName)
        Else
          ' The Contains check keeps a table from appearing twice when the requested types repeat.
          If GetTableType(TableName) = TableT And Not GetTableList.Contains(TableName) Then GetTableList.Add(TableName)
        End If
      Next
    Next
  End Function
  Public Function GetTableListAll() _
      As List(Of String)
    GetTableListAll = New List(Of String)
    ' A null table list ends the function with an empty list, but the loops below read
    ' GetTableViewList, so views are included too.
    Dim TableList As List(Of String) = DB.GetTableList
    If TableList Is Nothing Then Exit Function
    For Each TableName As String In DB.GetTableViewList
      If GetTableType(TableName) = enumTableTypes.Working Then GetTableListAll.Add(TableName)
    Next
    ' Working tables come first, then the others grouped in type order from Master to
    ' Tracking.
    For t As enumTableTypes = enumTableTypes.Master To enumTableTypes.Tracking
      For Each TableName As String In DB.GetTableViewList
        If GetTableType(TableName) = t And Not GetTableListAll.Contains(TableName) Then GetTableListAll.Add(TableName)
      Next
    Next
  End Function
  Public Function GetTableTemplate(TableName As String) As DataTable
    ' Tables of the Othr_ type have no predefined template, so one is built from the live table's
    ' structure.
    If GetTableType(TableName) = enumTableTypes.Othr_ Then
      Using DBConx As DbConnection = DB.CreateConnection()
        DBConx.Open()
        Dim tblTemplate As New DataTable
        Dim lstKeys As New List(Of DataColumn)
        Dim tblData As New DataTable
        ' FillSchema reads only column metadata and key information from the query, not rows.
        DB.CreateDataAdapter($"SELECT * FROM {DB.FullTableName(TableName)} WHERE 1=1", DBConx).FillSchema(tblData, SchemaType.Source)
        For Each DataCol As DataColumn In tblData.Columns
          Dim bPrimarykey As Boolean = False
          For Each KeyCol In tblData.PrimaryKey
            If KeyCol.ColumnName = DataCol.ColumnName Then bPrimarykey = True : Exit For
          Next
          tblTemplate.AddColumn(DataCol.ColumnName, DataCol.ColumnName, "Table Structure", DataCol.DataType, DataCol.MaxLength, DataCol.DefaultValue, DataCol.AllowDBNull, DataCol.AutoIncrement, bPrimarykey)
          ' Primary-key columns are collected from the new template's own columns and set as its
          ' key, so the template's PrimaryKey flags match the source table.
          If bPrimarykey Then lstKeys.Add(tblTemplate.Columns(DataCol.ColumnName))
        Next
        tblTemplate.PrimaryKey = lstKeys.ToArray
        Return tblTemplate
      End Using
    End If

    ' For typed tables, the table's own detected version picks the template set. When no version
    ' is detected, this is the Unknown (default) set.
    Dim ActSchemaVer As enumSchemaVersion = GetSchemaVersion(TableName, enumTableTypes.Othr_)
    Return dsWRDB(ActSchemaVer).Tables(GetTableType(TableName))
  End Function
  Public Function GetTableTemplate(TableName As String, SchemaVersion As enumSchemaVersion) As DataTable
    ' lstSchema is indexed by the version's numeric value, and Tables by the type's numeric
    ' position. Each set must therefore hold one table per type in enum order.
    Return lstSchema(CInt(SchemaVersion)).Tables(GetTableType(TableName))
  End Function
  Public Function GetTableTemplate(TableType As clsProject.enumTableTypes) As DataTable
    Return dsWRDB(enumSchemaVersion.Unknown).Tables(TableType)
  End Function
  Public Function GetTableTemplate(TableType As clsProject.enumTableTypes, SchemaVersion As enumSchemaVersion) As DataTable
    Return lstSchema(CInt(SchemaVersion)).Tables(TableType)
  End Function
  Public Function GetTableType(_TableName As String) As clsProject.enumTableTypes
    ' Brackets are removed first so that quoted names such as "[Stations]" classify the same as
    ' bare names.
    _TableName = _TableName.Replace("[", "").Replace("]", "")
    If Not String.IsNullOrEmpty(_TableName) Then
      If _TableName.Equals(clsProject.SelectedData, StringComparison.OrdinalIgnoreCase) OrElse
      _TableName.Equals(clsProject.TempPrefix & "WRDBData", StringComparison.OrdinalIgnoreCase) OrElse
      _TableName.Equals(clsProject.SelectedView, StringComparison.OrdinalIgnoreCase) Then Return enumTableTypes.Selected
      ' This rule comes before the prefix and support-table rules, so any temp-prefixed name is
      ' classed as Selected.
      If _TableName.ToLower.Contains("_wrdbview") OrElse _TableName.ToUpper.StartsWith(TempPrefix.ToUpper) Then Return enumTableTypes.Selected
      If _TableName.ToLower.Contains(".dbo.") Then Return enumTableTypes.HiddenData
      ' Any qualified name (one containing a dot) is hidden, not just names under dbo.
      If _TableName.ToLower.Contains(".") Then Return enumTableTypes.HiddenData
      If _TableName.Equals(clsProject.RptData, StringComparison.OrdinalIgnoreCase) OrElse
      _TableName.Equals(clsProject.ExtData, StringComparison.OrdinalIgnoreCase) Then Return enumTableTypes.HiddenData
      If _TableName.Equals("Sqlite_Sequence", StringComparison.OrdinalIgnoreCase) Then Return enumTableTypes.HiddenData
      If _TableName.StartsWith(OtherPrefix, StringComparison.OrdinalIgnoreCase) Then Return enumTableTypes.Othr_
      If _TableName.StartsWith(DataPrefix, StringComparison.OrdinalIgnoreCase) Then Return enumTableTypes.HiddenData
      If _TableName.Equals(TableName(enumTableTypes.Settings), StringComparison.OrdinalIgnoreCase) Then Return enumTableTypes.Settings
    End If
    ' Support and tracking tables are matched against their configured names, ignoring case.
    For t As enumTableTypes = enumTableTypes.Stations To enumTableTypes.Tracking
      If _TableName.Equals(TableName(t), StringComparison.OrdinalIgnoreCase) Then Return t
      If _TableName.Equals(clsProject.TempPrefix & TableName(t), StringComparison.OrdinalIgnoreCase) Then Return t
    Next
    ' An empty name falls back to Working.
    If _TableName.Trim = "" Then Return enumTableTypes.Working
    For Each TableName As String In MasterTableList
      If _TableName.Equals(TableName, StringComparison.OrdinalIgnoreCase) Then Return enumTableTypes.Master
    Next
    ' Anything unmatched, such as "Lake_Sampling", becomes Working.
    Return enumTableTypes.Working
  End Function
  Public Function Initialize(ProjectName As String, Optional IsTempProject As Boolean = False) As Boolean
    If ProjectName = "" Then Return False

    ' The templates are built before any schema detection, which compares tables against them.
    CreateDirectoryIfNotExists(WRDBPath)

    CreateTableTemplates()
    Name = ProjectName
    If IsTempProject = False Then
      ' Only non-temp projects load their connection info and settings. A project with no DB after
      ' this step fails here.
      clsConnections.GetProjectInfo(Me)
      If DB Is Nothing Then Return False

      Dim ProjectSettings As New clsProjectSettings(Me)
      ' A missing Settings table is created before the settings are loaded, so a new project
      ' database gets one.
      If Not TableExists(enumTableTypes.Settings, "") Then CreateTable(enumTableTypes.Settings, "")
      If Not ProjectSettings.LoadSettingsTable() Then Return False

      If SchemaVersion = enumSchemaVersion.Unknown Then GetSchemaVersion()
    End If
    If DB IsNot Nothing Then
      If Not DB.TestConnection Then WarningMsg("Unable to connect to Project; check settings.", "", Nothing, False, "WRDB Warning") : Return False
      ' The prefixes are adjusted to names the provider accepts, because GetTableType and
      ' GetTableList compare table names against them.
      TempPrefix = DB.SQLGetValidTableName(TempPrefix)
      DataPrefix = DB.SQLGetValidTableName(DataPrefix)
      HasTablePermissions = DB.HasTablePermissions
      HasViewPermissions = DB.HasViewPermissions
    End If
    Return True
  End Function

  Public Function IsDataTable(_TableName As String) As Boolean
    Dim TableType As enumTableTypes = GetTableType(_TableName)
    ' Data tables are the types from Selected through Master inclusive.
    Return Not (TableType < clsProject.enumTableTypes.Selected OrElse TableType > clsProject.enumTableTypes.Master)
  End Function
  Public Function IsOtherTable(_TableName As String) As Boolean
    Dim TableType As enumTableTypes = GetTableType(_TableName)
    Return (TableType = clsProject.enumTableTypes.Othr_)
  End Function
  Public Function IsSettingsTable(_TableName As String) As Boolean
    Dim TableType As enumTableTypes = GetTableType(_TableName)
    If TableType = clsProject.enumTableTypes.Settings Then Return True
    Return False
  End Function
  Public Function IsStationShapefileValid(ShapeFileName As String) As Boolean
    Dim FilePath As String = Path.GetDirectoryName(ShapeFileName)
    Dim FileName As String = Path.GetFileNameWithoutExtension(ShapeFileName)
    ' The shapefile needs a .dbf file with the same base name beside it.
    If Not My.Computer.FileSystem.FileExists($"{FilePath}\{FileName}.dbf") Then Return False

    Dim LatLongSum As Double = 0, PCodeLengthSum As Double = 0
    Dim PCodeLength As String = "", PCodeLength_Project As String = ""
    Using ShapeDB As New clsDBDBase
      Using DBConx As DbConnection = DB.CreateConnection
        DBConx.Open()
        With ShapeDB
          .DatabaseType = clsDB.enumDBType.DBase
          .DataSource = FilePath
          If .TableExists(FileName) Then
            Dim lstColumns = .GetColumnList(FileName)
            ' Both LATITUDE and LONGITUDE must be present, or the file is rejected.
            If Not (lstColumns.Contains("LATITUDE") And lstColumns.Contains("LONGITUDE")) Then Return False
          Else : Return False
          End If

          ' The sum of latitudes plus the sum of longitudes acts as a fingerprint of the file's
          ' station coordinates. Null sums become 0.
          LatLongSum = CDbl(TestNull(.ExecuteScalar($"SELECT SUM(Latitude)+SUM(Longitude) FROM {.AddBrackets(FileName)}"), 0))

          Using ShapeConx As DbConnection = .CreateConnection
            ShapeConx.Open()
            Using DBRDR As DbDataReader = .ExecuteReader($"SELECT Station_ID, Stat_Type FROM {FileName} ORDER BY Station_ID", ShapeConx)
              Do While DBRDR IsNot Nothing AndAlso DBRDR.Read
                PCodeLength &= Trim(CStr(TestNull(DBRDR(0), ""))) & Trim(CStr(TestNull(DBRDR(1), "")))
              Loop
            End Using
          End Using

        End With

        ' The project's fingerprint counts only stations with plausible coordinates, so stations
        ' outside these bounds change the comparison.
        PCodeLengthSum = CDbl(TestNull(DB.ExecuteScalar($"SELECT SUM(Latitude)+SUM(Longitude) FROM {FullTableName(clsProject.enumTableTypes.Stations)} Stations WHERE ABS(Longitude)>1 And Latitude>1 And ABS(Longitude)<180 And Latitude<90"), 0))
        Using DBRDR As DbDataReader = DB.ExecuteReader($"SELECT Station_ID, Station_Type FROM {FullTableName(clsProject.enumTableTypes.Stations)} WHERE LATITUDE Is Not NULL And LATITUDE <> 0 And LONGITUDE Is Not NULL And LONGITUDE <> 0 ORDER BY Station_ID", DBConx)
          Do While DBRDR IsNot Nothing AndAlso DBRDR.Read
            PCodeLength_Project &= Trim(CStr(TestNull(DBRDR(0), ""))) & Trim(CStr(TestNull(DBRDR(1), "")))
          Loop
        End Using
      End Using
    End Using

    ' The fingerprints must agree within 0.01. For example, a file total of -50.700 against a
    ' project total of -50.705 passes, while a difference of 0.02 fails.
    Return Math.Abs(LatLongSum - PCodeLengthSum) < 0.01

  End Function
  Public Function IsSupportTable(_TableName As String) As Boolean
    Dim TableType As enumTableTypes = GetTableType(_TableName)
    ' Support tables are the types from Stations through Validation inclusive.
    Return (TableType >= clsProject.enumTableTypes.Stations AndAlso TableType <= clsProject.enumTableTypes.Validation)
  End Function

  ''' <summary>
  ''' Reloads the connection info and settings only. It builds no templates and does no schema
  ''' detection.
  ''' </summary>
  Public Function LoadPreferences() As Boolean
    clsConnections.GetProjectInfo(Me)
    Dim ProjectSettings As New clsProjectSettings(Me)
    If ProjectSettings.LoadSettingsTable = False Then Return False
    Return True
  End Function
  Public Sub MasterTableListClean()
    ' The loop runs over a copy made by ToList, because MasterTableRemove changes MasterTableList.
    For Each TableName As String In MasterTableList.ToList
      If Not DB.TableExists(TableName) Then
        MasterTableRemove(TableName)
      End If
    Next
  End Sub
  Public Sub MasterTableRemove(TableName As String)
    ' Names are matched regardless of case, so "lake1" removes an entry stored as "LAKE1".
    If Me.MasterTableList.Contains(TableName, StringComparer.OrdinalIgnoreCase) Then
      MasterTableList.Remove(TableName, StringComparison.OrdinalIgnoreCase, True)
    End If
  End Sub
End Class
