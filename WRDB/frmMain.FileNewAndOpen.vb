' Four async handlers on the main form create or open data tables: a new Working table, a table
' from another project on the same server, a table drawn from an external database, and one or
' more Master tables. FileNewWorking shows the new table in a frmBrowser MDI child it builds
' itself, while the other three hand opening to OpenDataTableAsync. Each reports through the
' IProgress it is given and clears it with Report(Nothing) before leaving on its normal path.
' Table creation is logged through frmJournal. FileNewWorking catches errors and returns an empty
' name, and FileOpenMasterAsync passes exceptions on to its caller.
Option Explicit On
Imports System.Data.Common
Imports WRDB.Controls
Imports WRDB.Data
Imports WRDB.Download


Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " FILE FUNCTIONS "

    ''' <summary>
    ''' Returns the name of the created table, or "" when table permissions are lacking, the name
    ''' dialog is cancelled, creation fails or an exception is caught. The Tracking schema is
    ''' checked before the name dialog is shown.
    ''' </summary>
    Friend Async Function FileNewWorking(OfferToImport As Boolean, prog As IProgress(Of clsProgress)) As Task(Of String)
        Dim TempTableName As String

        Try
            Using cts As New CancellationTokenSourceEx(Cancellation)
                ' Without table permissions nothing is shown and control falls through to the
                ' final Return "".
                If HasTablePermissions(Project) Then
                    ' Make sure Tracking Table exists (so we can generate a unique name)
                    Await CheckTableSchema("Tracking", prog)

                    ' Ask for the new table's name
                    Dim FormTracking As New frmTracking(frmTracking.enumTrackingMode.Create, "", "")
                    If FormTracking.ShowDialogEx(Me) = DialogResult.OK Then
                        ' Get the new table name
                        TempTableName = GetValidTableName(FormTracking.txtTableName.Text)

                        ' Create the new table
                        TempTableName = Await Project.CreateTableAsync(clsProject.enumTableTypes.Working, TempTableName)
                        ' CreateTableAsync may return a name that differs from the one requested.
                        ' An empty result means no table was made, so the description, browser and
                        ' journal steps are skipped.
                        If TempTableName = "" Then
                            Return ""
                        Else
                            ' Store the description typed in the table's Tracking record
                            SetTableDescription(TempTableName, FormTracking.txtDescription.Text)
                            ' Open the new table
                            StatusText.Text = "Opening " & TempTableName & "..."
                            ' The browser is created directly as an MDI child of this form rather
                            ' than through OpenDataTableAsync. The status line then shows its
                            ' record count.
                            Dim frmBrowser As New frmBrowser(TempTableName, clsProject.enumTableTypes.Working, Project, prog, "")
                            frmBrowser.MdiParent = Me
                            frmBrowser.ShowEx()
                            StatusText.Text = String.Format("{0:N0} records from {1} are displayed", frmBrowser.MyRecordCount, TempTableName)
                            ' Only the local reference is dropped; the browser stays open under
                            ' its MDI parent.
                            frmBrowser = Nothing

                            ' OrElse short-circuits, so the import prompt appears only when
                            ' OfferToImport is True and expert mode is off. Import runs only when
                            ' the user clicks OK.
                            If Not OfferToImport OrElse ApplicationSettings.ExpertMode OrElse
                               WarningMsg("The new table has been created and the empty browser is displayed. Do you now " &
                                          "want to import data to this table?\n\n" &
                                          "\t\b Click 'OK' to select the file you want to import then the WRDB import form.\n" &
                                          "\t\b Click 'Cancel' to import data later or use an alternative method to enter data.",
                                          "", Nothing, False,
                                          "Create New Working Table") <> DialogResult.OK Then
                                ' Do nothing
                            Else
                                ' Select the data to import
                                Await ImportFile("", prog)
                            End If

                            ' Record the journal entry
                            frmJournal.AddJournalEntry(Project, TempTableName, frmJournal.enumJournalEntry.CreateTbl, 0, "", "", "", DateTime.MinValue, False)
                            ' The journal entry is written whether or not an import took place.
                            Return TempTableName
                        End If
                    Else
                        ' The user cancelled the action
                        FormTracking.Dispose()
                        Return ""
                    End If
                End If
            End Using
            Return ""
        Catch SqlEx As DbSqlException
            ' When the database layer kept the underlying exception, the detailed error form shows
            ' it below the message. The field is then cleared so a later error is not reported
            ' with this stale exception.
            If Project.DB.LastException IsNot Nothing Then
                frmError.ErrorMsg(SqlEx.Message & Chr(13) & Chr(10) & Chr(13) & Chr(10), Project.DB.LastException, Project)
                Project.DB.LastException = Nothing 'Reset
            Else
                WarningMsg(SqlEx.Message, "", Nothing, False, "WRDB Warning")
            End If
            Return ""
        Catch Ex As Exception
            frmError.ErrorMsg("", Ex, Project)
            Return ""
        Finally
            ' Runs on every exit, including the early Return "" paths and caught errors.
            frmJournal.ClearJournalDescription()
            prog.Report(Nothing)
        End Try
    End Function

    ''' <summary>Opens a Data table from an alternate project.</summary>
    ''' <param name="prog"></param>
    ''' <returns>TRUE on success, else FALSE</returns>
    Private Async Function FileOpenAlternate(prog As IProgress(Of clsProgress)) As Task(Of Boolean)
        If Project Is Nothing Then Return False

        ' Only SQL Server and Oracle projects continue. Every other database type gets the warning
        ' and returns False.
        Select Case Project.DB.DatabaseType
            Case clsDB.enumDBType.SQL_Server, clsDB.enumDBType.Oracle
                frmInfoMsg.ShowInfoMsg("Open Alternate Data Table",
                        "This will allow you to open Working or Master tables from other Projects that " &
                        "store their data on the same server as the current project. " &
                        "This feature is only available for projects utilizing client/server data providers SQL Server " &
                        "and Oracle.\n\n" &
                        "Please note that alternate data tables likely utilize a completely different set of " &
                        "Support tables than the current project, so you may see unfamiliar Station IDs and/or PCodes " &
                        "(for example) that have no corresponding support records in this project. " &
                        "You can still perform all query operations on the table but will not see the corresponding " &
                        "descriptions, etc."
                        )

                'Ask for the project and table
                Dim OpenAlt As New frmOpenAlternate()
                ' Progress is cleared before the modal dialog so no stale message stays on screen
                ' while the user chooses.
                prog.Report(Nothing)
                If OpenAlt.ShowDialogEx(Me) = DialogResult.OK Then
                    ' The project picked in the dialog is passed along, so the table is read from
                    ' that project while the current one stays loaded.
                    If Not Await OpenDataTableAsync(OpenAlt.SelectedTable, prog, OpenAlt.SelectedProject, "") Then Return False
                Else
                    Return False
                End If
                OpenAlt = Nothing

            Case Else
                WarningMsg("This feature allows you to open Working or Master tables from other Projects that " & _
                           "store their data on the same server as the current project. " & _
                           "This feature is only available for projects utilizing client/server data providers SQL Server, Oracle, " & _
                           "and Postgre SQL. Because the current project is not using one of these database types, this " & _
                           "feature is not available to you.", "", Nothing, False, "WRDB Warning")
                Return False
        End Select
        ' Reached only after opening a table; cancelling the dialog, a failed open or the
        ' unsupported-type warning returns False.
        EnableMenus(True)
        ' The table just opened is added to the recently used list only after a successful open.
        AddMruTable()
        Return True
    End Function

    ''' <summary>
    ''' Returns False only on the early exits inside the selection branch. Declining the table
    ''' selection still reaches the end and returns True. The early exits return before the journal
    ''' description and progress are cleared.
    ''' </summary>
    Private Async Function FileOpenExternal(prog As IProgress(Of clsProgress)) As Task(Of Boolean)
        'Information message about this form
        If Not ApplicationSettings.ExpertMode Then frmInfoMsg.ShowInfoMsg("Open External Database",
                   "This tool is used to create a connection to a non-WRDB database for the purpose of " &
                   "importing the data, opening a table as a data file, or for graphing. " &
                   "To create this connection, you must know the database type, location, name, and username and password. " &
                   "This is only available for client-server databases like SQL Server, Oracle, and Postgre SQL.\n\n" &
                   "After configuring the connection to the database, you can select a preconfigured table and immediately open it, " &
                   "or you can create a new table mapping using the Field Mapping Form to map fields in the external database table to standard WRDB fields.\n\n" &
                   "Note that data from the external database are imported to a WRDB temporary or Working table for further analysis and the " &
                   "source data will not be altered in any way.")

        Using CDW As New clsExternalData(Project.Clone())

            If CDW.ShowSelectTable(Me, True) Then

                ' A False result from the schema check ends the method before any table is
                ' created.
                If Not Await CheckTableSchema("Tracking", prog) Then Return False 'Make sure the schema supports our query

                'Check if we need to create a Working table
                Dim CreatePermanent = CDW.CreatePermanent
                ' A permanent table needs supervisor rights in addition to the permission check
                ' below.
                If CreatePermanent Then
                    If Not Await SupervisorEnabled() Then Return False
                End If

                'Get a valid table name for a permanent table from the user
                Dim NewTableName As String = ""
                ' Import-type queries also need table permissions, whether or not a permanent
                ' table is requested.
                Select Case CDW.GetSQLType()
                    Case clsExternalData.enumSQLType.Import, clsExternalData.enumSQLType.ImportBypass, clsExternalData.enumSQLType.ImportDatasource
                        If Not HasTablePermissions(Project) Then Return False
                End Select

                If CDW.CreatePermanent Then
                    'Get name from user
                    Dim frm As frmTracking = New frmTracking(frmTracking.enumTrackingMode.Create, NewTableName, "")
                    frm.txtTableName.Text = NewTableName
                    ' Cancelling the name dialog disposes it and returns False. On OK the name
                    ' goes through GetValidTableName.
                    If frm.ShowDialogEx(Me) = DialogResult.OK Then NewTableName = GetValidTableName(frm.txtTableName.Text) Else frm.Dispose() : Return False
                    ' The name is then passed through the database's own validation, so it may
                    ' change again.
                    NewTableName = Project.DB.SQLGetValidTableName(NewTableName)

                    ' The journal entry is recorded before any data is fetched.
                    frmJournal.AddJournalEntry(Project, NewTableName, frmJournal.enumJournalEntry.CreateTbl, 0, "", "", "", DateTime.MinValue, False)
                    frm.Dispose()
                    frm = Nothing
                End If

                'Create all necessary tables and import/link the data as appropriate
                Dim res = Await CDW.GetDataAsync(NewTableName, False)
                ' GetDataAsync returns a pair whose second item is the table to open. Nothing
                ' there means no table was produced.
                NewTableName = res.Item2
                If NewTableName Is Nothing Then Return False
                Await OpenDataTableAsync(NewTableName, prog, Nothing, "")
            End If

        End Using
        frmJournal.ClearJournalDescription()
        prog.Report(Nothing)
        Return True
    End Function

    ''' <summary>
    ''' Returns True when the tables were opened, or False when there is no project, a dialog is
    ''' cancelled or an open fails. Exceptions are passed on to the caller.
    ''' </summary>
    Friend Async Function FileOpenMasterAsync(prog As IProgress(Of clsProgress), Optional _TableName As String = "") As Task(Of Boolean)
        If Project Is Nothing Then Return False
        Try
            prog.Report(New clsProgress("Opening Master table form"))
            Using cts As New CancellationTokenSourceEx(Cancellation)
                Dim tableName As String
                ' An empty _TableName falls back to the project's Master table name.
                tableName = CStr(IIf(_TableName = "", Project.MasterTableName, _TableName))
                ' Master editing is switched off on each open, and the menu check is kept in step
                ' with it.
                AllowEditMaster = False
                mnuEditMaster.Checked = AllowEditMaster

                'Open the Master table if it's been specified and exists
                If Project.MasterTableList.Count = 1 And Project.MasterTableList.Contains(tableName) Then
                    ' Reached only when the project has exactly one Master table and it matches
                    ' tableName. For example, the list {"MASTER"} with tableName "MASTER" opens
                    ' directly, while a second Master table or another name goes to the dialog.
                    If Await Project.DB.TableViewExistsAsync(tableName) Then
                        Return Await OpenDataTableAsync(tableName, prog, Nothing, "")
                    Else
                        WarningMsg("The Master table has not been specified or is missing, so it cannot be opened.", "", Nothing, False, "WRDB Warning")
                        Return False
                    End If
                Else
                    ' The dialog is preset to tableName and limited to Master tables.
                    Dim frm As New frmOpen(Project, True, prog, tableName, clsProject.enumTableTypes.Master)
                    If frm.ShowDialogEx(Me) <> DialogResult.OK Then frm.Dispose() : Return False
                    For Each Tbl In frm.SelectedTables
                        ' Cancellation is checked between tables, and the resulting exception
                        ' passes through the rethrowing Catch.
                        cts.Token.ThrowIfCancellationRequested()
                        ' Stops at the first table that fails to open. Tables opened before it
                        ' remain open.
                        If Not Await OpenDataTableAsync(Tbl, prog, Nothing, "") Then frm.Dispose() : Return False
                    Next
                    frm.Dispose()
                    EnableMenus(True)
                End If
            End Using

            'Set screen captions and indicators
            frmBrowser.SetAllCaptions()
            Return True
        Catch Ex As Exception
            ' The exception goes to the caller unchanged, while Finally still clears the progress
            ' display.
            Throw
        Finally
            prog.Report(Nothing)
        End Try
    End Function

#End Region

End Class
