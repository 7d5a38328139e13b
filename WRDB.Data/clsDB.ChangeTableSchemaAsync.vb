' Brings an existing table's columns into line with a template DataTable, altering it in place
' where the database allows and otherwise rebuilding it by export, drop, create and import. The
' in-place path drops columns the template lacks, changes columns whose length differs, adds new
' ones, then adds a RecID primary key if the column exists without one. Cases it cannot handle
' with ALTER (SQLite, an indexed column, the Tracking table) hand off to the rebuild method, which
' works from the table as it stands at that moment. Schema is reset before and after the changes,
' and both paths finish by updating the table's record time stamp.
Imports System.Threading

Imports BMD2Net

Imports CsvReader

Imports Oracle.ManagedDataAccess.Client

Imports WRDB.Data.ConnectionExtensions
Imports System.Collections.Concurrent
Imports System.Data.Common
Imports WRDB.Data.DbCommandExtensions
Imports WRDB.Data.DbDataReaderExtensions
Imports System.IO
Imports System.Net.Http
Imports System.Security.Cryptography

Partial Public MustInherit Class clsDB

	Implements IDisposable

#Region "Methods"

	''' <summary>
	''' Returns True without doing anything when the table is absent; otherwise it returns the time
	''' stamp update's result, or the rebuild's result when it hands off.
	''' </summary>
	Public Async Function ChangeTableSchemaAsync(TableName As String, dtTemplate As DataTable, Optional prog As IProgress(Of clsProgress) = Nothing, Optional ct As CancellationToken = Nothing) As Task(Of Boolean)

		If Not Await TableExistsAsync(TableName) Then Return True
		ResetSchema()

		'Get the list of columns from the database and the template table
		Dim lstColDB As Dictionary(Of String, Integer) = Await GetColumnsAsync(TableName)
		Dim lstColTemplate As New Dictionary(Of String, Integer)
		For i = 0 To dtTemplate.Columns.Count - 1
			' Keys are upper-cased column names and values the template MaxLength, -1 meaning no
			' limit; two template columns differing only in case would make Add throw.
			lstColTemplate.Add(dtTemplate.Columns(i).ColumnName.ToUpper(), dtTemplate.Columns(i).MaxLength)
		Next

		'Check for changed columns and delete any that need to change
		For Each KeyName In lstColDB.Keys
			' Database columns found in the template are kept here; their lengths are handled in
			' the second pass.
			If lstColTemplate.ContainsKey(RemoveBrackets(KeyName)) Then Continue For
			Dim lstIndx = Await GetIndexListAsync(TableName)
			' An indexed column or the Tracking table is not dropped in place; the whole table is
			' rebuilt instead and nothing after this runs.
			If lstIndx.Contains(KeyName) Or TableName = "Tracking" Then
				Return Await ChangeTableSchemaBruteForceAsync(TableName, dtTemplate, prog, ct)
			End If
			Dim strSQL As String = ""
			Select Case DatabaseType
				Case enumDBType.Oracle
					strSQL = "ALTER TABLE {0} DROP ({1})"
				Case enumDBType.SQLite
					Return Await ChangeTableSchemaBruteForceAsync(TableName, dtTemplate, prog, ct)
				Case enumDBType.SQL_Server, enumDBType.PostgreSQL
					strSQL = "ALTER TABLE {0} DROP COLUMN {1}"
				Case Else
					strSQL = "ALTER TABLE {0} DROP {1}"
			End Select
			Dim Cmd As String = String.Format(strSQL, FullTableName(TableName), KeyName)
			Dim lngRes As Integer = Await ExecuteNonQueryAsync(Cmd, ct)
			' Only the CantAlterTable code is treated as failure; other return values pass
			' through.
			If lngRes = enumExecuteErrors.CantAlterTable Then Throw New DbSqlException("An error occurred while trying to upgrade the table.", Cmd)
			ct.ThrowIfCancellationRequested
		Next

		'Add missing columns
		Dim lstAddCol As List(Of String) = SQLGetFieldList(dtTemplate)
		' Matches template columns to database columns case-insensitively. For example, template
		' Station with MaxLength 20 against a database length of 10 becomes "~" plus its
		' definition (alter). An equal length or MaxLength -1 becomes "" (skip), and unmatched
		' columns keep their definition (add). This relies on lstAddCol holding one entry per
		' template column in the same order.
		For i = 0 To dtTemplate.Columns.Count - 1
			For Each strCol As String In lstColDB.Keys
				If dtTemplate.Columns(i).ColumnName.Equals(RemoveBrackets(strCol), StringComparison.OrdinalIgnoreCase) Then
					If dtTemplate.Columns(i).MaxLength <> -1 AndAlso dtTemplate.Columns(i).MaxLength <> lstColDB(strCol) Then
						lstAddCol(i) = "~" & lstAddCol(i)
					Else
						lstAddCol(i) = ""
					End If
					Exit For
				End If
			Next
		Next

		For Each strCol As String In lstAddCol
			Dim strSQL As String = ""
			If strCol.StartsWith("~") Then
				Select Case DatabaseType
					Case enumDBType.Oracle
						' Any index on the column is dropped before its length changes; the name
						' is the first word of the definition with the marker and brackets
						' removed.
						Await DropIndexAsync(TableName, RemoveBrackets(strCol.Replace("~", "").Split(" ")(0)))
						strSQL = "ALTER TABLE {0} MODIFY ({1})"
					Case enumDBType.SQLite
						' Columns added earlier in this loop are already in place when the rebuild
						' starts from the current table.
						Return Await ChangeTableSchemaBruteForceAsync(TableName, dtTemplate, prog, ct)
					Case Else
						Await DropIndexAsync(TableName, RemoveBrackets(strCol.Replace("~", "").Split(" ")(0)))
						strSQL = "ALTER TABLE {0} ALTER COLUMN {1}"
				End Select
				Dim Cmd As String = String.Format(strSQL, FullTableName(TableName), strCol.Replace("~", ""))
				Dim lngRes As Integer = Await ExecuteNonQueryAsync(Cmd, ct)
				If lngRes = enumExecuteErrors.CantAlterTable Then Throw New DbSqlException("An error occurred while trying to change the column length.", Cmd, LastException)
			ElseIf strCol = "" Then
				'Do Nothing
			Else
				Select Case DatabaseType
					Case enumDBType.Oracle
						strSQL = "ALTER TABLE {0} ADD ({1})"
					Case enumDBType.SQLite
						strSQL = "ALTER TABLE {0} ADD COLUMN {1}"
					Case Else
						strSQL = "ALTER TABLE {0} ADD {1}"
				End Select
				Dim Cmd As String = String.Format(strSQL, FullTableName(TableName), strCol)
				Dim lngRes As Integer = Await ExecuteNonQueryAsync(Cmd, ct)
				If lngRes = enumExecuteErrors.CantAlterTable Then Throw New DbSqlException("An error occurred while trying to add the column.", Cmd, LastException)
			End If
			ct.ThrowIfCancellationRequested
		Next

		' The column list is checked for upper-case RECID while the key check passes RecID.
		If GetColumnList(TableName).Contains("RECID") AndAlso Not IsColumnPrimaryKey(TableName, "RecID") Then
			Await AddPrimaryKeyAsync(TableName, "RecID", dtTemplate, prog, ct)
		End If

		ResetSchema()
		Return Await UpdateRecordTimeStampAsync(TableName)
	End Function

	Public Async Function ChangeTableSchemaBruteForceAsync(TableName As String, dtTemplate As DataTable, Optional prog As IProgress(Of clsProgress) = Nothing, Optional ct As CancellationToken = Nothing) As Task(Of Boolean)

		Using tmp As New clsTempPath
			Dim FilePath As String = IO.Path.Combine(tmp.Path, TableName & ".txt")
			' An export failure returns False before anything is dropped, leaving the table as it
			' was.
			If Not Await ExportTableAsync(TableName, FilePath, "", prog:=prog, ct:=ct) Then Return False
			' Once the table is dropped the export is its only copy, and the temporary folder goes when
			' this block ends, so a copy is kept in the WRDB folder until the import has succeeded.
			Dim KeptFile As String = IO.Path.Combine(WRDBPath(), $"{TableName} {Now:yyyyMMdd-HHmmss}.txt")
			IO.File.Copy(FilePath, KeptFile)
			Await DropTableAsync(TableName)
			' If creation or import fails, False is returned and the kept copy is left in the WRDB
			' folder.
			If Not Await CreateTableAsync(TableName, dtTemplate) Then Return False
			' Reset so the schema used by the import comes from the newly created table.
			ResetSchema()
			Dim blnRes As Boolean = Await ImportTableAsync(TableName, FilePath, dtTemplate, prog:=prog, ct:=ct)
			If Not blnRes Then Return blnRes
			IO.File.Delete(KeptFile)
			Return Await UpdateRecordTimeStampAsync(TableName)
		End Using
	End Function

#End Region

#Region "Pseudo Abstract Functions"

	''' <summary>
	''' Alternate tables always count as existing, and a database without view support reports
	''' False. Otherwise the name is normalized through TableName and Proper before being looked up
	''' in the view list.
	''' </summary>
	Public Overridable Async Function ViewExistsAsync(ViewName As String) As Task(Of Boolean)
		If IsAlternateTable(ViewName) Then Return True
		If Not SupportsViews() Then Return False
		Return (Await GetViewListAsync()).Contains(Proper(TableName(ViewName)))
	End Function

#End Region

End Class
