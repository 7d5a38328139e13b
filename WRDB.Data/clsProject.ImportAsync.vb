' Imports external data into the project database and checks imported data against it.
' ImportTableAsync passes a file and the table's template to the database layer, then refreshes
' tracking and owner information for Working tables. InsertIntoAsync copies rows between tables
' with one INSERT ... SELECT built from the destination schema template.
' IsStationShapefileValidAsync compares a shapefile's attribute table with the project's Stations
' table, and MasterTableAdd adds existing tables to MasterTableList.
Imports CsvReader
Imports System.Data.Common
Imports System.IO
Imports System.Math
Imports System.Runtime.CompilerServices
Imports WRDB.Data.modDeclarations
Imports WRDB.Generic
Imports WRDB.Generic.frmMsgBox
Imports WRDB.Data.clsProject.enumSchemaVersion
Imports WRDB.Data.clsProject.enumTableTypes
Imports WRDB.Generic.Extensions

Partial Public Class clsProject
	Implements IDisposable

    'LOAD DATA (IMPORT)
    Public Async Function ImportTableAsync(TableName As String, ImportFileName As String, Append_Update As Boolean, AppendOnly As Boolean,
                                           prog As IProgress(Of clsProgress), ct As Threading.CancellationToken) As Task(Of Boolean)
        ' Tracking and owner updates run only after a successful import, and only for Working
        ' tables. The tracking record gets the table's new row count. A failed import returns
        ' False and changes nothing else here.
        If Await DB.ImportTableAsync(TableName, ImportFileName, GetTableTemplate(TableName), Append_Update, AppendOnly, prog, ct) Then
            If GetTableType(TableName) = enumTableTypes.Working Then
                prog.Report(New clsProgress("Updating tracking table; please stand by..."))

                'UPDATE TRACKING TABLE
                UpdateTrackingRecord(TableName, Await DB.GetRecordCountAsync(TableName), True, Integer.MinValue)

                'UPDATE THE IMPORTING USER FOR THIS TABLE
                Await UpdateOwnerFieldAsync(TableName)

                prog.Report(Nothing)
            End If
            Return True
        Else
            Return False
        End If
    End Function

    Public Async Function InsertIntoAsync(SrcTable As String, DstTable As String, ct As Threading.CancellationToken) As Task(Of Boolean)
        ' The source version result is discarded. Only the destination version verD controls which
        ' columns are chosen and which template is used.
        Call GetSchemaVersion(SrcTable, enumTableTypes.Othr_)
        Dim verD = GetSchemaVersion(DstTable, GetTableType(SrcTable))

        Dim lst1 As List(Of String) = DB.GetColumnList(SrcTable)
        Dim lst2 As List(Of String) = DB.GetColumnList(DstTable)
        ' RECID is dropped from the source list. It comes back, at the front, only when
        ' insertRecID holds.
        If lst1.Contains("RECID") Then lst1.Remove("RECID")
        Dim sCols As New List(Of String)

        'Source
        For Each col As String In lst1
            ' Only columns found in both tables are copied. Brackets are stripped so the names can
            ' be looked up in the template.
            If lst2.Contains(col) AndAlso Not (col = "RECID" And verD >= 3) Then sCols.Add(DB.RemoveBrackets(col))
        Next
        ' insertRecID holds for data tables copied into a WRDB_6 or WRDB_6_Extended destination.
        Dim insertRecID As Boolean = IsDataTable(SrcTable) AndAlso (verD = WRDB_6 Or verD = WRDB_6_Extended)
        If insertRecID Then sCols.Insert(0, "RECID")

        'Destination
        Dim dCols As New List(Of String)
        Dim tpl As DataTable = GetTableTemplate(GetTableType(SrcTable), verD)
        Dim sWhere As String = "" 'ADD CONDITIONS FOR NON NULLABLE COLUMNS
        For Each col In sCols
            If tpl.Columns.Contains(col) Then
                With tpl.Columns(col)
                    If .DataType Is GetType(String) Then
                        ' String columns are cut to the template's MaxLength and aliased back to
                        ' their own name. For example, Station_ID with MaxLength 20 becomes
                        ' SQLLeft(Station_ID, 20) AS Station_ID.
                        dCols.Add(String.Format("{0} AS {1}", DB.SQLLeft(col, .MaxLength), col))
                    ElseIf col = "RECID" AndAlso Not .AutoIncrement Then
                        ' A RECID that is not autoincrement is filled from DB.SQLRecordID()
                        ' instead of being copied.
                        dCols.Add(String.Format("{0} AS {1}", DB.SQLRecordID(), col))
                    Else
                        dCols.Add(col)
                    End If
                    'add null check
                    If Not .AllowDBNull AndAlso Not insertRecID Then
                        ' Rows with nulls in non-nullable template columns are filtered out. When
                        ' RECID is being inserted, no filter is built at all.
                        sWhere &= IIf(sWhere = "", "WHERE ", " AND ") & String.Format("{0} IS NOT NULL", .ColumnName)
                    End If
                End With
            Else
                ' If the destination template lacks any shared column, the copy stops before any
                ' SQL runs.
                Throw New InvalidCastException(String.Format("Template does not contain {0}.", col))
            End If
        Next
        'Build SQL
        Dim sSQL As String = String.Format("INSERT INTO {0} ({1}) SELECT {2} FROM {3} {4}",
                                           DstTable, sCols.ToCSV(", ", "<NULL>"), dCols.ToCSV(", ", "<NULL>"), SrcTable, sWhere)
        ' Only a SQLCommandException result counts as failure. Any other result, including zero
        ' affected rows, returns True.
        Return (Await DB.ExecuteNonQueryAsync(sSQL, ct) <> enumNonQueryExceptions.SQLCommandException)

    End Function

    Public Async Function IsStationShapefileValidAsync(ShapeFileName As String) As Task(Of Boolean)
        Dim BasePath As String = IO.Path.GetDirectoryName(ShapeFileName)
        Dim BaseName As String = IO.Path.GetFileNameWithoutExtension(ShapeFileName)
        ' The attribute table must be a .dbf beside the shapefile with the same base name. The
        ' folder is the dBase data source and the base name is the table.
        If Not My.Computer.FileSystem.FileExists($"{BasePath}\{BaseName}.dbf") Then Return False

        Dim forWhat As Double = 0
        Dim forCoords As Double = 0

        Dim strForWhat As String = "", strForCoords As String = ""

        Using dbDBF As New clsDBDBase
            Dim dbTbl As clsDBDBase

            Using dbCN As DbConnection = DB.CreateConnection()
                Await dbCN.OpenAsync()

                dbTbl = dbDBF
                dbTbl.DatabaseType = clsDB.enumDBType.DBase
                dbTbl.DataSource = BasePath

                If Await dbTbl.TableExistsAsync(BaseName) Then
                    Dim tmpList As List(Of String) = Await dbTbl.GetColumnListAsync(BaseName)
                    ' A shapefile is rejected if the table is missing or lacks either LATITUDE or
                    ' LONGITUDE.
                    If tmpList.Contains("LATITUDE") And tmpList.Contains("LONGITUDE") Then
                        ' forCoords is the shapefile's latitude sum plus longitude sum, or 0 when
                        ' the query returns null.
                        forCoords = TestNull(Await dbTbl.ExecuteScalarAsync($"SELECT SUM(Latitude)+SUM(Longitude) FROM {dbTbl.AddBrackets(BaseName)}"), 0)

                        Using dbfCN As DbConnection = dbTbl.CreateConnection()
                            Await dbfCN.OpenAsync()
                            Using dbRdr As DbDataReader = Await dbTbl.ExecuteReaderAsync($"SELECT Station_ID, Stat_Type FROM {BaseName} ORDER BY Station_ID", dbfCN)
                                While dbRdr IsNot Nothing AndAlso Await dbRdr.ReadAsync
                                    ' Trimmed ID and type are joined row by row in Station_ID
                                    ' order to form a fingerprint. For example, rows (S1, River)
                                    ' and (S2, Lake) give S1RiverS2Lake.
                                    strForWhat &= Trim(TestNull(dbRdr.Item(0), "")) & Trim(TestNull(dbRdr.Item(1), ""))
                                End While
                            End Using
                        End Using
                    Else
                        Return False
                    End If
                Else
                    Return False
                End If
                dbTbl = Nothing

                ' The project-side sum counts only stations with latitude between 1 and 90 and
                ' absolute longitude between 1 and 180.
                forWhat = TestNull(Await DB.ExecuteScalarAsync($"SELECT SUM(Latitude)+SUM(Longitude) FROM {FullTableName(enumTableTypes.Stations)} Stations WHERE ABS(Longitude)>1 And Latitude>1 And ABS(Longitude)<180 And Latitude<90"), 0)

                ' The project fingerprint uses Station_Type and includes only stations with
                ' non-null, nonzero coordinates. It is read over the connection opened above.
                Using dbRdr As DbDataReader = Await DB.ExecuteReaderAsync($"SELECT Station_ID, Station_Type FROM {FullTableName(enumTableTypes.Stations)} WHERE LATITUDE Is Not NULL And LATITUDE <> 0 And LONGITUDE Is Not NULL And LONGITUDE <> 0 ORDER BY Station_ID", dbCN)
                    While dbRdr IsNot Nothing AndAlso dbRdr.Read
                        strForCoords &= Trim(TestNull(dbRdr.Item(0), "")) & Trim(TestNull(dbRdr.Item(1), ""))
                    End While
                End Using
            End Using
        End Using

        ' Valid only when the coordinate sums differ by less than 0.01 and the two fingerprints
        ' match exactly. Any extra, missing or differently typed station fails.
        Return Math.Abs(forWhat - forCoords) < 0.01 AndAlso strForWhat = strForCoords
    End Function

    Public Async Sub MasterTableAdd(TableNames As String)
        ' Blank input adds nothing.
        If TableNames.Trim = "" Then Return

        Dim tmpList() As String = TableNames.Split(",")
        For Each TableName As String In tmpList
            ' Names already in MasterTableList, ignoring case, skip the database check. Other
            ' names are added in Proper case only when DB.TableViewExistsAsync reports they exist.
            ' As an Async Sub, this returns to its caller at the first Await, so the list may
            ' still be growing afterwards.
            Dim exists = If(Not MasterTableList.Contains(TableName.Trim, StringComparer.OrdinalIgnoreCase), Await DB.TableViewExistsAsync(TableName.Trim), False)
            If exists Then MasterTableList.Add(Proper(TableName.Trim))
        Next

    End Sub


End Class
