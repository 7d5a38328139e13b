' Brings station, parameter and date records from a saved external database connection or a
' file-based clsData source into a WRDB project, either by copying rows, by creating or naming a
' SQL Server view, or by wrapping the external database in a temporary project. The dialog helpers
' fill ConnectionName, TableConnectionName, CreatePermanent and SelectedDataset. GetSQLType then
' picks a strategy from those settings, the project and the connection's database type, and
' BuildSQL turns the stored table mapping into the matching SELECT or CREATE VIEW text. GetData
' and GetDataAsync carry out that strategy: import paths stream rows into a clsWRDBTable
' transaction, while view and Direct paths return names without copying. Long reads raise Progress
' and poll a flag set by CancelProgress, and disposing the object disposes the project and data
' source it holds.
Imports WRDB.Data
Imports WRDB.Data.clsData
Imports WRDB.Data.clsDB
Imports WRDB.Data.clsExternalConnection

''' <summary>
''' Instances own the project and data source handed to them: Dispose releases both, so a caller
''' should not keep using those objects after disposing this one.
''' </summary>
Public Class clsExternalData : Implements IDisposable

    ''' <summary>
    ''' Strategies returned by GetSQLType: Direct reads the external table in place through a
    ''' temporary project, ViewMapped and ViewBypass expose SQL Server data through a view or a
    ''' three-part name, Import and ImportBypass copy rows using BuildSQL's query, and
    ''' ImportDatasource reads records from a clsData source rather than a database.
    ''' </summary>
    Public Enum enumSQLType
        Direct
        ViewMapped
        ViewBypass
        Import
        ImportBypass
        ImportDatasource
    End Enum

    ''' <summary>
    ''' Key into clsConnections.ConnectionInfo and, together with TableConnectionName, into
    ''' clsConnections.TableMappingInfo; GetSQLType, BuildSQL, GetDB and both GetData methods read
    ''' it, so it must be set before any of them runs.
    ''' </summary>
    Public Property ConnectionName As String
    ''' <summary>
    ''' Second lookup key for the table mapping; ShowTableMapping overwrites it with the data
    ''' source's file name, and the ViewMapped path joins it into the view name.
    ''' </summary>
    Public Property TableConnectionName As String
    ''' <summary>
    ''' When True the import writes to a caller-named table that may be created, and GetSQLType
    ''' keeps the Import strategy even where a SQL Server view could be used; when False, the view
    ''' name gets clsProject.DataPrefix.
    ''' </summary>
    Public Property CreatePermanent As Boolean

    ''' <summary>
    ''' Every raise in this class passes Value -1 and MaxValue 100, so only ProgressText and
    ''' CanCancel change; DB is Nothing when importing from a data source because GetDB is skipped
    ''' then.
    ''' </summary>
    Public Delegate Sub ProgressEventHandler(ByRef DB As clsDB, Value As Long, MaxValue As Long, ProgressText As String, CanCancel As Boolean)

    ''' <summary>
    ''' Fired when beginning, ending, or making progress on long-running database operation
    ''' </summary>
    Public Event Progress As ProgressEventHandler

    ''' <summary>
    ''' Set by CancelProgress and polled in the read loops; the import resets it to False just after
    ''' its first progress message, so a cancel requested before that point is ignored.
    ''' </summary>
    Private IsCancelled As Boolean = False

    ''' <summary>
    ''' Dataset chosen in ShowTableMapping; the value "(All)" makes the data-source import walk
    ''' every name in TableNames, while any other value, including the starting empty string, is
    ''' imported as one dataset of that name.
    ''' </summary>
    Private SelectedDataset As Object = ""

    ''' <summary>
    ''' Only raises the flag; the running loop notices it at its next record, so the stop is not
    ''' immediate.
    ''' </summary>
    Public Sub CancelProgress()
        Me.IsCancelled = True
    End Sub

    ''' <summary>
    ''' Read-only after construction; both GetData methods open a connection from its DB before any
    ''' branch, so the object must be built with a project before they are called.
    ''' </summary>
    Private ReadOnly ActiveProject As clsProject = Nothing
    ''' <summary>
    ''' Set only by the data-source constructor; its presence alone makes GetSQLType return
    ''' ImportDatasource and makes the GetData methods skip GetDB.
    ''' </summary>
    Private ReadOnly ActiveDataSource As clsData = Nothing

    ''' <summary>
    ''' Leaves ConnectionName and TableConnectionName unset; ShowSelectTable is the way they are
    ''' filled before GetSQLType or GetData is called.
    ''' </summary>
    Public Sub New(ByRef Project As clsProject)
        ActiveProject = Project
    End Sub

    ''' <summary>
    ''' Used when the connection and table mapping were chosen earlier, so no dialog is needed
    ''' before GetData.
    ''' </summary>
    Public Sub New(ByVal Project As clsProject, ByVal ExistingConnectionName As String, ByVal ExistingTableConnection As String,
                   Optional ByVal CreatePermanentTable As Boolean = False)
        ActiveProject = Project
        Me.ConnectionName = ExistingConnectionName
        Me.TableConnectionName = ExistingTableConnection
        Me.CreatePermanent = CreatePermanentTable
    End Sub

    ''' <summary>
    ''' Data-source import: the connection name is fixed to "DataFiles", which, together with the
    ''' file name set by ShowTableMapping, is the key under which the mapping for this source is
    ''' looked up.
    ''' </summary>
    Public Sub New(ByVal Project As clsProject, ByVal DataSource As clsData, ByVal CreatePermanentTable As Boolean)
        ActiveProject = Project
        ActiveDataSource = DataSource
        CreatePermanent = CreatePermanentTable
        Me.ConnectionName = "DataFiles"
    End Sub

    ''' <summary>
    ''' frmConnect receives this object, and the three settings are copied back only on OK; on
    ''' Cancel the previous ConnectionName, TableConnectionName and CreatePermanent stay as they
    ''' were.
    ''' </summary>
    Public Function ShowSelectTable(ByVal Owner As Form, ByVal ShowCreatePermanent As Boolean) As Boolean
        Using frm As New frmConnect(Me)
            With frm
                .Text = "Open External Table"
                .chkPermanent.Visible = ShowCreatePermanent

                If .ShowDialog(Owner) = DialogResult.OK Then
                    Me.ConnectionName = .cboConnectionName.Text
                    Me.TableConnectionName = .cboTables.Text
                    Me.CreatePermanent = .chkPermanent.Checked
                    Return True
                Else
                    Return False
                End If
            End With
        End Using
    End Function

    ''' <summary>
    ''' Needs the data-source constructor, since it reads ActiveDataSource.FileName; the bypass
    ''' option is hidden here.
    ''' </summary>
    Public Function ShowTableMapping(ByVal Owner As Form) As Boolean
        Using frm As New frmTableMapping(Me.ActiveDataSource)
            With frm
                .Text = "Open External Data Source"
                .chkBypassMapping.Visible = False
                ' The mapping is looked up by the bare file name under "DataFiles", so the folder
                ' plays no part in the key.
                Me.TableConnectionName = IO.Path.GetFileName(ActiveDataSource.FileName)
                .TableConnectionName = Me.TableConnectionName
                If .ShowDialog(Owner) = DialogResult.OK Then
                    ' Only the dataset choice is copied back; on Cancel SelectedDataset keeps its
                    ' previous value.
                    Me.SelectedDataset = .cboTableName.Text
                    Return True
                Else
                    Return False
                End If
            End With
        End Using
    End Function

    ''' <summary>
    ''' Reuses the connection dialog as a manager: the permanent option and Cancel button are
    ''' hidden, OK becomes Close, and none of the dialog's selections are copied back into this
    ''' object's properties.
    ''' </summary>
    Public Sub ShowManageConnections(ByVal Owner As Form, Optional ByVal DefaultConnectionName As String = "")
        Using frm As New frmConnect(Me)
            With frm
                .Text = "Manage External Connections"
                .chkPermanent.Visible = False
                .btnOK.Text = "   Close   "
                .btnCancel.Visible = False
                ' An empty default leaves whatever selection the form starts with.
                If DefaultConnectionName <> "" Then .cboConnectionName.Text = DefaultConnectionName
                .ShowDialog(Owner)
            End With
        End Using
    End Sub

    ''' <summary>
    ''' Decision order: a data source decides alone; otherwise the mapping's BypassMapping flag, the
    ''' presence of a project, CreatePermanent and whether both the project and the external
    ''' connection are SQL Server decide. Example: mapped table, both sides SQL Server, not
    ''' permanent and HasTablePermissions True gives ViewMapped; the same with HasTablePermissions
    ''' False gives Import.
    ''' </summary>
    Public Function GetSQLType() As enumSQLType
        'This function returns a value indicating what type of SQL should be used to query data from the external connection and tablemapping.
        Dim TableMapInfo As clsTableMapping = clsConnections.TableMappingInfo(ConnectionName, Me.TableConnectionName)
        Dim SQLType As enumSQLType
        If ActiveDataSource IsNot Nothing Then
            Return enumSQLType.ImportDatasource
        ElseIf Not TableMapInfo.BypassMapping Then 'When using table mapping
            If ActiveProject IsNot Nothing Then 'When Project is specified
                ' A permanent copy is requested, so the data is imported rather than linked
                ' through a view.
                If CreatePermanent Then
                    SQLType = enumSQLType.Import
                Else
                    ' Import is the default here; only the SQL Server case below can change it.
                    SQLType = enumSQLType.Import
                    Select Case clsConnections.ConnectionInfo(ConnectionName).DatabaseType()
                        Case clsDB.enumDBType.SQL_Server
                            ' Inside the SQL_Server case this equality means the project database
                            ' is SQL Server too; the view also needs HasTablePermissions because
                            ' it is created in the project database.
                            If ActiveProject.DB.DatabaseType() = clsConnections.ConnectionInfo(ConnectionName).DatabaseType() Then
                                If ActiveProject.HasTablePermissions Then SQLType = enumSQLType.ViewMapped 'SQL Server allows DB links between databases
                            End If
                    End Select
                End If
            Else
                SQLType = enumSQLType.Import
            End If
        Else 'When bypassing table mapping
            If ActiveProject IsNot Nothing Then 'When Project is specified
                SQLType = enumSQLType.ImportBypass 'Assume import for all except specific databases
                Select Case clsConnections.ConnectionInfo(ConnectionName).DatabaseType()
                    Case clsDB.enumDBType.SQL_Server 'SQL Server allows data linking
                        If ActiveProject.DB.DatabaseType() = clsConnections.ConnectionInfo(ConnectionName).DatabaseType() Then
                            ' Both sides SQL Server: GetData returns a three-part
                            ' database.dbo.table name instead of copying rows.
                            SQLType = enumSQLType.ViewBypass
                        End If
                End Select
            Else
                ' No project to import into, so the external table is read where it is, through a
                ' temporary project built on the external database.
                SQLType = enumSQLType.Direct
            End If
        End If
        Return SQLType
    End Function

    ''' <summary>
    ''' The result depends on GetSQLType: Import and ImportBypass give a SELECT that GetData runs
    ''' against the external database, ViewMapped gives a CREATE VIEW run in the project database,
    ''' ViewBypass and Direct give a plain SELECT *, and ImportDatasource gives an empty string. An
    ''' empty string also comes back when the mapping has no field list or when a time field is
    ''' mapped without any date field.
    ''' </summary>
    Public Function BuildSQL(ByVal DB As clsDB, ByVal NewTableName As String) As String
        'Builds SQL for accessing the selected external data connection
        'Optionally creates a SQL VIEW statement if NewTableName is provided
        Dim DatabaseName As String = clsConnections.ConnectionInfo(Me.ConnectionName).DatabaseName
        Dim TableMapInfo As clsTableMapping = clsConnections.TableMappingInfo(Me.ConnectionName, Me.TableConnectionName)
        Dim dctFieldSelect As New Dictionary(Of String, String) 'To keep track of which fields have been mapped
        ' Target columns in mapping order: alFieldNames(i) holds the source column chosen for
        ' astrWRDBFields(i), so position matters. Positions 9 to 12 are helper inputs (date,
        ' year-month, day, time) that are merged into Date_Time and never appear as columns of
        ' their own, and position 18 (Owner) is filled with the current user when unmapped.
        Dim astrWRDBFields() As String = {"Station_ID", "PCode", "Date_Time", "Result", "RCode", "CCode", "Agency", "LEW_Pct", "Depth_M",
                "Date", "Year_Month (YYYYMM)", "Day of Month",
                "Time (HH:MM)", "LCode", "SCode", "QCode", "Validated",
                "Create_Update", "Owner", "Track_ID"}
        Dim strSQL As String = ""
        ' No field list saved for this connection/table pair; callers receive an empty string
        ' instead of a query.
        If TableMapInfo.alFieldNames Is Nothing Then Return ""

        'Build field list
        Dim strFieldSelection As String = ""
        ' The three helper fields are captured as the loop passes positions 9 to 11, which is why
        ' they are already known when position 12 (time) builds the combined Date_Time expression.
        Dim strDateField As String = "(None)" 'Store these here so that they can be combined into a CONCAT statement
        Dim strTimeField As String = "(None)"
        Dim strTimeFieldNumber As String = "(None)"
        ' Every target position is visited even when alFieldNames is shorter; positions past its
        ' end take the unmapped branch below.
        For i As Integer = 0 To astrWRDBFields.Length - 1
            ' Mapped position: the source column is selected under the WRDB name, cast where the
            ' target type needs it, and recorded in dctFieldSelect so the WHERE clause knows which
            ' filters can apply.
            If i <= TableMapInfo.alFieldNames.Count - 1 AndAlso TableMapInfo.alFieldNames(i) <> "(None)" Then
                Dim CastAs As clsDB.enumCastType? = Nothing
                Select Case astrWRDBFields(i)
                    Case "Date_Time", "Create_Update" : CastAs = enumCastType.DateTime
                    Case "Result", "LEW_Pct", "Depth_M" : CastAs = enumCastType.Number
                    Case "Track_ID" : CastAs = enumCastType.Number
                    Case "Validated" : CastAs = enumCastType.Boolean_
                    ' Helper fields only store the source column name and are left out of the
                    ' SELECT list.
                    Case "Date" : strDateField = CStr(TableMapInfo.alFieldNames(i)) : Continue For
                    Case "Year_Month (YYYYMM)" : strTimeFieldNumber = CStr(TableMapInfo.alFieldNames(i)) : Continue For
                    Case "Day of Month" : strTimeField = CStr(TableMapInfo.alFieldNames(i)) : Continue For
                    Case "Time (HH:MM)"
                        Dim strDateTimeField As String = TableMapInfo.alFieldNames(i)
                        ' Time must be HH:MM in exactly five characters. With year-month and day
                        ' columns, a day of 7 is padded to '07' and appended to the YYYYMM text to
                        ' form a yyyymmdd string read with style 112, then the hours and minutes
                        ' are added, so '14:30' adds 14 hours and 30 minutes. A time that fails
                        ' the checks gives NULL in this form, while the date-only form below falls
                        ' back to the date value alone.
                        If strTimeFieldNumber <> "(None)" And strTimeField <> "(None)" Then
                            'Use both the date and time fields
                            TableMapInfo.alFieldNames(i) = String.Format("CONVERT(DATETIME, CASE WHEN ISNUMERIC(SUBSTRING({0},1,2))=1 AND ISNUMERIC(SUBSTRING({0},4,2))=1 AND LEN({0})=5 AND ISNUMERIC({2})=1 THEN DATEADD(HOUR,  CONVERT(INT,SUBSTRING({0},1,2)), DATEADD(MINUTE,CONVERT(INT,SUBSTRING({0},4,2)), CONVERT(DATETIME,{1}+RIGHT('00'+CONVERT(CHAR(2),{2}),2),112))) ELSE NULL END)",
                                strDateTimeField, strTimeFieldNumber, strTimeField)
                        ElseIf strDateField <> "(None)" Then
                            'Use only the string date field
                            TableMapInfo.alFieldNames(i) = String.Format("CONVERT(DATETIME, CASE WHEN ISNUMERIC(SUBSTRING({0},1,2))=1 AND ISNUMERIC(SUBSTRING({0},4,2))=1 AND LEN({0})=5 THEN DATEADD(HOUR,  CONVERT(INT,SUBSTRING({0},1,2)), DATEADD(MINUTE,CONVERT(INT,SUBSTRING({0},4,2)), {1})) ELSE {1} END)",
                                strDateTimeField, strDateField)
                        Else
                            ' Neither date source is mapped, so a time value has nothing to attach
                            ' to; the user is warned and no SQL is produced.
                            modCommon.WarningMsg("If you select a field for the time, you must also select a field for the date.")
                            Return ""
                        End If
                        ' The combined expression is emitted under the Date_Time name (position 2)
                        ' rather than the time name, so the outer query and the date filter see it
                        ' as Date_Time.
                        strFieldSelection &= String.Format("{0}{1} AS {2}", IIf(strFieldSelection = "", "", ", "), TableMapInfo.alFieldNames(i), astrWRDBFields(2)) 'Add altered time field
                        dctFieldSelect.Add(astrWRDBFields(2), TableMapInfo.alFieldNames(i)) 'Flag that date has been selected
                        Continue For
                End Select
                ' IIf adds a comma before every item except the first; DB.SQLCastAs wraps
                ' date-time, numeric and the boolean Validated fields, and every other mapped
                ' field is selected as the raw source column.
                strFieldSelection &= String.Format("{0}{1} AS {2}", IIf(strFieldSelection = "", "", ", "), If(CastAs.HasValue, DB.SQLCastAs(CStr(TableMapInfo.alFieldNames(i)), CastAs.Value), CStr(TableMapInfo.alFieldNames(i))), astrWRDBFields(i))
                dctFieldSelect.Add(astrWRDBFields(i), TableMapInfo.alFieldNames(i)) 'Flag that field has been selected
            Else
                'User didn't select a field to map, so add value for that field
                If ((i = 0 Or i = 1) AndAlso i <= TableMapInfo.alFieldNames.Count - 1 AndAlso TableMapInfo.alFieldNames(i) = "(None)" AndAlso Not TableMapInfo.BypassMapping) Then
                    ' Unmapped station or parameter in a mapped table: the first selected station
                    ' or parameter becomes a constant for every row, with single quotes doubled so
                    ' the text stays one SQL literal, e.g. Mill's Pond becomes 'Mill''s Pond' AS
                    ' Station_ID. An empty selection list leaves the constant as an empty string.
                    Dim val As String = ""
                    If i = 0 AndAlso TableMapInfo.alSelectedStations.Count > 0 Then
                        val = CStr(TableMapInfo.alSelectedStations.Item(0))
                    ElseIf i = 1 AndAlso TableMapInfo.alSelectedParameters.Count > 0 Then
                        val = CStr(TableMapInfo.alSelectedParameters.Item(0))
                    End If
                    strFieldSelection &= String.Format("{0}'{1}' AS {2}", IIf(strFieldSelection = "", "", ", "), Replace(val, "'", "''"), astrWRDBFields(i))
                ElseIf modCommon.ItemIn(i, 18) Then 'Owner
                    ' Owner defaults to the current application user, quoted the same way.
                    strFieldSelection &= String.Format("{0}'{1}' AS {2}", IIf(strFieldSelection = "", "", ", "), Replace(ApplicationSettings.UserName, "'", "''"), astrWRDBFields(i))
                ElseIf Not modCommon.ItemIn(i, 2, 9, 10, 11, 12) Then 'Return placeholders for remaining unmapped fields
                    ' Every other unmapped field becomes NULL so the outer SELECT's fixed column
                    ' list still resolves; Date_Time and the four helper positions are excluded
                    ' because Date_Time can come only from a mapping or from the time expression.
                    strFieldSelection &= String.Format("{0}NULL AS {1}", IIf(strFieldSelection = "", "", ", "), astrWRDBFields(i))
                End If
            End If
        Next

        'Build WHERE clause
        'Limit selection to selected stations + parameters (+dates?)
        Dim strStationFilter As String = ""
        ' The station filter applies only when Station_ID was mapped to a source column; a
        ' constant station from the unmapped branch is the first selected station and would pass
        ' the filter on every row anyway.
        Dim alStations As ArrayList = TableMapInfo.alSelectedStations
        If dctFieldSelect.ContainsKey(astrWRDBFields(0)) AndAlso alStations.Count > 0 Then
            Dim strList As String = ""
            For i As Integer = 0 To alStations.Count - 1
                ' Builds a quoted, comma-separated IN list with doubled single quotes; stations A
                ' and B give 'A','B'.
                strList &= String.Concat(IIf(strList = "", "", ","), $"'{Replace(CStr(alStations.Item(i)), "'", "''")}'")
            Next
            ' Filters name the subquery alias Dta, so they act on WRDB column names after mapping
            ' and casting, not on source column names.
            strStationFilter = String.Format("Dta.{0} IN ({1})", astrWRDBFields(0), strList)
        End If
        alStations = Nothing

        Dim strParameterFilter As String = ""
        Dim alParameters As ArrayList = TableMapInfo.alSelectedParameters
        If dctFieldSelect.ContainsKey(astrWRDBFields(1)) AndAlso alParameters.Count > 0 Then
            Dim strList As String = ""
            For i As Integer = 0 To alParameters.Count - 1
                strList &= String.Concat(IIf(strList = "", "", ","), $"'{Replace(CStr(alParameters.Item(i)), "'", "''")}'")
            Next
            strParameterFilter = String.Format("Dta.{0} IN ({1})", astrWRDBFields(1), strList)
        End If
        alParameters = Nothing

        Dim strDateFilter As String = ""
        ' The date filter is added only when both bounds differ from Date.MinValue and
        ' Date.MaxValue; narrowing just one bound leaves the dates unfiltered.
        If TableMapInfo.MinDate <> Date.MinValue And TableMapInfo.MaxDate <> Date.MaxValue Then
            ' DB.SQLDateTime formats the bounds for the target database, and BETWEEN includes both
            ' ends.
            strDateFilter = String.Format("Dta.{0} BETWEEN {1} AND {2}", astrWRDBFields(2), DB.SQLDateTime(TableMapInfo.MinDate), DB.SQLDateTime(TableMapInfo.MaxDate))
        End If

        ' Filters are joined with AND in the order station, parameter, date, and WHERE is prefixed
        ' only when at least one exists.
        Dim strWhereClause As String = ""
        If strStationFilter <> "" Then
            strWhereClause &= String.Concat(IIf(strWhereClause = "", "", " AND "), strStationFilter)
        End If
        If strParameterFilter <> "" Then
            strWhereClause &= String.Concat(IIf(strWhereClause = "", "", " AND "), strParameterFilter)
        End If
        If strDateFilter <> "" Then
            strWhereClause &= String.Concat(IIf(strWhereClause = "", "", " AND "), strDateFilter)
        End If

        If strWhereClause <> "" Then
            strWhereClause = "WHERE " & strWhereClause
        End If

        Dim strSelect As String = ""
        ' Outer column list; the GetData methods copy the first nine columns by position, so
        ' Station_ID through Depth_M must stay first and in this order.
        Dim strFields = $"{astrWRDBFields(0)}, {astrWRDBFields(1)}, {astrWRDBFields(2)}, {astrWRDBFields(3)}, {astrWRDBFields(4)}, {astrWRDBFields(5)}, {astrWRDBFields(6)}, {astrWRDBFields(7)}, {astrWRDBFields(8)}, LCode, SCode, QCode, Validated, Create_Update, Owner, Track_ID"

        ' GetSQLType is evaluated again here, so with unchanged settings the query matches the
        ' strategy GetData chose.
        Select Case GetSQLType()
            Case enumSQLType.ViewMapped 'Case Same SQL Server, Import from view
                Dim strCreateSQL As String = ""
                If TableMapInfo.BypassMapping Then
                    strCreateSQL = String.Format("SELECT {0} FROM (SELECT * FROM {1}.dbo.{2}) AS Dta {3}",
                                                 strFields, DB.AddBrackets(DatabaseName), DB.AddBrackets(TableMapInfo.TableName), strWhereClause)
                Else
                    ' The view adds a record ID from DB.SQLRecordID and reads the external table
                    ' by database.dbo.table name, which works because GetSQLType picks ViewMapped
                    ' only when both sides are SQL Server.
                    strCreateSQL = $"SELECT {DB.SQLRecordID()} AS RecID,{strFields} FROM (SELECT {strFieldSelection} FROM {DB.AddBrackets(DatabaseName)}.dbo.{DB.AddBrackets(TableMapInfo.TableName)}) AS Dta {strWhereClause}"
                End If
                ' NewTableName goes in unbracketed; the ViewMapped branch of GetData builds it
                ' from the prefix, connection and table names.
                strSelect = $"CREATE VIEW {NewTableName} AS {strCreateSQL}"
            Case enumSQLType.Import
                ' The table name is unqualified because this query is run against the external
                ' database itself.
                strSelect = String.Format("SELECT {0} FROM (SELECT {1} FROM {2}) Dta {3}",
                                          strFields, strFieldSelection, DB.AddBrackets(TableMapInfo.TableName), strWhereClause)
            Case enumSQLType.ImportBypass 'Nothing to map; direct import from table
                ' Nothing is mapped, so there is no subquery and no WHERE clause: the external
                ' table has to carry the WRDB column names listed in strFields.
                strSelect = $"SELECT {strFields} FROM {DB.AddBrackets(TableMapInfo.TableName)}"
            Case enumSQLType.ViewBypass 'Create view for use in other applications
                ' Selects every column of the SQL Server table by three-part name, with no
                ' filtering.
                strSelect = String.Format("SELECT * FROM {0}.dbo.{1}", DB.AddBrackets(DatabaseName), DB.AddBrackets(TableMapInfo.TableName))
            Case enumSQLType.Direct 'Return select on data
                ' Direct keeps the alias Dta so the same WHERE clause can be appended.
                strSelect = String.Format("SELECT * FROM {0} Dta {1}", DB.AddBrackets(TableMapInfo.TableName), strWhereClause)
            ' Data sources are read record by record in GetData, so no SQL is built.
            Case enumSQLType.ImportDatasource
                'Do nothing
        End Select

        Return strSelect
    End Function

    ''' <summary>
    ''' Builds a clsDB provider from the saved connection details without opening anything; the
    ''' stored DatabaseType passes through an integer and Enum.Parse to become an enumDBType.
    ''' </summary>
    Public Function GetDB() As clsDB
        Dim Conn As clsExternalConnection = clsConnections.ConnectionInfo(Me.ConnectionName)
        Return clsDB.GetDataProvider(CType([Enum].Parse(GetType(clsDB.enumDBType), CInt(Conn.DatabaseType)), clsDB.enumDBType),
                                     Conn.ServerAddress, Conn.DatabaseName,
                                     Conn.UserName, Conn.Password,
                                     0)
    End Function

    ''' <summary>
    ''' Maps a WRDB field name to the source column chosen in the mapping, then reads the current
    ''' record's value. An unmapped field, a "(None)" mapping and an empty value all yield
    ''' DBNull.Value; any error is shown through frmError and also yields DBNull.Value, so the
    ''' import loop carries on.
    ''' </summary>
    Private Function GetItem(ByVal DataSource As clsData, ByVal dctFields As Dictionary(Of String, String), ByVal FieldName As String) As Object
        Try
            Dim Value As String = ""
            If dctFields.TryGetValue(FieldName, Value) AndAlso Value <> "" AndAlso Value <> "(None)" Then
                Dim Var As String = DataSource.Items(DataSource.FieldIndex(Value))
                If Var = "" Then Return DBNull.Value Else Return Var
            Else
                Return DBNull.Value
            End If
        Catch ex As Exception
            frmError.ErrorMsg("", ex)
            Return DBNull.Value
        End Try
    End Function

    ''' <summary>
    ''' Reads a source column by its own name, as wide-format parameters need, where the column name
    ''' is the parameter; a missing column (FieldIndex -1) or an empty value gives DBNull.Value.
    ''' </summary>
    Private Function GetItem(ByVal DataSource As clsData, ByVal FieldName As String) As Object
        Try
            With DataSource
                Dim idx As Integer = .FieldIndex(FieldName)
                If idx <> -1 Then
                    Dim Var As String = .Items(idx)
                    If Var = "" Then Return DBNull.Value Else Return Var
                Else
                    Return DBNull.Value
                End If
            End With
        Catch ex As Exception
            frmError.ErrorMsg("", ex)
            Return DBNull.Value
        End Try
    End Function

    ''' <summary>
    ''' Guards Dispose so the project and data source are released once.
    ''' </summary>
    Private disposedValue As Boolean ' To detect redundant calls

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        ' Managed objects are released only on the explicit Dispose path, when disposing is True.
        If Not Me.disposedValue Then
            If disposing Then
                ' Callers pass a clone of their project (Project.Clone()), which is released here.
                ActiveProject?.Dispose()
                ActiveDataSource?.Dispose()
            End If
        End If
        Me.disposedValue = True
    End Sub

    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

    ''' <summary>
    ''' Runs the strategy from GetSQLType and returns the project and table name that hold or expose
    ''' the data, or (Nothing, Nothing) when the user cancels, a temporary project cannot be created
    ''' or the external read fails. Import strategies copy rows into a project table inside a
    ''' clsWRDBTable transaction; view strategies and Direct return names without copying.
    ''' </summary>
    Public Async Function GetData(Optional ByVal Tablename As String = "", Optional ByVal Append As Boolean = False) As Task(Of (Project As clsProject, Tablename As String))
        Dim ActiveDB As clsDB = Nothing
        ' A data source needs no database provider, so ActiveDB stays Nothing and is passed as
        ' Nothing in Progress events.
        If Me.ActiveDataSource Is Nothing Then
            'Get a database object 
            ActiveDB = Me.GetDB()
        End If
        ' Prefix used only when naming the ViewMapped view; permanent requests get none.
        Dim strPrefix As String = IIf(Not CreatePermanent, clsProject.DataPrefix, "")
        ' Source table name from the mapping; the Direct branch returns it unchanged as the table
        ' to read.
        Dim ExternalTablename As String = clsConnections.TableMappingInfo(Me.ConnectionName, Me.TableConnectionName).TableName

        'Get or Create a WRDB Project
        Dim Project As clsProject = Nothing

        ' The project connection is opened first and kept open across the branches; in this method
        ' the external reader also runs on it.
        Using Conn As Common.DbConnection = Me.ActiveProject.DB.CreateConnection
            Await Conn.OpenAsync() 'Open connection so that it is available for all operations
            ' GetSQLType is called again at the insert step, so the settings must not change while
            ' the import runs.
            Select Case Me.GetSQLType
                Case enumSQLType.Import, enumSQLType.ImportBypass, enumSQLType.ImportDatasource
                    If Me.CreatePermanent Then
                        If Tablename = "" Then Throw New ArgumentException("Table name cannot be empty when creating a permanent table")
                        ' Loops until the name is free or the user accepts overwriting; Yes keeps
                        ' the name, and the old table is dropped below only when not appending and
                        ' the project grants table permissions.
                        Do While Me.ActiveProject.DB.TableExists(Tablename)
                            Select Case MessageBox.Show(String.Format("The table named {0} already exists; do you want to overwrite it?", Tablename), "Open Data File", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                                Case DialogResult.Cancel : Return (Nothing, Nothing)
                                Case DialogResult.Yes : Exit Do 'Overwrite the existing table
                                Case DialogResult.No
                                    ' An empty answer, which includes pressing Cancel in the input
                                    ' box, abandons the import.
                                    Tablename = InputBox("Enter new name for table:", "Open Data File", Tablename)
                                    If Tablename = "" Then Return (Nothing, Nothing)
                            End Select
                        Loop
                    End If

                    ' Without a project the rows go into a fresh SQLite file External.sdb under
                    ' clsProject.TempPathRoot.
                    If Me.ActiveProject Is Nothing Then
                        'Create new temporary WRDB project
                        Project = New clsProject("External", True)
                        If Await Project.CreateTempProjectAsync(enumDBType.SQLITE, IO.Path.Combine(clsProject.TempPathRoot, "External.sdb")) = False Then
                            modCommon.WarningMsg("Unable to create temporary WRDB project to hold external data.")
                            Return (Nothing, Nothing)
                        End If
                    Else
                        Project = Me.ActiveProject 'Use the existing project provided by the user
                        If Not Append Then 'When appending, keep existing records
                            ' The requested Tablename is discarded in this branch, even for a
                            ' permanent request when permissions are missing; appending skips the
                            ' whole block and writes to whatever name was passed in.
                            If Not Me.CreatePermanent Or Not Me.ActiveProject.HasTablePermissions Then
                                'S-Space; Remove only this user's records from ExtData table
                                Tablename = clsProject.ExtData
                                Await Me.ActiveProject.DeleteOwnerRecordsAsync(Tablename)
                            Else 'Permanent table requested and allowed; create new table
                                ' The name is made valid for the database and spaces become
                                ' underscores ('Lake Data' gives 'Lake_Data' if
                                ' SQLGetValidTableName leaves it otherwise unchanged); any table
                                ' of that name is deleted, and CreateTableAsync's returned name is
                                ' used from here on.
                                Tablename = Me.ActiveProject.DB.SQLGetValidTableName(Tablename).Replace(" ", "_")
                                Await Me.ActiveProject.DeleteTableAsync(Tablename, True)

                                'Create table in current project
                                Tablename = Await Me.ActiveProject.CreateTableAsync(Tablename)
                            End If
                        End If
                    End If

                    ' This first message cannot be cancelled; the ones raised inside the read
                    ' loops can.
                    RaiseEvent Progress(ActiveDB, -1, 100, $"Acquiring data from {Tablename}...", False)
                    Me.IsCancelled = False

                    Dim idx As Integer = 0
                    ' All inserts share one transaction, committed at the end or rolled back when
                    ' the database read is cancelled.
                    Using TX As New clsWRDBTable(Project, Tablename)
                        ' The data-source branch reads records in code; the other branch streams
                        ' rows from BuildSQL's query.
                        If Me.GetSQLType = enumSQLType.ImportDatasource Then
                            'Direct import; no field/station/parameter matching performed
                            Dim dctFields As New Dictionary(Of String, String)
                            ' This list has no Owner entry, so it matches BuildSQL's positions up
                            ' to Create_Update (17) and puts Track_ID at 18.
                            Dim astrWRDBFields() As String = {"Station_ID", "PCode", "Date_Time", "Result", "RCode", "CCode", "Agency", "LEW_Pct", "Depth_M",
                                   "Date", "Year_Month (YYYYMM)", "Day of Month",
                                   "Time (HH:MM)", "LCode", "SCode", "QCode", "Validated",
                                   "Create_Update", "Track_ID"}

                            'Determine which fields are mapped and build a SQL statement based on those fields
                            Dim TableMap As clsTableMapping = clsConnections.TableMappingInfo(Me.ConnectionName, Me.TableConnectionName)
                            With TableMap
                                For i As Integer = 0 To astrWRDBFields.Length - 1
                                    If i <= .alFieldNames.Count - 1 AndAlso .alFieldNames(i) <> "(None)" Then
                                        dctFields.Add(astrWRDBFields(i), CStr(.alFieldNames(i)))
                                    End If
                                Next
                            End With

                            Dim iBad As Integer = 0
                            Dim names As New List(Of String)
                            ' SelectedDataset is an Object, so this is a late-bound comparison
                            ' with the "(All)" marker.
                            If Me.SelectedDataset = "(All)" Then
                                names = Me.ActiveDataSource.TableNames
                            Else
                                names.Add(CStr(Me.SelectedDataset))
                            End If

                            ' Each dataset is imported in turn into the same table and
                            ' transaction; for UDaily sources setting ActiveTable selects the
                            ' dataset, and other types do not switch tables per name.
                            For Each DatasetName As String In names
                                Dim DataSourceType As clsData.enumDataType = Me.ActiveDataSource.DataType
                                If DataSourceType = enumDataType.UDaily Then
                                    'Change table in WRDB Data Source
                                    Me.ActiveDataSource.ActiveTable = DatasetName
                                End If
                                Dim station_id As Integer = Me.ActiveDataSource.FieldIndex("Station_ID")
                                Dim date_time As Integer = Me.ActiveDataSource.FieldIndex("Date_Time")
                                Dim pcode As Integer = Me.ActiveDataSource.FieldIndex("PCode")
                                ' An empty selection means everything: the available stations and
                                ' parameters are copied into the selected lists before filtering.
                                If TableMap.alSelectedStations.Count = 0 Then TableMap.alSelectedStations.AddRange(TableMap.alAvailStations)
                                If TableMap.alSelectedParameters.Count = 0 Then TableMap.alSelectedParameters.AddRange(TableMap.alAvailParameters)
                                'Import data

                                For Each StationID As String In TableMap.alSelectedStations
                                    ' Each selected station gets its own pass over the source,
                                    ' with ActiveStationID set before reading.
                                    Me.ActiveDataSource.ActiveStationID = StationID
                                    While Me.ActiveDataSource.Read
                                        Try
                                            ' Branches on source layout: the first two cases take
                                            ' one column per parameter from PCodes, UDaily takes
                                            ' one parameter per dataset, and the rest hold one
                                            ' station, parameter and value per row.
                                            Select Case Me.ActiveDataSource.DataType
                                                Case enumDataType.Arc, enumDataType.Generic, enumDataType.GWDB, enumDataType.IonData
                                                    Dim StationIDName As String = GetItem(Me.ActiveDataSource, dctFields, "Station_ID")
                                                    Dim FullStationID As String = StationIDName
                                                    For Each ParameterName As String In Me.ActiveDataSource.PCodes
                                                        ' Columns that are WRDB fields or start with
                                                        ' "Distance" are not parameters and are skipped.
                                                        If Me.ActiveDataSource.IsWRDBField(ParameterName) Or ParameterName.StartsWith("Distance", StringComparison.OrdinalIgnoreCase) Then
                                                            Continue For
                                                        End If
                                                        ' Station and parameter filters use the unmodified
                                                        ' names; for GWDB the station ID is then cut to its
                                                        ' first space-separated word in upper case, so 'mw-1
                                                        ' north' is stored as 'MW-1'.
                                                        If Not TableMap.alSelectedStations.Contains(FullStationID) Then Continue For
                                                        If Not TableMap.alSelectedParameters.Contains(ParameterName) Then Continue For
                                                        If Me.ActiveDataSource.DataType = enumDataType.GWDB Then
                                                            StationIDName = StationIDName.Split(" ")(0).Trim.ToUpper
                                                        End If
                                                        ' A value that fails to parse leaves Date.MinValue,
                                                        ' and IsDate on a Date is True, so the
                                                        ' MinDate/MaxDate range is the real filter; such
                                                        ' rows pass only while MinDate is still
                                                        ' Date.MinValue.
                                                        Dim dateTimeName As Date = Nothing : Date.TryParse(GetItem(Me.ActiveDataSource, dctFields, "Date_Time"), dateTimeName)
                                                        ' PCode is the first part of the column name in
                                                        ' upper case, split at '(' for Arc and Generic and
                                                        ' at a space otherwise, cut to 10 characters and
                                                        ' trimmed; 'Temperature (C)' from an Arc source
                                                        ' gives 'TEMPERATUR'.
                                                        Dim pcodeName As String = Left(ParameterName.ToUpper.Split(IIf(Me.ActiveDataSource.DataType = enumDataType.Arc Or Me.ActiveDataSource.DataType = enumDataType.Generic, "(", " "))(0), 10).Trim.ToUpper
                                                        ' The result is read by the parameter's own column
                                                        ' name, not through the mapping.
                                                        Dim result As Object = GetItem(Me.ActiveDataSource, ParameterName)
                                                        If IsDate(dateTimeName) AndAlso dateTimeName >= TableMap.MinDate AndAlso dateTimeName <= TableMap.MaxDate Then
                                                            TX.InsertRecordFast(New clsDataRecord(StationIDName, dateTimeName, pcodeName, result))
                                                        End If
                                                    Next
                                                Case enumDataType.WEDS
                                                    Dim StationIDName As String = GetItem(Me.ActiveDataSource, dctFields, "Station_ID")
                                                    For Each ParameterName As String In Me.ActiveDataSource.PCodes
                                                        If Me.ActiveDataSource.IsWRDBField(ParameterName) Or ParameterName.StartsWith("Distance", StringComparison.OrdinalIgnoreCase) Then
                                                            Continue For
                                                        End If
                                                        ' WEDS keeps no FullStationID copy; the station
                                                        ' filter uses the value read for this row.
                                                        If Not TableMap.alSelectedStations.Contains(StationIDName) Then Continue For
                                                        If Not TableMap.alSelectedParameters.Contains(ParameterName) Then Continue For
                                                        If Me.ActiveDataSource.DataType = enumDataType.GWDB Then
                                                            StationIDName = StationIDName.Split(" ")(0).Trim.ToUpper
                                                        End If
                                                        Dim dateTimeName As Date = Nothing : Date.TryParse(GetItem(Me.ActiveDataSource, dctFields, "Date_Time"), dateTimeName)
                                                        Dim pcodeName As String = Left(ParameterName.ToUpper.Split(" ")(0), 10).Trim.ToUpper
                                                        Dim result As Object = GetItem(Me.ActiveDataSource, ParameterName)
                                                        Dim LEWName As Object = GetItem(Me.ActiveDataSource, dctFields, "LEW_Pct")
                                                        ' Depth is converted to Single; a missing depth
                                                        ' comes back as DBNull, whose conversion throws, so
                                                        ' the rest of that record is skipped and iBad is
                                                        ' incremented.
                                                        Dim DepthName As Single = GetItem(Me.ActiveDataSource, dctFields, "Depth_M")
                                                        If IsDate(dateTimeName) AndAlso dateTimeName >= TableMap.MinDate AndAlso dateTimeName <= TableMap.MaxDate Then
                                                            TX.InsertRecordFast(New clsDataRecord(StationIDName, dateTimeName, pcodeName, result, Nothing, Nothing, LEWName, DepthName))
                                                        End If
                                                    Next
                                                Case enumDataType.UDaily
                                                    ' Dataset names are split on '/': the third part is
                                                    ' passed as the station ID (held in dateTimeName)
                                                    ' and the fourth, cut to 10 characters, as the
                                                    ' PCode, so 'A/B/GAGE1/FLOW' gives station GAGE1 and
                                                    ' PCode FLOW. Names with fewer than four parts
                                                    ' throw, and each record then counts in iBad.
                                                    Dim dateTimeName As String = DatasetName.Split("/")(2).Trim.ToUpper
                                                    Dim pcodeName As String = Left(DatasetName.Split("/")(3), 10).Trim.ToUpper
                                                    Dim dateTime As Date = Nothing : Date.TryParse(GetItem(Me.ActiveDataSource, dctFields, "Date_Time"), dateTime)
                                                    Dim result As Object = GetItem(Me.ActiveDataSource, dctFields, "Result")
                                                    If IsDate(dateTime) AndAlso dateTime >= TableMap.MinDate AndAlso dateTime <= TableMap.MaxDate Then
                                                        TX.InsertRecordFast(New clsDataRecord(dateTimeName, dateTime, pcodeName, result))
                                                    End If
                                                Case Else 'Station/Parameter/Date table; Station/Parameter/Value table;
                                                    ' Long-format rows: station and PCode come from
                                                    ' mapped columns, passed through TestNull with an
                                                    ' empty-string default.
                                                    Dim StationIDName As String = TestNull(GetItem(Me.ActiveDataSource, dctFields, "Station_ID"), "")
                                                    Dim pcodeName As String = TestNull(GetItem(Me.ActiveDataSource, dctFields, "PCode"), "")
                                                    Dim DateTime As Date = Nothing : Date.TryParse(GetItem(Me.ActiveDataSource, dctFields, "Date_Time"), DateTime)
                                                    Dim result As Object = GetItem(Me.ActiveDataSource, dctFields, "Result")
                                                    ' A row matches the current station exactly or, when
                                                    ' the selected entry carries a parenthesised label,
                                                    ' by the trimmed part before '('; selected 'ST01
                                                    ' (Upper Creek)' matches source 'ST01'.
                                                    If StationIDName = StationID OrElse (StationID.Contains("(") AndAlso StationIDName = StationID.Split("(")(0).Trim) Then
                                                        If TableMap.alSelectedParameters.Contains(pcodeName) Then
                                                            If IsDate(DateTime) AndAlso DateTime >= TableMap.MinDate AndAlso DateTime <= TableMap.MaxDate Then
                                                                TX.InsertRecordFast(New clsDataRecord(StationIDName, DateTime, pcodeName, result, GetItem(Me.ActiveDataSource, dctFields, "CCode"),
                                                                             GetItem(Me.ActiveDataSource, dctFields, "RCode"), GetItem(Me.ActiveDataSource, dctFields, "LEW_Pct"), GetItem(Me.ActiveDataSource, dctFields, "Depth_M"), GetItem(Me.ActiveDataSource, dctFields, "Agency")))
                                                            End If
                                                        End If
                                                    End If
                                            End Select
                                        Catch ex As Exception
                                            ' A failure in one record is counted and the loop
                                            ' moves on, so bad rows do not stop the import.
                                            iBad += 1
                                        End Try
                                        Dim percent As Long = Me.ActiveDataSource.PercentComplete
                                        ' idx starts at 0, so a message is raised on the first
                                        ' record and then every 10,000 records across all stations
                                        ' and datasets.
                                        If idx Mod 10000 = 0 Then
                                            RaiseEvent Progress(ActiveDB, -1, 100, "Reading record " & idx.ToString("N0"), True)
                                        End If
                                        ' Exit For leaves only the station loop; the next dataset
                                        ' still starts, and rows already inserted are committed
                                        ' below.
                                        If Me.IsCancelled Then Exit For
                                        idx += 1
                                    End While
                                Next
                            Next
                        Else
                            Try
                                ' The SQL is built for the external provider and executed with the
                                ' connection opened above; a Nothing reader is treated as no rows.
                                Using rsData As Common.DbDataReader = Await ActiveDB.ExecuteReaderAsync(Me.BuildSQL(ActiveDB, Tablename), Conn)
                                    If rsData IsNot Nothing Then
                                        Do While rsData.Read
                                            Dim dr As New clsDataRecord
                                            ' Only the first nine columns are read, by position,
                                            ' matching the order of strFields in BuildSQL; the
                                            ' remaining selected columns are not copied.
                                            For i As Integer = 0 To 8
                                                Select Case i
                                                    Case 0 : dr.StationID = rsData.GetValue(i)
                                                    Case 1 : dr.PCode = rsData.GetValue(i)
                                                    Case 2 : dr.DateTime = rsData.GetValue(i)
                                                    Case 3 : dr.Result = rsData.GetValue(i)
                                                    Case 4 : dr.RCode = rsData.GetValue(i)
                                                    Case 5 : dr.CCode = rsData.GetValue(i)
                                                    Case 6 : dr.Agency = rsData.GetValue(i)
                                                    Case 7 : dr.LEWPct = rsData.GetValue(i)
                                                    Case 8 : dr.DepthM = rsData.GetValue(i)
                                                End Select
                                            Next
                                            ' Owner is set to the current user on every imported
                                            ' row, whatever the query returned.
                                            dr.Owner = ApplicationSettings.UserName()
                                            TX.InsertRecordFast(dr)

                                            idx += 1
                                            ' Progress comes every 1,000 rows here, against every
                                            ' 10,000 records in the data-source path.
                                            If idx Mod 1000 = 0 Then
                                                RaiseEvent Progress(ActiveDB, -1, 100, $"Reading data ({idx:N0} records so far)...", True)
                                            End If
                                            ' Cancelling here discards every row read so far,
                                            ' unlike the data-source path, which keeps them.
                                            If Me.IsCancelled Then
                                                TX.Close(clsWRDBTable.enumEndTransaction.Rollback, False) 'We have to complete the transaction since it is tied to the rsData variable
                                                Return (Nothing, Nothing)
                                            End If
                                        Loop
                                    End If
                                End Using
                            Catch ex As Exception
                                ' The SQL is rebuilt and shown with the message so the user can
                                ' see the query that failed.
                                modCommon.WarningMsg("WRDB was unable to acquire the data from the external database; please verify that the external database and mapped table are available and that security requirements have not changed.",
                                                     Me.BuildSQL(ActiveDB, Tablename))
                                Return (Nothing, Nothing)
                            End Try
                        End If
                        ' Commit runs after both read paths, including a data-source import
                        ' stopped by cancel; CreatePermanent is passed through to Close.
                        TX.Close(clsWRDBTable.enumEndTransaction.Commit, Me.CreatePermanent)
                    End Using
                Case enumSQLType.ViewMapped 'SQL Server; create view in current project 
                    ' The view name is prefix, connection, '_' and table joined, so connection Lab
                    ' and table Samples without a permanent request give DataPrefix followed by
                    ' Lab_Samples.
                    Tablename = String.Concat(strPrefix, Me.ConnectionName, "_", Me.TableConnectionName)
                    'External project will be the same as current project
                    Dim ViewProject As clsProject = Me.ActiveProject
                    'Delete existing view
                    Await ViewProject.DB.DropTableAsync(Tablename)
                    'Execute view creation
                    Await ViewProject.DB.ExecuteNonQueryAsync(Me.BuildSQL(ActiveDB, Tablename))
                    ' Project stays Nothing in this branch, so the returned tuple carries only the
                    ' view name.
                    ViewProject = Nothing 'Finished creating view; release database object
                Case enumSQLType.ViewBypass 'SQL Server; return table name for specified External Data (project will be taken from select command)
                    ' No copy is made: the caller gets its own project and a bracketed three-part
                    ' name that the SQL Server project database can query directly.
                    Project = Me.ActiveProject
                    Dim DatabaseName As String = clsConnections.ConnectionInfo(Me.ConnectionName).DatabaseName
                    ExternalTablename = clsConnections.TableMappingInfo(Me.ConnectionName, Me.TableConnectionName).TableName
                    Tablename = String.Format("{0}.dbo.{1}", ActiveDB.AddBrackets(DatabaseName), ActiveDB.AddBrackets(ExternalTablename))
                Case enumSQLType.Direct 'SQLITE; create new project; it will be accessed by using project.db.gettable
                    'Create new temporary WRDB project
                    Project = New clsProject("External", True)
                    ' The temporary project is built on ActiveDB, so the external table is read in
                    ' place under its own name.
                    Tablename = ExternalTablename
                    If Project.CreateTempProject(ActiveDB) = False Then
                        modCommon.WarningMsg("Unable to create temporary WRDB project to reference external data.")
                        Return (Nothing, Nothing)
                    End If
            End Select
        End Using
        Return (Project, Tablename)
    End Function

    ''' <summary>
    ''' Same flow and return values as GetData, but table checks, transaction setup, inserts and
    ''' reads are awaited, the source is rewound before each station, and the external query runs on
    ''' its own connection to ActiveDB rather than on the project connection.
    ''' </summary>
    Public Async Function GetDataAsync(Optional ByVal Tablename As String = "", Optional ByVal Append As Boolean = False) As Task(Of (Project As clsProject, Tablename As String))
        Dim ActiveDB As clsDB = Nothing
        'Get or Create a WRDB Project
        Dim Project As clsProject = Nothing
        If Me.ActiveDataSource Is Nothing Then
            'Get a database object 
            ActiveDB = Me.GetDB()
        End If
        Dim strPrefix As String = IIf(Not CreatePermanent, clsProject.DataPrefix, "")
        Dim ExternalTablename As String = clsConnections.TableMappingInfo(Me.ConnectionName, Me.TableConnectionName).TableName

        ' The project connection stays open for the whole method even though the external query
        ' below uses a separate connection.
        Using Conn As Common.DbConnection = Me.ActiveProject.DB.CreateConnection
            Await Conn.OpenAsync() 'Open connection so that it is available for all operations
            Select Case Me.GetSQLType
                Case enumSQLType.Import, enumSQLType.ImportBypass, enumSQLType.ImportDatasource
                    If Me.CreatePermanent Then
                        If Tablename = "" Then Throw New ArgumentException("Tablename cannot be empty when creating a permanent table")
                        ' Same overwrite prompt as GetData, with the existence check awaited.
                        Do While Await Me.ActiveProject.DB.TableExistsAsync(Tablename)
                            Select Case MessageBox.Show(String.Format("The table named {0} already exists; do you want to overwrite it?", Tablename), "Open Data File", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                                Case DialogResult.Cancel : Return (Nothing, Nothing)
                                Case DialogResult.Yes : Exit Do 'Overwrite the existing table
                                Case DialogResult.No
                                    Tablename = InputBox("Enter new name for table:", "Open Data File", Tablename)
                                    If Tablename = "" Then Return (Nothing, Nothing)
                            End Select
                        Loop
                    End If

                    If Me.ActiveProject Is Nothing Then
                        'Create new temporary WRDB project
                        Project = New clsProject("External", True)
                        If Await Project.CreateTempProjectAsync(enumDBType.SQLITE, IO.Path.Combine(clsProject.TempPathRoot, "External.sdb")) = False Then
                            modCommon.WarningMsg("Unable to create temporary WRDB project to hold external data.")
                            Return (Nothing, Nothing)
                        End If
                    Else
                        Project = Me.ActiveProject 'Use the existing project provided by the user
                        If Not Append Then 'When appending, keep existing records
                            If Not Me.CreatePermanent Or Not Me.ActiveProject.HasTablePermissions Then
                                'S-Space; Remove only this user's records from ExtData table
                                Tablename = clsProject.ExtData
                                Await Me.ActiveProject.DeleteOwnerRecordsAsync(Tablename)
                            Else 'Permanent table requested and allowed; create new table
                                Tablename = Me.ActiveProject.DB.SQLGetValidTableName(Tablename).Replace(" ", "_")
                                Await Me.ActiveProject.DeleteTableAsync(Tablename, True)

                                'Create table in current project
                                Tablename = Await Me.ActiveProject.CreateTableAsync(Tablename)
                            End If
                        End If
                    End If

                    RaiseEvent Progress(ActiveDB, -1, 100, $"Acquiring data from {Tablename}...", False)
                    Me.IsCancelled = False

                    Dim idx As Integer = 0
                    ' CreateAsync takes the place of the constructor used in GetData; commit and
                    ' rollback work the same way.
                    Using TX As clsWRDBTable = Await clsWRDBTable.CreateAsync(Project, Tablename)
                        If Me.GetSQLType = enumSQLType.ImportDatasource Then
                            'Direct import; no field/station/parameter matching performed
                            Dim dctFields As New Dictionary(Of String, String)
                            Dim astrWRDBFields() As String = {"Station_ID", "PCode", "Date_Time", "Result", "RCode", "CCode", "Agency", "LEW_Pct", "Depth_M",
                                   "Date", "Year_Month (YYYYMM)", "Day of Month",
                                   "Time (HH:MM)", "LCode", "SCode", "QCode", "Validated",
                                   "Create_Update", "Track_ID"}

                            'Determine which fields are mapped
                            Dim TableMap As clsTableMapping = clsConnections.TableMappingInfo(Me.ConnectionName, Me.TableConnectionName)
                            With TableMap
                                For i As Integer = 0 To astrWRDBFields.Length - 1
                                    If i <= .alFieldNames.Count - 1 AndAlso .alFieldNames(i) <> "(None)" Then
                                        dctFields.Add(astrWRDBFields(i), CStr(.alFieldNames(i)))
                                    End If
                                Next
                            End With

                            Dim iBad As Integer = 0
                            Dim names As New List(Of String)
                            If Me.SelectedDataset = "(All)" Then
                                names = Me.ActiveDataSource.TableNames
                            Else
                                names.Add(CStr(Me.SelectedDataset))
                            End If

                            For Each DatasetName As String In names
                                Dim DataSourceType As clsData.enumDataType = Me.ActiveDataSource.DataType
                                If DataSourceType = enumDataType.UDaily Then
                                    'Change table in WRDB Data Source
                                    Me.ActiveDataSource.ActiveTable = DatasetName
                                End If
                                Dim station_id As Integer = Me.ActiveDataSource.FieldIndex("Station_ID")
                                Dim date_time As Integer = Me.ActiveDataSource.FieldIndex("Date_Time")
                                Dim pcode As Integer = Me.ActiveDataSource.FieldIndex("PCode")
                                If TableMap.alSelectedStations.Count = 0 Then TableMap.alSelectedStations.AddRange(TableMap.alAvailStations)
                                If TableMap.alSelectedParameters.Count = 0 Then TableMap.alSelectedParameters.AddRange(TableMap.alAvailParameters)
                                'Import data

                                For Each StationID As String In TableMap.alSelectedStations
                                    Me.ActiveDataSource.Rewind() 'each station reads from the first record (readers that don't select the station's records read them all)
                                    Me.ActiveDataSource.ActiveStationID = StationID
                                    While Me.ActiveDataSource.Read
                                        Try
                                            Select Case Me.ActiveDataSource.DataType
                                                Case enumDataType.Arc, enumDataType.Generic, enumDataType.GWDB, enumDataType.IonData
                                                    Dim StationIDName As String = GetItem(Me.ActiveDataSource, dctFields, "Station_ID")
                                                    Dim FullStationID As String = StationIDName
                                                    For Each ParameterName As String In Me.ActiveDataSource.PCodes
                                                        If Me.ActiveDataSource.IsWRDBField(ParameterName) Or ParameterName.StartsWith("Distance", StringComparison.OrdinalIgnoreCase) Then
                                                            Continue For
                                                        End If
                                                        If Not TableMap.alSelectedStations.Contains(FullStationID) Then Continue For
                                                        If Not TableMap.alSelectedParameters.Contains(ParameterName) Then Continue For
                                                        If Me.ActiveDataSource.DataType = enumDataType.GWDB Then
                                                            StationIDName = StationIDName.Split(" ")(0).Trim.ToUpper
                                                        End If
                                                        Dim dateTimeName As Date = Nothing : Date.TryParse(GetItem(Me.ActiveDataSource, dctFields, "Date_Time"), dateTimeName)
                                                        Dim pcodeName As String = Left(ParameterName.ToUpper.Split(IIf(Me.ActiveDataSource.DataType = enumDataType.Arc Or Me.ActiveDataSource.DataType = enumDataType.Generic, "(", " "))(0), 10).Trim.ToUpper
                                                        Dim result As Object = GetItem(Me.ActiveDataSource, ParameterName)
                                                        If IsDate(dateTimeName) AndAlso dateTimeName >= TableMap.MinDate AndAlso dateTimeName <= TableMap.MaxDate Then
                                                            Await TX.InsertRecordFastAsync(New clsDataRecord(StationIDName, dateTimeName, pcodeName, result))
                                                        End If
                                                    Next
                                                Case enumDataType.WEDS
                                                    Dim StationIDName As String = GetItem(Me.ActiveDataSource, dctFields, "Station_ID")
                                                    For Each ParameterName As String In Me.ActiveDataSource.PCodes
                                                        If Me.ActiveDataSource.IsWRDBField(ParameterName) Or ParameterName.StartsWith("Distance", StringComparison.OrdinalIgnoreCase) Then
                                                            Continue For
                                                        End If
                                                        If Not TableMap.alSelectedStations.Contains(StationIDName) Then Continue For
                                                        If Not TableMap.alSelectedParameters.Contains(ParameterName) Then Continue For
                                                        If Me.ActiveDataSource.DataType = enumDataType.GWDB Then
                                                            StationIDName = StationIDName.Split(" ")(0).Trim.ToUpper
                                                        End If
                                                        Dim dateTimeName As Date = Nothing : Date.TryParse(GetItem(Me.ActiveDataSource, dctFields, "Date_Time"), dateTimeName)
                                                        Dim pcodeName As String = Left(ParameterName.ToUpper.Split(" ")(0), 10).Trim.ToUpper
                                                        Dim result As Object = GetItem(Me.ActiveDataSource, ParameterName)
                                                        Dim LEWName As Object = GetItem(Me.ActiveDataSource, dctFields, "LEW_Pct")
                                                        Dim DepthName As Single = GetItem(Me.ActiveDataSource, dctFields, "Depth_M")
                                                        If IsDate(dateTimeName) AndAlso dateTimeName >= TableMap.MinDate AndAlso dateTimeName <= TableMap.MaxDate Then
                                                            Await TX.InsertRecordFastAsync(New clsDataRecord(StationIDName, dateTimeName, pcodeName, result, Nothing, Nothing, LEWName, DepthName))
                                                        End If
                                                    Next
                                                Case enumDataType.UDaily
                                                    Dim dateTimeName As String = DatasetName.Split("/")(2).Trim.ToUpper
                                                    Dim pcodeName As String = Left(DatasetName.Split("/")(3), 10).Trim.ToUpper
                                                    Dim dateTime As Date = Nothing : Date.TryParse(GetItem(Me.ActiveDataSource, dctFields, "Date_Time"), dateTime)
                                                    Dim result As Object = GetItem(Me.ActiveDataSource, dctFields, "Result")
                                                    If IsDate(dateTime) AndAlso dateTime >= TableMap.MinDate AndAlso dateTime <= TableMap.MaxDate Then
                                                        Await TX.InsertRecordFastAsync(New clsDataRecord(dateTimeName, dateTime, pcodeName, result))
                                                    End If
                                                Case Else 'Station/Parameter/Date table; Station/Parameter/Value table;
                                                    Dim StationIDName As String = TestNull(GetItem(Me.ActiveDataSource, dctFields, "Station_ID"), "")
                                                    Dim pcodeName As String = TestNull(GetItem(Me.ActiveDataSource, dctFields, "PCode"), "")
                                                    Dim DateTime As Date = Nothing : Date.TryParse(GetItem(Me.ActiveDataSource, dctFields, "Date_Time"), DateTime)
                                                    Dim result As Object = GetItem(Me.ActiveDataSource, dctFields, "Result")
                                                    If StationIDName = StationID OrElse (StationID.Contains("(") AndAlso StationIDName = StationID.Split("(")(0).Trim) Then
                                                        If TableMap.alSelectedParameters.Contains(pcodeName) Then
                                                            If IsDate(DateTime) AndAlso DateTime >= TableMap.MinDate AndAlso DateTime <= TableMap.MaxDate Then
                                                                Await TX.InsertRecordFastAsync(New clsDataRecord(StationIDName, DateTime, pcodeName, result, GetItem(Me.ActiveDataSource, dctFields, "CCode"),
                                                                             GetItem(Me.ActiveDataSource, dctFields, "RCode"), GetItem(Me.ActiveDataSource, dctFields, "LEW_Pct"), GetItem(Me.ActiveDataSource, dctFields, "Depth_M"), GetItem(Me.ActiveDataSource, dctFields, "Agency")))
                                                            End If
                                                        End If
                                                    End If
                                            End Select
                                        Catch ex As Exception
                                            iBad += 1
                                        End Try
                                        Dim percent As Long = Me.ActiveDataSource.PercentComplete
                                        If idx Mod 10000 = 0 Then
                                            RaiseEvent Progress(ActiveDB, -1, 100, "Reading record " & idx.ToString("N0"), True)
                                        End If
                                        If Me.IsCancelled Then Exit For
                                        idx += 1
                                    End While
                                Next
                            Next
                        Else
                            Try
                                Using ExtConn As Common.DbConnection = ActiveDB.CreateConnection
                                ' ExtConn is disposed by its Using block once the reader finishes,
                                ' before TX is committed on the project side.
                                Await ExtConn.OpenAsync() 'the query runs on the external connection itself
                                Using rsData As Common.DbDataReader = Await ActiveDB.ExecuteReaderAsync(Me.BuildSQL(ActiveDB, Tablename), ExtConn)
                                    If rsData IsNot Nothing Then
                                        ' Each row is awaited with ReadAsync and copied by
                                        ' position exactly as in GetData.
                                        Do While Await rsData.ReadAsync()
                                            Dim dr As New clsDataRecord
                                            For i As Integer = 0 To 8
                                                Select Case i
                                                    Case 0 : dr.StationID = rsData.GetValue(i)
                                                    Case 1 : dr.PCode = rsData.GetValue(i)
                                                    Case 2 : dr.DateTime = rsData.GetValue(i)
                                                    Case 3 : dr.Result = rsData.GetValue(i)
                                                    Case 4 : dr.RCode = rsData.GetValue(i)
                                                    Case 5 : dr.CCode = rsData.GetValue(i)
                                                    Case 6 : dr.Agency = rsData.GetValue(i)
                                                    Case 7 : dr.LEWPct = rsData.GetValue(i)
                                                    Case 8 : dr.DepthM = rsData.GetValue(i)
                                                End Select
                                            Next
                                            dr.Owner = ApplicationSettings.UserName()
                                            Await TX.InsertRecordFastAsync(dr)

                                            idx += 1
                                            If idx Mod 1000 = 0 Then
                                                RaiseEvent Progress(ActiveDB, -1, 100, $"Reading data ({idx:N0} records so far)...", True)
                                            End If
                                            ' Returning from inside the Using blocks disposes the
                                            ' reader and ExtConn before the tuple reaches the
                                            ' caller.
                                            If Me.IsCancelled Then
                                                TX.Close(clsWRDBTable.enumEndTransaction.Rollback, False) 'We have to complete the transaction since it is tied to the rsData variable
                                                Return (Nothing, Nothing)
                                            End If
                                        Loop
                                    End If
                                End Using
                                End Using
                            Catch ex As Exception
                                modCommon.WarningMsg("WRDB was unable to acquire the data from the external database; please verify that the external database and mapped table are available and that security requirements have not changed.",
                                                     Me.BuildSQL(ActiveDB, Tablename))
                                Return (Nothing, Nothing)
                            End Try
                        End If
                        TX.Close(clsWRDBTable.enumEndTransaction.Commit, Me.CreatePermanent)
                    End Using
                Case enumSQLType.ViewMapped 'SQL Server; create view in current project 
                    Tablename = String.Concat(strPrefix, Me.ConnectionName, "_", Me.TableConnectionName)
                    'External project will be the same as current project
                    Dim ViewProject As clsProject = Me.ActiveProject
                    'Delete existing view
                    Await ViewProject.DB.DropTableAsync(Tablename)
                    'Execute view creation
                    Await ViewProject.DB.ExecuteNonQueryAsync(Me.BuildSQL(ActiveDB, Tablename))
                    ViewProject = Nothing 'Finished creating view; release database object
                Case enumSQLType.ViewBypass 'SQL Server; return table name for specified External Data (project will be taken from select command)
                    Project = Me.ActiveProject
                    Dim DatabaseName As String = clsConnections.ConnectionInfo(Me.ConnectionName).DatabaseName
                    ExternalTablename = clsConnections.TableMappingInfo(Me.ConnectionName, Me.TableConnectionName).TableName
                    Tablename = String.Format("{0}.dbo.{1}", ActiveDB.AddBrackets(DatabaseName), ActiveDB.AddBrackets(ExternalTablename))
                Case enumSQLType.Direct 'SQLITE; create new project; it will be accessed by using project.db.gettable
                    'Create new temporary WRDB project
                    Project = New clsProject("External", True)
                    Tablename = ExternalTablename
                    ' Awaited form of the temporary-project setup used in GetData's Direct branch.
                    If Await Project.CreateTempProjectAsync(ActiveDB) = False Then
                        modCommon.WarningMsg("Unable to create temporary WRDB project to reference external data.")
                        Return (Nothing, Nothing)
                    End If
            End Select
        End Using
        Return (Project, Tablename)
    End Function

End Class
