' Creates and drops project tables through the project's DB provider, and binds a temporary
' project to a database. CreateTableAsync resolves a name, picks a column template, creates the
' table, and then, by table type, adds a tracking record, seeds rows from a text file, or rebuilds
' indexes. Both CreateTempProjectAsync overloads set DB and cache the permission flags that later
' project calls rely on. The delete methods treat a missing table as success.
Imports System.Data.SqlClient

Partial Public Class clsProject
    Implements IDisposable

#Region "Properties"

#End Region

#Region "Methods"

#Region "Create"

    ''' <summary>
    ''' Create a table asynchronously
    ''' </summary>
    ''' <param name="TableType">Type of table</param>
    ''' <param name="NewTableName">Specified table name (uses filename as defined by <paramref name="TableType"/> if not specified)</param>
    ''' <param name="SchemaVersion">Specified schema version (uses current project schema version if not specified)</param>
    ''' <param name="SourceTableName">Tae name of the table to create for the Othr_ type</param>
    ''' <returns>The name of the created table if successful, empty string if failed</returns>
    Public Async Function CreateTableAsync(ByVal TableType As enumTableTypes, Optional ByVal NewTableName As String = "",
                                 Optional ByVal SchemaVersion As enumSchemaVersion = enumSchemaVersion.Unknown,
                                       Optional ByVal SourceTableName As String = "") As Task(Of String)

        ' Unknown is a placeholder that means the project's own schema version is used.
        If SchemaVersion = enumSchemaVersion.Unknown Then SchemaVersion = Me.SchemaVersion

        Dim TableName As String
        ' Working names must pass DB.SQLGetValidTableName, and an empty result aborts with "".
        ' Master falls back to MasterTableName. Every other type falls back to its enum name, so
        ' FIPSCodes with no name given creates a table called "FIPSCodes".
        If TableType = enumTableTypes.Working Then
            TableName = DB.SQLGetValidTableName(NewTableName)
            If TableName = "" Then Return ""
        ElseIf TableType = enumTableTypes.Master Then
            If NewTableName <> "" Then
                TableName = NewTableName
            Else
                TableName = MasterTableName
            End If
        Else
            If NewTableName = "" Then
                TableName = TableType.ToString
            Else
                TableName = NewTableName
            End If
        End If

        Dim dt As DataTable = Nothing

        ' Othr_ copies the layout of SourceTableName, so the schema version plays no part in its
        ' template.
        If TableType = enumTableTypes.Othr_ Then
            dt = GetTableTemplate(SourceTableName)
        Else
            dt = GetTableTemplate(TableType, SchemaVersion)
        End If

        ' If creation fails, the method returns "" at once, skipping tracking, seeding and
        ' indexing.
        If Await DB.CreateTableAsync(TableName, dt) = True Then
            Dim TrackingTable As Boolean
            ' Only Working tables are tracked, and only when a tracking table already exists.
            If TableType = enumTableTypes.Working Then
                TrackingTable = Await TableExistsAsync(enumTableTypes.Tracking, "")
            Else
                TrackingTable = False
            End If

            If TrackingTable = True Then
                ' The case-insensitive checks use NewTableName as passed, not the validated
                ' TableName, to skip tracking for the SelectedData and RptData tables.
                If Not NewTableName.Equals(SelectedData, StringComparison.InvariantCultureIgnoreCase) Then  'True is equals
                    If Not NewTableName.Equals(RptData, StringComparison.InvariantCultureIgnoreCase) Then  'True is equals
                        UpdateTrackingRecord(TableName, Integer.MinValue, True, Integer.MinValue)
                    End If
                End If
            End If
            ' These reference tables are filled from text files in the application directory,
            ' using the same template the table was just created from.
            If TableType = enumTableTypes.FIPSCodes Then
                Await DB.ImportTableAsync(TableName, My.Application.Info.DirectoryPath & "\FIPS Codes.txt", GetTableTemplate(TableType, SchemaVersion), False, False, Nothing, Nothing)
            ElseIf TableType = enumTableTypes.WQXMethods Then
                Await DB.ImportTableAsync(TableName, My.Application.Info.DirectoryPath & "\WQX Methods.txt", GetTableTemplate(TableType, SchemaVersion), False, False, Nothing, Nothing)
            ElseIf TableType = enumTableTypes.Validation Then
                Await DB.ImportTableAsync(TableName, My.Application.Info.DirectoryPath & "\Validation.txt", GetTableTemplate(TableType, SchemaVersion), False, False, Nothing, Nothing)
            End If
            ' Each index is dropped before it is created, so calling this on a name that already
            ' carries those indexes still leaves exactly one of each.
            Select Case TableType
                Case enumTableTypes.Working
                    Await DB.DropIndexAsync(TableName, "Station_ID", GetTableTemplate(TableType), Nothing)
                    Await DB.CreateIndexAsync(TableName, "Station_ID", GetTableTemplate(TableType), Nothing)
                    Await DB.DropIndexAsync(TableName, "Date_Time", GetTableTemplate(TableType), Nothing)
                    Await DB.CreateIndexAsync(TableName, "Date_Time", GetTableTemplate(TableType), Nothing)
                    Await DB.DropIndexAsync(TableName, "PCode", GetTableTemplate(TableType), Nothing)
                    Await DB.CreateIndexAsync(TableName, "PCode", GetTableTemplate(TableType), Nothing)
                Case Else
            End Select
            Return TableName
        Else
            Return ""
        End If
    End Function

    ''' <summary>
    ''' The provider is cloned, so the temporary project holds its own DB object. The method always
    ''' returns True.
    ''' </summary>
    Public Async Function CreateTempProjectAsync(ByVal ExternalDB As clsDB) As Task(Of Boolean)
        DB = ExternalDB.Clone
        HasTablePermissions = Await DB.HasTablePermissionsAsync()
        HasViewPermissions = Await DB.HasViewPermissionsAsync()
        Return True
    End Function

    Public Async Function CreateTempProjectAsync(ByVal ProviderType As clsDB.enumDBType, ByVal DataSource As String) As Task(Of Boolean)
        ' The DB is built from only the provider type and data source; every other connection
        ' argument passed is empty.
        DB = clsDB.GetDataProvider(ProviderType, DataSource, "", "", "", 30)
        HasTablePermissions = Await DB.HasTablePermissionsAsync()
        HasViewPermissions = Await DB.HasViewPermissionsAsync()
        Return True
    End Function

    Public Async Function DeleteOwnerRecordsAsync(ByVal TableName As String) As Task(Of Boolean)
        ' A missing table counts as success, since there is nothing to delete.
        If Await DB.TableExistsAsync(TableName) = False Then Return True
        ' Apostrophes in the user name are doubled for the SQL literal, so ab'c is sent as
        ' 'ab''c'. Only rows owned by the current user are removed.
        Await DB.ExecuteNonQueryAsync(String.Format("DELETE FROM {0} WHERE OWNER = '{1}'", DB.FullTableName(TableName), Replace(ApplicationSettings.UserName, "'", "''")))
        Return True
    End Function

    Public Async Function DeleteTableAsync(ByVal TableName As String, Optional ByVal DeleteTracking As Boolean = True) As Task(Of Boolean)
        If Await DB.TableExistsAsync(TableName) Then
            Await DB.DropTableAsync(TableName)
        End If
        ' The tracking record is removed even when the table was already gone, and only for names
        ' that GetTableType classifies as Working.
        If DeleteTracking = True Then
            If GetTableType(TableName) = enumTableTypes.Working Then
                DeleteTrackingRecord(TableName)
            End If
        End If
        Return True
    End Function

#End Region

#End Region

End Class
