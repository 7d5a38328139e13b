' Keeps the Tracking table in step with the project's working and master tables, and moves a table
' to a new schema version. SynchTrackingRecordsAsync loads Tracking into one DataTable through an
' adapter and saves it twice. The first pass deletes rows naming no existing table and fills in
' missing master names and counts. The second pass refreshes counts for matched rows and adds rows
' for tables with no row. ChangeTableSchemaAsync copies a table into a newly built prefixed table,
' then swaps the copy in for the original.
Imports System.Data.Common
Imports System.Data.OleDb
Imports System.Text.RegularExpressions
Imports Ookii.Dialogs.WinForms
Imports UglyToad.PdfPig.DocumentLayoutAnalysis
Imports UglyToad.PdfPig.DocumentLayoutAnalysis.PageSegmenter

Partial Public Class clsProject
    Implements IDisposable

    Public Async Function SynchTrackingRecordsAsync() As Task(Of Boolean)
        ' With no Tracking table, nothing is read or changed and the result is False.
        If Await TableExistsAsync(enumTableTypes.Tracking, "") = False Then Return False

        Using cn = DB.CreateConnection
            Await cn.OpenAsync

            Dim dt As New DataTable()
            Dim da As DbDataAdapter = Await DB.CreateTableAdapterAsync(cn, dt, "SELECT * FROM Tracking")

            Dim projFileList As List(Of String) = Await GetTableListAsync({enumTableTypes.Working, enumTableTypes.Master})

            Dim foundTable As Boolean
            For Each dr As DataRow In dt.Rows
                Dim tableName As String = CType(TestNull(dr("Temp_DB_Name").ToString, ""), String)

                foundTable = False
                For Each f As String In projFileList
                    ' The tracking name is uppercased before ".DB" is removed, so any casing of
                    ' the extension matches; for example, "Sample.db" becomes "SAMPLE", which
                    ' matches table "Sample".
                    If f.ToUpper = tableName.ToUpper.Replace(".DB", "") Then
                        foundTable = True
                        SetIfNull(dr.Item("Master_DB_Name"), DB.RemoveBrackets(MasterTableName))
                        If dr("Master_DB_Name").ToString.EndsWith(".DB", StringComparison.OrdinalIgnoreCase) Then
                            dr("Master_DB_Name") = dr("Master_DB_Name").ToString.Replace(".DB", "").Replace(".db", "")
                        End If

                        ' This fills only empty counts; the second pass recounts every matched row
                        ' anyway.
                        If IsDBNull(dr("Record_Count")) Then dr("Record_Count") = Await GetRecordCountAsync(f, "", Nothing)
                    End If
                Next

                If foundTable = False Then
                    dr.Delete()
                End If
            Next
            ' AcceptChanges after this save drops the deleted rows from the collection, so the
            ' second pass indexes only surviving rows.
            da.Update(dt)
            dt.AcceptChanges()

            ' The count is taken before any rows are added, so rows appended for earlier tables in
            ' the loop below are not rescanned.
            Dim rows = dt.Rows.Count

            For Each f As String In projFileList
                Dim foundRow As Boolean = False
                For i = 0 To rows - 1
                    Dim tableName As String = CType(TestNull(dt.Rows(i)("Temp_DB_Name").ToString, ""), String)

                    If f.ToUpper = tableName.ToUpper.Replace(".DB", "") Then
                        dt.Rows(i)("Record_Count") = Await GetRecordCountAsync(f, "", Nothing)
                        foundRow = True
                    End If
                Next

                If foundRow = False Then
                    Dim dr As DataRow = dt.NewRow
                    If dt.Columns.Contains("RecID") Then dr("RecID") = 0
                    ' Oracle rows get "New Group" as their group; other database types get an
                    ' empty string.
                    SetIfNull(dr("TableGroup"), IIf(DB.DatabaseType = clsDB.enumDBType.Oracle, "New Group", ""))
                    SetIfNull(dr("Temp_DB_Name"), DB.RemoveBrackets(f))
                    ' A master table records its own name, left in brackets if it has them; any
                    ' other table points to the project's master table name with brackets removed.
                    SetIfNull(dr("Master_DB_Name"), IIf((GetTableType(f) = enumTableTypes.Master), f, DB.RemoveBrackets(MasterTableName)))
                    dr("Record_Count") = Await GetRecordCountAsync(f, "", Nothing)
                    dt.Rows.Add(dr)
                End If
            Next

            ' This second save writes the refreshed counts and any newly added rows.
            da.Update(dt)
        End Using

        Return True
    End Function

#Region "Add Files"


    Public Async Function ChangeTableSchemaAsync(TableName As String, NewSchemaVersion As enumSchemaVersion,
                                         prog As IProgress(Of clsProgress), ct As Threading.CancellationToken) As Task(Of Boolean)
        Dim UseInsertInto As Boolean = True
        Dim sw As New Stopwatch
        sw.Start()
        Try
            ' Returns True without changes for tables that are neither support nor data tables, or
            ' that already have the target version.
            If (Not IsSupportTable(TableName) AndAlso Not IsDataTable(TableName)) OrElse
               GetSchemaVersion(TableName, enumTableTypes.Othr_) = NewSchemaVersion Then Return True

            If UseInsertInto Then
                prog.Report(New clsProgress($"Changing table ({TableName}) schema from {GetSchemaVersion(TableName, enumTableTypes.Othr_).ToFmt} to {NewSchemaVersion.ToFmt}..."))

                Dim TempTableName As String = $"{TempPrefix}{TableName}"

                ' delete old temp versions of the table
                Await DeleteTableAsync(TempTableName, False)
                ' create the new table with the new schema, using the template to guide the creation
                Await CreateTableAsync(GetTableType(TableName), TempTableName, NewSchemaVersion, "")
                ' clear the new table
                Await DB.ExecuteNonQueryAsync($"DELETE FROM {TempTableName}")

                ' insert into the new table from the old table (the columns should automatically align where the names match)
                If Await InsertIntoAsync(TableName, TempTableName, ct) Then
                    ' The original is dropped only after the copy succeeds; if the copy fails,
                    ' only the temp table is removed and the original is left untouched.
                    Await DeleteTableAsync(TableName, False)
                    Await RenameTableAsync(TempTableName, TableName)
                    Return True
                Else
                    Await DeleteTableAsync(TempTableName, False)
                    Return False
                End If
            End If

            ' Brute force was for conversions across GeoPackage schemas, which enumSchemaVersion doesn't have.
            Dim useBruteForce = False
            If useBruteForce Then
                If Not Await DB.ChangeTableSchemaBruteForceAsync(TableName, GetTableTemplate(TableName, NewSchemaVersion), prog, ct) Then Return False
            Else
                If Not Await DB.ChangeTableSchemaAsync(TableName, GetTableTemplate(TableName, NewSchemaVersion), prog, ct) Then Return False
            End If
            Return True
        Finally
            ' This runs on every exit, including early returns and exceptions, so the progress
            ' display is always cleared; prog must not be null.
            prog.Report(Nothing)
        End Try

    End Function


#End Region

End Class
