' Async members of clsProject that total the time-series values held in blob rows, work out which
' schema version the database tables follow, and list tables by type. The no-argument
' GetSchemaVersionAsync clears lstSchemaErrors, sets the project SchemaVersion from the first
' recognized table when it is still Unknown, and then compares each table's detected version
' against it. The per-table overload tries the project version first, then tests templates from
' WRDB_8 downward. The listing methods read names from DB.GetTableViewListAsync and keep those
' whose GetTableType matches.
Imports System.Data.Common
Imports Ookii.Dialogs.WinForms
Imports BMD2Net
Imports WRDB.Data.Extensions_DataTable

Partial Public Class clsProject
    Implements IDisposable
    ''' <summary>
    ''' Only WRDB_8 projects are counted, and any other version returns 0. The result sums
    ''' clsBlob.GetBlobTimeSeriesSize over every row whose Blob_Type is one of the three time-series
    ''' kinds, and a DbException returns -1 so a failure can be told apart from an empty table.
    ''' </summary>
    Public Async Function GetRecordCountTSAsync(TableName As String, Optional OwnerName As String = "") As Task(Of Integer)

        Dim BlobTypeList As String
        Dim OwnerCriteria As String = ""
        If SchemaVersion = enumSchemaVersion.WRDB_8 Then
            BlobTypeList = String.Format("WHERE Dta.Blob_Type IN ('{0}','{1}','{2}')",
                                         clsBlob.BlobName(clsBlob.enumBlobType.TimeSeriesDates),
                                         clsBlob.BlobName(clsBlob.enumBlobType.ValueSeries),
                                         clsBlob.BlobName(clsBlob.enumBlobType.TimeSeriesOffset))
            If OwnerName <> "" Then
                ' Rows with a null Owner are also counted. Single quotes are doubled, so O'Neil
                ' becomes O''Neil inside the SQL literal.
                OwnerCriteria = String.Format(" AND (Owner = '{0}' OR Owner IS NULL)", OwnerName.Replace("'", "''"))
                BlobTypeList &= OwnerCriteria
            End If
        Else
            Return 0
        End If


        Dim i As Integer = 0
        Try
            Using cmd = DB.CreateConnection
                cmd.Open()
                ' The variable named cmd holds the connection, and the reader runs on it while it
                ' is still open inside the Using block.
                Using rst As DbDataReader = Await DB.ExecuteReaderAsync($"SELECT Dta.Blob_Type, Dta.Blob FROM {FullTableName(TableName)} Dta {BlobTypeList}", cmd)
                    While rst.Read()
                        Dim BlobType As String = CStr(rst.GetValue(0))
                        Dim TSBytes() As Byte = rst.GetValue(1)
                        i += clsBlob.GetBlobTimeSeriesSize(BlobType, TSBytes)
                    End While
                End Using
            End Using
            Return i
        Catch ex As DbException
            Return -1
        End Try
    End Function
    Public Async Function GetSchemaVersionAsync() As Task(Of Boolean)

        ' This routine will test if the current table set in the DB matches a schema version number
        ' This will detect if the DB catalog version matches the expected schema.  Mismathces will occur when the table sets don't match

        ' lstSchemaErrors() is populated with findings


        lstSchemaErrors.Clear()

        Dim TableList As List(Of String) = Me.GetTableListAll
        ' A database with only one table is treated the same as one with none: the schema is reset
        ' to Unknown, and the method still returns True.
        If TableList.Count <= 1 Then
            lstSchemaErrors.Add("No WRDB tables exist in database.")
            Me.SchemaVersion = enumSchemaVersion.Unknown
            Return True
        End If

        ' Detection runs only while the version is Unknown. The first table in
        ' Master-to-Validation range that yields a recognized version decides it for the whole
        ' project.
        If SchemaVersion = enumSchemaVersion.Unknown Then
            For Each TableName As String In Await GetTableListAllAsync()
                Dim TableType As enumTableTypes = GetTableType(TableName)
                If TableType >= enumTableTypes.Master And TableType <= enumTableTypes.Validation _
                    Then
                    Dim SV As enumSchemaVersion = GetSchemaVersion(TableName, TableType)
                    If SV <> enumSchemaVersion.Unknown Then
                        SchemaVersion = SV
                        Exit For
                    End If
                End If
            Next
        End If

        lstSchemaErrors.Add($"Project schema: {SchemaVersion.ToFmt}")
        lstSchemaErrors.Add("Non-matching tables and detected schemas:")

        Dim AllSVMatch As Boolean = True
        ' Every table in range whose detected version differs from the project's is listed under
        ' the header and makes the result False.
        For Each TableName As String In TableList
            Dim TableType As enumTableTypes = GetTableType(TableName)
            If TableType >= enumTableTypes.Master And TableType <= enumTableTypes.Validation Then
                Dim SV As enumSchemaVersion = GetSchemaVersion(TableName, enumTableTypes.Othr_)
                If SV <> SchemaVersion Then
                    AllSVMatch = False
                    lstSchemaErrors.Add($"  \b {TableName}: {SV.ToFmt}")
                End If
            End If
        Next

        If Not AllSVMatch Then Return False

        Return True

    End Function
    ''' <summary>
    ''' The local SchemaVersion shadows the property, which is why the project value is read as
    ''' Me.SchemaVersion below.
    ''' </summary>
    Public Async Function GetSchemaVersionAsync(TableName As String, Optional ByVal TableType As enumTableTypes = enumTableTypes.Othr_) As Task(Of enumSchemaVersion)
        ' Determines if the sechema of this table matches a WRDBSchema. Returns the matched schema number or unknown if the schema is not recognized

        Dim SchemaVersion_UnderTest As enumSchemaVersion
        Dim SchemaVersion As enumSchemaVersion

        Dim TableType_UnderTest As enumTableTypes
        ' Tables whose type ranks after Validation are never matched to a schema.
        If GetTableType(TableName) > enumTableTypes.Validation Then Return enumSchemaVersion.Unknown


        SchemaVersion = enumSchemaVersion.Unknown

        ' When the project version is known and the table's template matches it, that version is
        ' returned without testing the others.
        If Await DB.TableExistsAsync(TableName) AndAlso Me.SchemaVersion <> enumSchemaVersion.Unknown Then      ' Fast way to check
            If DB.CheckTableSchema(TableName, GetTableTemplate(GetTableType(TableName), Me.SchemaVersion)) Then
                Return Me.SchemaVersion
            End If
        End If
        ' Versions are tried from WRDB_8 down one enum step at a time until the value drops below
        ' Unknown. The first template that checks out wins, so newer versions take precedence.
        SchemaVersion_UnderTest = enumSchemaVersion.WRDB_8
        Do
            ' Othr_, the default, means the table type is derived from the name on each pass.
            If TableType = enumTableTypes.Othr_ Then
                TableType_UnderTest = GetTableType(TableName)
            Else
                TableType_UnderTest = TableType
            End If
            If TableType_UnderTest >= enumTableTypes.Master And TableType_UnderTest <= enumTableTypes.Validation Then
                Dim ErrorMsg As String = ""
                If Await TableExistsAsync(TableType_UnderTest, TableName) Then
                    If DB.CheckTableSchema(TableName, GetTableTemplate(TableType_UnderTest, SchemaVersion_UnderTest), ErrorMsg) Then
                        SchemaVersion = SchemaVersion_UnderTest
                        Exit Do
                    End If
                End If
            End If
            SchemaVersion_UnderTest -= 1
        Loop Until SchemaVersion_UnderTest < enumSchemaVersion.Unknown

        Return SchemaVersion

    End Function
    Public Async Function GetTableListAllAsync() As Task(Of List(Of String))
        Dim TableNames As New List(Of String)

        ' A null table list gives an empty result.
        If DB.GetTableList Is Nothing Then Return TableNames

        ' Working tables come first, then Master through Validation in enum order. A name already
        ' added is skipped, and the view list is fetched again for each type.
        For Each TableName As String In Await DB.GetTableViewListAsync()

            If GetTableType(TableName) = enumTableTypes.Working Then TableNames.Add(TableName)
        Next


        For TableType As enumTableTypes = enumTableTypes.Master To enumTableTypes.Validation

            For Each TableName As String In Await DB.GetTableViewListAsync()
                If GetTableType(TableName) = TableType And Not TableNames.Contains(TableName) Then TableNames.Add(TableName)
            Next

        Next

        Return TableNames

    End Function
    Public Async Function GetTableListAsync(ParamArray TableType() As enumTableTypes) As Task(Of List(Of String))
        Dim TableNames As New List(Of String)

        ' When no types are passed, only Working tables are listed.
        If TableType.Length = 0 Then TableType = {enumTableTypes.Working}

        For Each [Type] As enumTableTypes In TableType
            For Each TableName As String In Await DB.GetTableViewListAsync
                ' Names that start with TempPrefix or DataPrefix, compared case-insensitively, are
                ' always excluded.
                If Not (TableName.ToUpper.StartsWith(TempPrefix.ToUpper) Or TableName.ToUpper.StartsWith(DataPrefix.ToUpper)) Then
                    If TableType.Length = 0 Then
                        ' A name matching more than one requested type is added only once, at the
                        ' first type that matches it.
                        If GetTableType(TableName) = enumTableTypes.Working And Not TableNames.Contains(TableName) Then TableNames.Add(TableName)
                    ElseIf GetTableType(TableName) = [Type] And Not TableNames.Contains(TableName) Then
                        TableNames.Add(TableName)
                    End If
                End If
            Next
        Next

        Return TableNames
    End Function
End Class
