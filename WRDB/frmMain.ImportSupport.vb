' Part of the main form that loads support-table records into the project, prepares the import
' validator, and offers a command for filling gaps in data. ImportSupport counts the records
' waiting in one text file per table type under the import's temporary folder. It then asks the
' user whether to replace, append only or skip, imports each table that has records, and writes a
' journal entry for each. InitializeImportAsync loads valid-value lists and PCode limits into the
' import object. The gap-filling command runs a dialog on the active table and then refreshes open
' forms.
Imports System.ComponentModel.Design
Imports System.Data.Common
Imports System.Drawing.Design
Imports System.IO
Imports System.Net.Mail
Imports System.Reflection
Imports System.Text
Imports DotSpatial.Data
Imports Microsoft.VisualBasic.FileIO
Imports Microsoft.VisualBasic.Logging
Imports Microsoft.Web.WebView2.Core
Imports OfficeOpenXml
Imports ZedGraph
Imports WRDB.Controls
Imports WRDB.Data
Imports WRDB.Download
Imports WRDB.Gis
Imports WRDB.Graph

Partial Public Class frmMain
    Inherits Form

    ''' <summary>
    ''' Returns False when no records are found or any table import fails. Returns True when every
    ''' table imports or the user cancels.
    ''' </summary>
    Private Async Function ImportSupport(WRDBImport As clsWRDBImport, prog As IProgress(Of clsProgress), ct As Threading.CancellationToken) As Task(Of Boolean)

        With WRDBImport

            ' Indexed directly by the table-type enum value, so it is sized up to Agencies, the
            ' last type processed.
            Dim importCount(clsProject.enumTableTypes.Agencies) As Integer

            Dim recs As Integer = 0
            For tt As clsProject.enumTableTypes = clsProject.enumTableTypes.Stations To clsProject.enumTableTypes.Agencies
                Dim sr As New StreamReader(Path.Combine(.TempPath.Path, tt.ToString & ".txt"), System.Text.Encoding.UTF8)
                importCount(tt) = 0
                Dim line As String = Await sr.ReadLineAsync
                ' Counting stops at the first blank line, so lines after a blank are not counted.
                Do Until line Is Nothing OrElse line = ""
                    importCount(tt) += 1
                    recs += 1
                    prog.Report(New clsProgress($"Importing records from {tt.ToString}.txt; Records imported: {recs:N0}", False))
                    line = Await sr.ReadLineAsync
                Loop

                sr.Close() : sr.Dispose()
                ' One line per file is left out of the counts; for example, a file with 11
                ' non-blank lines gives 10 records for that table.
                importCount(tt) -= 1
                recs -= 1
            Next

            If recs = 0 Then Return False

            Dim result As DialogResult = MessageBox.Show(($"A total of {recs:N0} records are now available for processing for one or more Support tables.\n\n" &
                                    "\t\b Click 'Yes' to append new and replace existing records in all affected Support tables.\n" &
                                    "\t\b Click 'No' to only append new records without overwriting existing records.\n" &
                                    "\t\b Click 'Cancel' to skip all Support table updates.").ToFmt,
                                     "Import Support Records", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
            ' Cancel skips every table yet still reports success to the caller.
            If result = DialogResult.Cancel Then Return True

            For tt As clsProject.enumTableTypes = clsProject.enumTableTypes.Stations To clsProject.enumTableTypes.Agencies
                ' Tables with no counted records are neither imported nor journaled. Answering No
                ' passes True as the append-only flag, and the first failed table stops the
                ' remaining ones.
                If importCount(tt) > 0 Then

                    'update Support table
                    If Await project.ImportTableAsync(tt.ToString,
                                              Path.Combine(.TempPath.Path, tt.ToString & ".txt"),
                                              True,
                                              result = DialogResult.No,
                                              prog, ct) = False Then Return False
                    ' The journal logs the counted lines, not a figure returned by the import.
                    frmJournal.AddJournalEntry(project, tt.ToString, frmJournal.enumJournalEntry.Import, importCount(tt), "", "", "", DateTime.MinValue, True)

                End If
            Next

        End With

        Return True

    End Function

    ''' <summary>
    ''' When AllSupportTables is False, the Stations and PCodes valid lists are not set, but PCode
    ''' limits are still loaded.
    ''' </summary>
    Friend Async Function InitializeImportAsync(WRDBImport As clsWRDBImport, AllSupportTables As Boolean) As Task(Of Boolean)

        Using cts As New CancellationTokenSourceEx(Cancellation)

            With WRDBImport

                For tt As clsProject.enumTableTypes = clsProject.enumTableTypes.Stations To clsProject.enumTableTypes.ConvGrp
                    If (AllSupportTables = False AndAlso (tt = clsProject.enumTableTypes.Stations OrElse tt = clsProject.enumTableTypes.PCodes)) Then Continue For
                    ' Choose is one-based, so a table type whose numeric value is n picks the nth
                    ' choice. The list must follow the enumTableTypes order, with the first two
                    ' positions as unused fillers.
                    Dim tn As clsWRDBImport.enumTables = Choose(tt, 0, 0,
                                                                clsWRDBImport.enumTables.tStationTable,
                                                                clsWRDBImport.enumTables.tPCodeTable,
                                                                clsWRDBImport.enumTables.tCCodeTable,
                                                                clsWRDBImport.enumTables.tRCodeTable,
                                                                clsWRDBImport.enumTables.tQCodeTable,
                                                                clsWRDBImport.enumTables.tBranchTable,
                                                                clsWRDBImport.enumTables.tStationGroupTable,
                                                                clsWRDBImport.enumTables.tPCodeGroupTable,
                                                                clsWRDBImport.enumTables.tConvGroupTable,
                                                                clsWRDBImport.enumTables.tAgencyTable)
                    .SetValidList(tn, Await GetValidList(tt, prog))
                Next

                'set valid PCodes
                Dim conn As DbConnection = project.DB.CreateConnection
                Using conn
                    Await conn.OpenAsync()
                    Using dbRead As DbDataReader = Await project.DB.ExecuteReaderAsync($"SELECT PCodes.PCode,PCodes.Min_Limit,PCodes.Max_Limit FROM {project.FullTableName(clsProject.enumTableTypes.PCodes)} PCodes ORDER BY PCodes.PCode", conn)
                        If dbRead IsNot Nothing Then
                            ' Only the row reads observe the cancellation token; opening the
                            ' connection and running the query do not.
                            Do While Await dbRead.ReadAsync(cts.Token)
                                Dim PCode As String = TestNull(dbRead.GetValue(0), "")
                                ' A null Min_Limit or Max_Limit becomes Double.MinValue or
                                ' Double.MaxValue, so a missing limit leaves that side unbounded.
                                ' Rows with a blank PCode are skipped.
                                If PCode <> "" Then .SetValidPCodeLimits(PCode, TestNull(dbRead.GetValue(1), Double.MinValue), TestNull(dbRead.GetValue(2), Double.MaxValue))
                            Loop
                        End If
                    End Using
                End Using

            End With

            ' Brings the main form back to the front before reporting success.
            Me.Activate()
            Return True

        End Using

    End Function

    Private Async Sub mnuCalcMissing_Click(sender As Object, e As EventArgs) Handles mnuCalcMissing.Click

        ' Answering Cancel exits before the schema check and before any data is touched.
        If WarningMsg("This tool will examine the entire table (not just the selected data) to search for gaps in the " &
                      "record and automatically interpolate or extrapolate the missing values.\n\n" &
                      "Do you want to continue?", "", Nothing, False, "WRDB Warning") = DialogResult.Cancel Then Exit Sub

        If Await CheckDataTableSchemaAsync(ActiveTableName, prog) = False Then Exit Sub

        ' The dialog runs modally on the whole active table and is disposed as soon as it closes.
        With New frmCalcMissing(project, ActiveTableName, prog)
            .ShowDialogEx(Me)
            .Dispose()
        End With

        ' The dialog may have changed the table, so every open form is refreshed before the
        ' selected-records browser is closed.
        Await RefreshAllFormsAsync(prog)
        If ActiveBrowser IsNot Nothing Then ActiveBrowser.CloseSelectedRecordsBrowser()

    End Sub

End Class
