' Checks a table's unique columns for duplicates, removes owner records for the report and
' external data settings, and copies tables. CopyTableAsync takes one of two routes. A full copy
' inside this project creates the destination from the source and appends rows inside the
' database. Otherwise the source, which may belong to another project, is exported to a text file
' and imported into a destination that is first dropped, emptied or renamed around an existing
' table.
Option Strict On
Imports System.Data.Common
Imports System.IO
Imports System.Runtime.CompilerServices
Imports System.Threading
Imports CsvHelper
Imports CsvHelper.Configuration
Imports CsvHelper.Configuration.Attributes
Imports Ookii.Dialogs.WinForms
Imports Oracle.ManagedDataAccess.Client
Partial Public Class clsProject : Implements IDisposable
  ''' <summary>
  ''' Returns the comma-joined unique columns, other than RecID, when their stored values are not
  ''' actually distinct, or an empty string when there are no such columns or no duplicates.
  ''' </summary>
  Public Async Function CheckUniqueFields(Tablename As String) As Threading.Tasks.Task(Of String)
    Dim dt = GetTableTemplate(Tablename)
    Dim colnames As New List(Of String)
    For Each col As DataColumn In dt.Columns
      If col.Unique AndAlso col.ColumnName <> "RecID" Then colnames.Add(col.ColumnName)
    Next
    Dim uniquecolnames As String = ""
    If colnames.Count = 0 Then Return ""
    If colnames.Count = 1 Then
      uniquecolnames = colnames.Item(0)
    Else
      ' Several columns are counted together as distinct combinations of their values.
      uniquecolnames = String.Join(",", colnames)
    End If
    ' For one column the row count is compared with COUNT(DISTINCT col). For several columns a
    ' subquery counts distinct combinations, e.g. columns A,B on T gives SELECT COUNT(*) FROM
    ' (SELECT DISTINCT A,B FROM T) d.
    Dim distinctcount As String = If(colnames.Count = 1, $"COUNT(DISTINCT {uniquecolnames})", $"(SELECT COUNT(*) FROM (SELECT DISTINCT {uniquecolnames} FROM {Tablename}) d)")
    ' More rows than distinct values yields 1, meaning at least one duplicate.
    Dim duplicates As Boolean = CType(Await DB.ExecuteScalarAsync($"SELECT CASE WHEN COUNT(*) > {distinctcount} THEN 1 ELSE 0 END FROM {Tablename}"), Boolean)
    If duplicates Then
      Return $"{String.Join(",", colnames)}"
    Else
      dt = Nothing
      Return ""
    End If
  End Function


  ''' <summary>
  ''' Clean Database of unused tables
  ''' </summary>
  Public Async Function CleanDatabaseAsync() As Task(Of Boolean)
    ' Owner records are deleted only for settings that have a value.
    If Not String.IsNullOrEmpty(RptData) Then Await DeleteOwnerRecordsAsync(RptData)
    If Not String.IsNullOrEmpty(ExtData) Then Await DeleteOwnerRecordsAsync(ExtData)
    Return True
  End Function


  Public Async Function CopyTableAsync(DestTable As String, SourceTable As String, SourceProject As clsProject, Update As Boolean, OverwriteIfExists As Boolean, SQLString As String, prog As IProgress(Of clsProgress), ct As CancellationToken) As Task(Of Boolean)
    DestTable = DB.SQLGetValidTableName(DestTable)
    If DestTable = "" Then Return False
    Dim sourcetabletype As enumTableTypes = GetTableType(SourceTable)
    ' A full copy within this project needs no file round trip.
    If SourceProject Is Nothing And Update = False Then
      If Await DB.TableExistsAsync(DestTable) Then
        If OverwriteIfExists Then
          Await DeleteTableAsync(DestTable, True)
        Else
          ct.ThrowIfCancellationRequested()
          ' The suffix grows until the name is free, e.g. Sites, Sites_Copy, Sites_Copy_Copy.
          DestTable &= "_Copy"
          Do While Await DB.TableExistsAsync(DestTable)
            ct.ThrowIfCancellationRequested()
            DestTable &= "_Copy"
          Loop
        End If
      End If
      ' The name returned by CreateTableAsync replaces the requested one, and an empty result
      ' aborts the copy.
      DestTable = Await CreateTableAsync(sourcetabletype, DestTable, enumSchemaVersion.Unknown, SourceTable)
      If DestTable = "" Then Return False
      UpdateTrackingRecord(DestTable, 0, GetRecordCount(DestTable, "") <> 0, -1)
      Return Await DB.AppendTableAsync(DestTable, SourceTable, ct)
    End If
    Using temp As New clsTempPath
      Dim sourcefilename As String = Path.Combine(temp.Path, $"{SourceTable}.txt")

      If SourceProject Is Nothing Then
        SourceProject = Me
      End If
      ' Exporting through SourceProject lets rows come from another project while the import
      ' writes into this one.
      If Not Await SourceProject.ExportTableAsync(SourceTable, sourcefilename, SQLString, prog, ct, False) Then Return False
      Dim deletedest = Update = False
      If deletedest Then
        If Await DB.TableExistsAsync(DestTable) Then
          If OverwriteIfExists Or IsSupportTable(DestTable) Then
            ' Without permission to drop tables, only the rows are deleted, so the existing table
            ' is reused.
            If HasTablePermissions Then
              Await DeleteTableAsync(DestTable, True)
            Else
              Dim recs = Await DB.ExecuteNonQueryAsync($"DELETE FROM {FullTableName(DestTable)}", ct)
              If recs = enumNonQueryExceptions.SQLCommandException Then Return False
            End If
          Else
            ct.ThrowIfCancellationRequested()
            ' The prefix repeats until the name is free, e.g. Copy_of_Sites,
            ' Copy_of_Copy_of_Sites.
            DestTable = "Copy_of_" & DestTable
            Do While Await DB.TableExistsAsync(DestTable)
              ct.ThrowIfCancellationRequested()
              DestTable = "Copy_of_" & DestTable
            Loop
          End If
        End If
      End If
      'If we are deleting the destination table then we are creating a fresh copy
      ct.ThrowIfCancellationRequested()
      If Await DB.TableExistsAsync(DestTable) = False Then
        DestTable = Await CreateTableAsync(sourcetabletype, DestTable, enumSchemaVersion.Unknown, "")
      End If
      If DestTable = "" Then Return False
      Return Await ImportTableAsync(DestTable, sourcefilename, Update, False, prog, ct)
    End Using
  End Function


End Class
