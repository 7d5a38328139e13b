' Imports downloaded data or a chosen file into the project's active table, then refreshes the
' grid, updates the tracking record and adds a journal entry. The download path loads the
' stations, parameter codes, agencies and validation tables from the temporary folder before the
' data file. The file path first checks the data and support table schemas, and writes nothing
' until the user accepts a preview. Both paths clear the journal description when they finish, and
' each uses a cancellation source built from the form's own.
Imports System.Data.Common
Imports WRDB.Download
Imports WRDB.Data
Imports WRDB.Graph
Imports WRDB.Controls
Imports System.ComponentModel
Imports WRDBReports
Imports ZedGraph
Imports Microsoft.Web.WebView2.Core
Imports WRDB.Reports
Imports WRDB.Gis
Imports WRDB.Webmap
Imports System.IO.Compression
Imports System.Net.Http
Imports System.Speech.Synthesis
Imports System.IO.Pipes
Imports Microsoft.WindowsAPICodePack.Shell

Partial Public Class frmMain
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Returns True even when the user closes the download dialog or declines the confirmation;
	''' only an exception keeps it from returning True.
	''' </summary>
	Private Async Function ImportDownload() As Task(Of Boolean)
		Using Cancellation As New CancellationTokenSourceEx(Me.Cancellation)
			' The downloaded text files live in this temporary folder, which is disposed after the
			' download form closes.
			Using tmp As New clsTempPath
				Using frmDownload As New Download.frmDownload(Project, tmp.Path)
					If frmDownload.ShowDialogEx(Me) = System.Windows.Forms.DialogResult.OK Then
						If (WRDB.Data.modCommon.WarningMsg(String.Format("Do you want to import and append the {0} stations, {1} parameter codes, and {2:N0} data observations just downloaded?", frmDownload.StationCount, frmDownload.PCodeCount, frmDownload.DataCount))) = Windows.Forms.DialogResult.OK Then
							'Do the import
							Await Project.ImportTableAsync("Stations", IO.Path.Combine(tmp.Path, "Stations.txt"), True, True, Me.prog, Cancellation.Token)
							' Support tables are imported before the data file, each with the same
							' flags, while the data file passes False as its fourth argument.
							Await Project.ImportTableAsync("PCodes", IO.Path.Combine(tmp.Path, "PCodes.txt"), True, True, Me.prog, Cancellation.Token)
							Await Project.ImportTableAsync("Agencies", IO.Path.Combine(tmp.Path, "Agencies.txt"), True, True, Me.prog, Cancellation.Token)
							Await Project.ImportTableAsync("Validation", IO.Path.Combine(tmp.Path, "Validation.txt"), True, True, Me.prog, Cancellation.Token)
							' The row count is taken before the data import so the journal can log
							' the difference; for example, 1,000 rows before and 1,250 after
							' records 250.
							Dim Count = Project.GetRecordCount(ActiveTableName)
							Await Project.ImportTableAsync(ActiveBrowser.TableName, IO.Path.Combine(tmp.Path, "Data.txt"), True, False, Me.prog, Cancellation.Token)
							Await ActiveBrowser.FillGridAsync()
							Project.UpdateTrackingRecord(ActiveTableName, Count, True)
							Dim Description = String.Format("Date Range: {0:d}-{1:d}; Source: {2}; No. Stations: {3}; No. Parms: {4}; No. Series: {5}", frmDownload.dtStart.Value, frmDownload.dtEnd.Value, frmDownload.lstDataSource.Text, frmDownload.lvStations.CheckedItems.Count, frmDownload.lvParameters.CheckedItems.Count, frmDownload.lvSeries.CheckedItems.Count)
							frmJournal.AddJournalEntry(Project, ActiveTableName, frmJournal.enumJournalEntry.Download, Project.GetRecordCount(ActiveTableName) - Count, , Description)
						End If
					End If
				End Using
			End Using
			frmJournal.ClearJournalDescription()
			Return True
		End Using
	End Function

	''' <summary>
	''' Returns False if a schema or support table check fails or an exception is caught, and True
	''' otherwise, including when the preview is rejected.
	''' </summary>
	Friend Async Function ImportFile(FileName As String, prog As IProgress(Of clsProgress)) As Task(Of Boolean)
		Using Cancellation As New CancellationTokenSourceEx(Me.Cancellation)
			Dim import As clsWRDBImport = Nothing
			Try
				prog.Report(New clsProgress("Initializing..."))
				If Not Await CheckDataTableSchemaAsync(ActiveTableName, prog) Then Return False
				EnableMenus(False)
				prog.Report(New clsProgress("Initializing import"))
				If Await CheckSupportTablesExistAsync(prog) = False Then Return False
				If Not Await CheckSupportTableSchemasAsync(prog) Then Return False
				Using newImport As New clsWRDBImport(PrintDoc, Project)
					import = newImport
					Await InitializeImportAsync(newImport, True)
					import.ImportFilename = FileName
					Await import.SetDataSourceAsync(prog, Cancellation.Token)
					prog.Report(Nothing)
					' Nothing is written unless the preview returns True; a backup is made first
					' only if the import asks for one.
					If Await import.ShowPreview(Me, prog, Cancellation.Token) Then
						If import.BackupFirst Then Await EditBackup()
						If Await Project.ImportTableAsync(ActiveTableName, import.DataTable, True, False, prog, Cancellation.Token) Then
							Await ActiveBrowser.FillGridAsync()
							Await ActiveBrowser.CheckRecordOwnership
							' Unlike the download path, which passes the count taken before
							' importing, this passes the count after the import.
							Project.UpdateTrackingRecord(ActiveTableName, Project.GetRecordCount(ActiveTableName), True)
							frmJournal.AddJournalEntry(Project, ActiveTableName, frmJournal.enumJournalEntry.Import, import.NumRecordsImported, import.JournalDescription, import.ImportFilename)
							modSettings.ApplicationSettings.ResetEditTime()
						End If
						' Runs whenever the preview was accepted, even if the table import
						' returned False.
						If import.ValidateSupport Then
							Await ImportSupport(newImport, prog, Cancellation.Token)
						End If
					End If
					Return True
				End Using
			Catch ex As WRDB.Data.DbSqlException
				' Shows both the database error's message and its inner exception's message.
				WRDB.Data.modCommon.WarningMsg($"The following error occurred:\n\n{ex.Message}\n\nThe detailed message was:\n\n{ex.InnerException.Message}")
				Return False
			Catch ex As Exception
				frmError.ErrorMsg("", ex, Project)
				Return False
			Finally
				' Runs on every exit, including the early returns, so menus are re-enabled and the
				' progress display is cleared even after a failed check.
				frmJournal.ClearJournalDescription()
				If Not ActiveBrowser Is Nothing Then ActiveBrowser.CloseSelectedRecordsBrowser()
				EnableMenus(True)
				prog.Report(Nothing)
				Me.Activate()
			End Try
		End Using
	End Function

End Class
