Imports System.Data.OleDb
Imports System.IO
Imports System.Net.Security
Imports System.Threading
Imports Microsoft.SqlServer.Management.SqlParser.Parser
Imports Microsoft.VisualBasic.FileIO
Imports Ookii.Dialogs.WinForms

Partial Public Class clsProject
	Implements IDisposable

	''' <summary>
	''' Replaces a working table in the current project from a 
	''' working table in a source project, which defaults to the 
	''' current project if none is specified. DestTable and 
	''' SourceTable can be either logical or actual names for 
	''' the tables (i.e., "Stations" or the UUID of the table). 
	''' Copies either the entire source table or just the records 
	''' belonging to a particular owner.
	''' </summary>
	Public Async Function CopyWorkingTableAsync(DestTable As String, SourceTable As String,
												SourceProject As clsProject, Update As Boolean,
												OverwriteIfExists As Boolean, AutoRename As Boolean,
												OwnerName As String, prog As IProgress(Of clsProgress),
												ct As CancellationToken) As Task(Of Boolean)

		'Initialize the destination table name with a valid table name
		DestTable = DB.SQLGetValidTableName(DestTable)
		' An empty name means no valid table name could be formed, so nothing is copied.
		If DestTable = "" Then Return False

		'Get the TableType for the source table
		Dim SourceTableType As enumTableTypes = GetTableType(SourceTable)

		'If we are overwriting, not updating an existing table, check to 
		'see if the destination table exists and, if so, either delete it if 
		'we're told to overwrite, or increment the destination name if we 
		'are not updating or overwriting that table. Note that if we are performing
		'an update we need to skip this step.
		If SourceProject Is Nothing And Not Update Then
			' This branch runs only when there is no source project and no update is requested.
			' When Update is True, execution falls to the export/import branch, which defaults the
			' source project to this one.
			If Await DB.TableExistsAsync(DestTable) Then
				If OverwriteIfExists Then
					Await DeleteTableAsync(DestTable, True)
				Else
					' The prefix is added again until the name is free. For example, if both
					' "Stations" and "Copy_of_Stations" exist, the result is
					' "Copy_of_Copy_of_Stations".
					DestTable = "Copy_of_" & DestTable
					Do While Await DB.TableExistsAsync(DestTable)
						DestTable = "Copy_of_" & DestTable  'keep appending "Copy_of_" to the DestTable until it has a unique name
					Loop
				End If
			End If

			'Recreate the destination table with valid schema
			DestTable = Await CreateTableAsync(SourceTableType, DestTable)
			If DestTable = "" Then Return False

			'If this is not a Replace or Update project, then the source
			'table will be written in the current table 
			UpdateTrackingRecord(DestTable, GetRecordCount(DestTable), True)

			'Now copy the source table to the destination table such that owner names written 
			'by the source project are preserved in the destination table
			If Await DB.AppendTableAsync(DestTable, SourceTable, ct) Then
				'We're done, unless we're not replacing the 
				'owner name, in which case we have to delete any
				'record not written by the owner initializing the
				'project.

				'If OwnerName is not empty, delete all rows that
				'were not written by OwnerName
				If String.IsNullOrEmpty(OwnerName) = False Then
					' Quotes are doubled so that an owner such as O'Neil becomes 'O''Neil'. Rows
					' with a NULL OWNER survive, because comparing NULL with <> is never true.
					' Only a SQLCommandException result counts as failure.
					If (Await DB.ExecuteNonQueryAsync(
						$"DELETE FROM {FullTableName(DestTable)} WHERE OWNER<>'{OwnerName.Replace("'", "''")}'", ct)) = enumNonQueryExceptions.SQLCommandException Then
						Return False
					End If
				End If
			Else
				Return False
			End If
		Else
			'If we have a source project, export the source table to the temporary location
			'TempTablePath provides a randomly named folder that we can export and 
			'delete without worrying about side effects
			Const SRCEXT As String = ".txt"
			' Disposing the temporary path ends the life of the export file, including on every
			' early Return inside this block.
			Using Dir As New clsTempPath
				Dim TempFile As String = Path.Combine(Dir.Path, $"{SourceTable}{SRCEXT}")

				'If SourceProject is not given, use the current project
				If SourceProject Is Nothing Then SourceProject = Me
				' The owner filter query is passed only when OwnerName is given.
				If Await SourceProject.ExportTableAsync(
					SourceTable, TempFile, If(String.IsNullOrEmpty(OwnerName), "", $"SELECT * FROM {SourceTable} WHERE OWNER='{OwnerName.Replace("'", "''")}'"),
					prog, ct, False) = False Then Return False

				'When not updating, check whether the destination table already exists
				Dim UpdateTable As Boolean = Not Update AndAlso Await DB.TableExistsAsync(DestTable)

				'If we have an existing table and we are not updating, delete the table if it
				'exists and we are allowed to overwrite. If we are not allowed to overwrite,
				'increment the destination table name until we come to an nonexistent name
				If UpdateTable AndAlso OverwriteIfExists Then
					' Without table permissions the table is emptied rather than dropped. It then
					' still exists, so it is not recreated below.
					If HasTablePermissions Then
						Await DeleteTableAsync(DestTable, True)
					Else
						If Await DB.ExecuteNonQueryAsync($"DELETE FROM {FullTableName(DestTable)}", ct) = enumNonQueryExceptions.SQLCommandException Then Return False
					End If
				ElseIf UpdateTable Then
					DestTable = "Copy_of_" & DestTable
					Do While Await DB.TableExistsAsync(DestTable)
						DestTable = "Copy_of_" & DestTable
					Loop
				End If

				'If we have deleted a table  or the table didn't exist we need to recreate it
				If Await DB.TableExistsAsync(DestTable) = False Then
					'Recreate the destination table with valid schema and get the destination
					'table name
					DestTable = Await CreateTableAsync(SourceTableType, DestTable)
				End If
				' CreateTableAsync returns an empty string on failure.
				If DestTable = "" Then Return False

				'Import the temporary file into the table specified at the start of
				'this method and return success or failure
				Return Await ImportTableAsync(DestTable, TempFile, Update, False, prog, ct)

			End Using

		End If

		' Reached only from the first branch, after a successful append and owner filter.
		Return True
	End Function

	''' <summary>
	''' Creates all working database tables available to this project.
	''' </summary>
	Public Async Function CreateAllSupportTablesAsync() As Task(Of Boolean)

		'Loop through the working table type enumeration and create 
		'tables of that type in the project. Exit if we have an 
		'error returned from the create table function
		For TableType As enumTableTypes = enumTableTypes.Stations To enumTableTypes.Tracking
			' Covers every enum value from Stations through Tracking inclusive (Criteria, Journal and Tracking too), so it relies on
			' their numeric order. Existing tables are left untouched.
			If Await TableExistsAsync(TableType) = False Then
				If Await CreateTableAsync(TableType) = "" Then Return False
			End If
		Next

		Return True
	End Function

	''' <summary>
	''' Returns at most MaxRecords rows. An OwnerName filter keeps that owner's rows plus rows whose
	''' Owner is NULL.
	''' </summary>
	Public Overridable Async Function CreateDataTableTopAsync(TableName As String, MaxRecords As Integer,
														 Optional OwnerName As String = "",
														 Optional ct As CancellationToken = Nothing) As Task(Of DataTable)
		Dim WhereClause As String = IIf(OwnerName = "", "", "WHERE ")
		If OwnerName <> "" Then WhereClause &= $"(Owner = '{OwnerName.Replace("'", "''")}' OR Owner IS NULL)"
		' A name containing "SELECT " (in any case) is treated as a query and wrapped as a
		' subquery aliased Dta. Any other name is resolved through FullTableName.
		If TableName.ToUpper.Contains("SELECT ") Then
			TableName = $"({TableName})"
		Else
			TableName = FullTableName(TableName)
		End If
		Return Await DB.CreateDataTableTopAsync(
					   $"SELECT * FROM {TableName} Dta {WhereClause}", MaxRecords)
	End Function

	''' <summary>Creates a new, blank table of the specified type with the default table name for that type</summary>
	''' <returns>The name of the created table, or an empty string if failure</returns>
	Public Async Function CreateTableAsync(TableName As String,
										   Optional SchemaVersion As enumSchemaVersion = enumSchemaVersion.Unknown) As Task(Of String)
		' The table type is derived from the name before delegating to the typed overload.
		Return Await CreateTableAsync(GetTableType(TableName), TableName, SchemaVersion)
	End Function
End Class
