' Carries out the validate-records command on the main form and builds lookup value lists.
' Validation first checks the table schemas and the selection, offers to show records owned by
' other users, and counts the unvalidated records in the selection. After the user confirms, it
' runs the integrity and duplicate checks, marks every selected record validated and writes a
' journal entry with the owners and date ranges. One cancellation source is re-armed with the
' database command timeout before each long query. GetValidList separately reads the sorted
' distinct values of a lookup table's key column over its own connection.
Imports System.Data.Common
Imports WRDB.Controls
Imports WRDB.Data
Imports WRDB.Download
Imports WRDB.Graph
Imports WRDB.Reports

Partial Public Class frmMain
    Inherits Form

#Region "Edit: Validated Records"

    ''' <summary>
    ''' Returns False when a check fails or the user cancels. It returns True when nothing needs
    ''' validating, after a successful update, and also after the update returns the
    ''' SQLCommandException code and a warning is shown.
    ''' </summary>
    Private Async Function EditValidateNew(prog As IProgress(Of clsProgress)) As Task(Of Boolean)
        Using cancel As New CancellationTokenSourceEx(Cancellation)
            Dim proj = Project

            If Not Await CheckDataTableSchemaAsync(ActiveTableName, prog) Then Return False
            If Not Await CheckTableSchema("Tracking", prog) Then Return False
            If Not Await ConfirmSelectionAsync() Then Return False

            ' CancelAfter takes milliseconds, so a 30-second command timeout becomes 30000.
            ' Calling it again later restarts the timer for the next step.
            cancel.CancelAfter(Project.DB.CommandTimeout * 1000)
            ' Single quotes in the user name are doubled so the name stays inside the SQL literal.
            ' A nonzero count means the table holds records owned by other users.
            Dim ct As Object = Await proj.DB.ExecuteScalarAsync(String.Format("SELECT COUNT(*) FROM {0} WHERE Owner<>'{1}'", proj.DB.FullTableName(ActiveTableName), Replace(ApplicationSettings.UserName, "'", "''")), cancel.Token)
            ' The prompt appears only while Show All is off and other users' records exist.
            If Not mnuEditShowAll.Checked And ct <> 0 Then
                Select Case MessageBox.Show("Only records belonging to you are currently displayed and available for validation. Do you want to display all records regardless of ownership (so that they too can be validated) before continuing?",
                            "Validate Records", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Warning)
                    Case DialogResult.Yes
                        mnuEditShowAll.PerformClick()
                        ' The selection is rebuilt after the toggle so that the following count
                        ' includes the newly visible records.
                        Await ReselectDataAsync()
                    Case DialogResult.Cancel
                        Return False
                    Case DialogResult.No
                        'do nothing
                End Select
            End If

            prog.Report(New clsProgress("Checking for unvalidated records"))
            cancel.CancelAfter(Project.DB.CommandTimeout * 1000)
            ' A null Validated is counted as unvalidated because the <> test alone is never true
            ' for null in SQL.
            ct = Await proj.DB.ExecuteScalarAsync(String.Format("SELECT COUNT(*) FROM {0} Dta WHERE Dta.Validated<>{1} OR Dta.Validated IS NULL", Project.FullTableName(clsProject.SelectedData), proj.DB.SQLLogical(True)), cancel.Token)
            prog.Report(Nothing)
            If ct = 0 Then
                MessageBox.Show(String.Format("There are no unvalidated records in the current set of selected records from the Working table ({0}).", ActiveTableName), "Validate Records", MessageBoxButtons.OK, MessageBoxIcon.Error)
                proj = Nothing
                prog.Report(Nothing)
                Return True
            End If
            ' Choose is 1-based, so a DataCheckOption of 0 selects the first phrase and 2 selects
            ' the third.
            If MessageBox.Show(String.Format("There are {0:N0} unvalidated records in the current set of selected records from the Working table ({1}).\n\nBefore continuing, you should have already examined the records for correctness and reasonableness by reviewing the raw data, import logs, screening reports, graphs of the data.\n\nAre you sure you want to validate all selected records?\n\nNote: this project is currently configured to {2}.", ct, ActiveTableName, Choose(CInt(proj.DataCheckOption) + 1, "perform NO additional data checks", "additionally check data integrity", "additionally check data integrity and duplicates")).ToFmt, "Validate Records", MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = DialogResult.Cancel Then
                Return False
            End If

            If Not Await CheckDataIntegrity(False, prog) Then Return False
            If Not Await CheckDuplicatesAsync(ActiveTableName, prog) Then Return False

            cancel.CancelAfter(Project.DB.CommandTimeout * 1000)
            prog.Report(New clsProgress("Validating records"))
            Dim Owners As String = ""
            Dim dtMinDate As Date = Date.MaxValue
            Dim dtMaxDate As Date = Date.MinValue
            Dim dtMinCreateDate As Date = Date.MaxValue
            Dim dtMaxCreateDate As Date = Date.MinValue
            ' The query returns one row per owner of unvalidated selected records. The loop folds
            ' these rows into a comma-separated owner list (owners A and B give "A,B") and into
            ' overall minimum and maximum data and entry dates. A null owner becomes "???", and
            ' each null date falls back to a sentinel that never wins its comparison.
            For Each row In Await proj.DB.GetRecordListAsync($"SELECT 
    Dta.Owner, 
    MIN(Dta.Date_Time) AS MinDate, 
    MAX(Dta.Date_Time) AS MaxDate, 
    MIN(Dta.Create_Update) AS MinUpdate, 
    MAX(Dta.Create_Update) as MaxUpdate 
FROM 
    {Project.FullTableName(clsProject.SelectedData)} Dta 
WHERE 
    Dta.Validated<>{proj.DB.SQLLogical(True)} OR Dta.Validated IS NULL
GROUP BY 
    Dta.Owner")
                cancel.Token.ThrowIfCancellationRequested()
                Owners &= IIf(Owners = "", "", ",") & TestNull(row(0), "???")
                Dim d As Date
                d = TestNull(row(1), Date.MaxValue) : If d < dtMinDate Then dtMinDate = d
                d = TestNull(row(2), Date.MinValue) : If d > dtMaxDate Then dtMaxDate = d
                d = TestNull(row(3), Date.MaxValue) : If d < dtMinCreateDate Then dtMinCreateDate = d
                d = TestNull(row(4), Date.MinValue) : If d > dtMaxCreateDate Then dtMaxCreateDate = d
            Next
            Dim journal As String = $"Owners: {Owners}; Data Range: {dtMinDate:d}{DashSeparator}{dtMaxDate:d}; Entry Range: {dtMinCreateDate:d}{DashSeparator}{dtMaxCreateDate:d}"
            ' Rows are matched by RecID from the selected set, so selected rows that were already
            ' validated are set again. ret is the number of affected rows and is used in the final
            ' message, while the journal records ct, the earlier unvalidated count.
            Dim ret As Integer = Await proj.DB.ExecuteNonQueryAsync($"UPDATE {proj.FullTableName(ActiveTableName)} SET Validated={proj.DB.SQLLogical(True)} WHERE RecID IN (SELECT RecID FROM {Project.FullTableName(clsProject.SelectedData)})", cancel.Token)
            If ret = clsProject.enumNonQueryExceptions.SQLCommandException Then
                WarningMsg($"Unable to validate records. The error message was: {proj.DB.LastException.Message}", "", Nothing, False, "WRDB Warning")
            Else
                ' Open forms and the grid are refreshed before the journal entry so that they show
                ' the new Validated values.
                Await RefreshAllFormsAsync(prog)
                Await ActiveBrowser.FillGridAsync()
                frmJournal.AddJournalEntry(Project, ActiveTableName, frmJournal.enumJournalEntry.Validate, ct, "", journal, "", Date.MinValue, False)
                prog.Report(Nothing)
                If ApplicationSettings.ExpertMode = False Then Call frmInfoMsg.ShowInfoMsg("Validate Records", $"{ret:N0} selected records have been validated.")
            End If
            proj = Nothing
            prog.Report(Nothing)
            Return True
        End Using
    End Function

#End Region

    ''' <summary>
    ''' Maps the table type to its key column, reads that column's distinct values in sorted order
    ''' and returns them trimmed, without nulls.
    ''' </summary>
    Private Async Function GetValidList(TableType As clsProject.enumTableTypes, prog As IProgress(Of clsProgress)) As Task(Of List(Of String))
        Using cancel As New CancellationTokenSourceEx(Cancellation)
            ' Choose is 1-based, hence TableType + 1; for example, type 3 picks "Station_ID", and
            ' the first three types map to an empty column name.
            Dim column As String = Choose(TableType + 1, "", "", "", "Station_ID", "PCode", "CCode", "RCode", "QCode", "Branch_ID", "StationGroup", "PCodeGroup", "ConvGroup", "Agency", "FIPS_Code", Project.DB.GetValidObjectName("WQX_AnalyticalMethodIDContext"))
            Dim tablename As String = Project.FullTableName(TableType)
            Using dta = Project.DB.CreateConnection
                Await dta.OpenAsync()
                Using reader As DbDataReader = Await Project.DB.ExecuteReaderAsync($"SELECT DISTINCT Dta.{column} FROM {tablename} Dta ORDER BY Dta.{column}", dta)
                    ' Nothing is returned when no reader is created, so callers must check for it
                    ' before using the list.
                    If reader Is Nothing Then Return Nothing
                    Dim ct As Integer = 0
                    prog.Report(New clsProgress($"Creating validation list for {tablename}", True))
                    Dim List As New List(Of String)
                    Do While Await reader.ReadAsync(cancel.Token)
                        cancel.Token.ThrowIfCancellationRequested()
                        ct += 1
                        ' Values are trimmed after DISTINCT runs, so two values that differ only
                        ' in surrounding spaces appear twice in the list.
                        If Not reader.IsDBNull(0) Then List.Add(reader.GetValue(0).ToString.Trim)
                    Loop
                    Return List
                End Using
            End Using
        End Using
    End Function

End Class
