' Checks that a project's database has its support tables and that a given table matches the
' project's schema, and offers to create or upgrade them. CheckSupportTablesExistAsync first tests
' all table types from Stations through Settings in one call. Only if that fails does it check
' each type on its own to name the missing ones. It then asks the user, checks supervisor rights
' and the schema version, seeds a new Journal from Tracking when it can, and creates the support
' tables. CheckTableSchema compares one table with its template and, for a logged-in user who
' agrees and has permissions, changes the table's structure; both functions report problems in
' warning dialogs and return False instead of throwing.
Imports System.ComponentModel
Imports System.IO
Imports WRDB.Data
Imports WRDB.Data.modCommon
Imports WRDB.Controls
Imports WRDB.Gis

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "GIS"

    Private Async Sub mnuGISEmpty_Click(sender As Object, e As EventArgs) Handles mnuGISEmpty.Click
        ' The GIS form opens in Empty mode only after the GIS data check, awaited with the form's
        ' prog, has finished.
        Await CheckGisData(prog)
        Dim frm As New frmGIS(frmGIS.enumMode.Empty, Nothing, "")
        frm.ShowEx(Me)
    End Sub

#End Region

#Region "Misc. Subs"


    ''' <summary>
    ''' Returns True when the support tables already exist or were created, and False when the user
    ''' declines, supervisor rights fail, no schema version is chosen, creation fails or an
    ''' exception is caught; the Finally block clears progress and re-enables the form on every
    ''' path.
    ''' </summary>
    Public Async Function CheckSupportTablesExistAsync(prog As IProgress(Of clsProgress)) As Task(Of Boolean)
        Try
            prog?.Report(New clsProgress("Checking Support tables...", False))
            Dim NotifyUser As Boolean = False
            Dim ListOfMissingSupportTables As New List(Of String)

            Dim p As clsProject = Project
            ' Holds 17 names (indices 0 to 16). The loop below writes index i - Stations, so
            ' the range Stations..Settings must not span more than 17 values, or the
            ' assignment throws IndexOutOfRangeException.
            Dim aTableTypes(clsProject.enumTableTypes.Settings - clsProject.enumTableTypes.Stations) As String ' Sized to the difference between our Show Mid and Top Valued enumerations
            ' Each enum value goes into the slot at its offset from Stations, so Stations fills
            ' index 0 and Stations + 1 fills index 1, and each slot holds the member's name as the
            ' table name.
            For i As clsProject.enumTableTypes = clsProject.enumTableTypes.Stations To clsProject.enumTableTypes.Settings
                aTableTypes(i - clsProject.enumTableTypes.Stations) = i.ToString
            Next
            'Create list of none found
            If Not Await p.DB.TableViewExistsAsync(aTableTypes) Then
                NotifyUser = True
            End If


            'Expanded checks from Sample through Top_Unassigned
            'TableViewExists is true only if all tables are found; otherwise false
            If NotifyUser Then
                ' The batch call only says whether all tables exist, so this loop checks them one
                ' by one to build the list shown to the user.
                For i As clsProject.enumTableTypes = clsProject.enumTableTypes.Stations To clsProject.enumTableTypes.Settings
                    If Not Await p.DB.TableViewExistsAsync(i.ToString) Then
                        NotifyUser = True
                        ListOfMissingSupportTables.Add(i.ToString)
                    End If
                Next
                ' This runs before the prompt, so the templates are built even if the user then
                ' declines.
                p.CreateTableTemplates() 'Needed for table upgrade
                ' Clears the progress display so the modal warning does not appear under a stale
                ' status.
                prog?.Report(Nothing)
                ' Only an OK answer goes on to create tables; any other answer returns False and
                ' creates nothing.
                If WarningMsg("The following Support tables were not found in the database:\n\n" & ArrayToCSV(ListOfMissingSupportTables).Replace(",", ", ") & "\n\nDo you want WRDB to create these empty Support tables?\n\nIf you later want to borrow Support information from another Project or import data from another source, you can select an option from the File | File Management menu.", "", Nothing, False, "WRDB Warning") = DialogResult.OK Then
                    ' Supervisor Enabled
                    If Not Await SupervisorEnabled() Then Return False

                    'Update the table info templates in case the database pre-existed
                    If Project.SchemaVersion = clsProject.enumSchemaVersion.Unknown OrElse p.GetTableListAll.Count = 0 Then
                        ' A schema version is asked for when it is unknown or the project lists no
                        ' tables; the choice is saved, and if it is still Unknown the check stops
                        ' with False.
                        Project.SchemaVersion = SelectSchemaVersion()
                        Project.SavePreferences()
                        If Project.SchemaVersion = clsProject.enumSchemaVersion.Unknown Then Return False
                    End If

                    ' The form stays disabled while tables are created; the Finally block
                    ' re-enables it, including after each early Return False below.
                    Me.Enabled = False
                    Dim JournalMissing = (Not Await p.TableExistsAsync(clsProject.enumTableTypes.Journal, ""))

                    Dim TrackingExists As Boolean
                    ' Tracking is queried only when Journal is missing; if Journal exists,
                    ' TrackingExists stays False and the seeding block is skipped.
                    If JournalMissing Then
                        TrackingExists = Await p.TableExistsAsync(clsProject.enumTableTypes.Tracking, "")
                    Else
                        TrackingExists = False
                    End If

                    If JournalMissing AndAlso TrackingExists Then
                        Dim CreateStr As String = Await p.CreateTableAsync(clsProject.enumTableTypes.Journal, "", clsProject.enumSchemaVersion.Unknown, "")
                        ' An empty string from CreateTableAsync means the Journal could not be
                        ' created, so the whole check stops before any other table is created.
                        If CreateStr = "" Then
                            ' The permissions sentence is added only when HasTablePermissions
                            ' returns False.
                            WarningMsg("The following Support tables needed to be created\n\nJournal\n\nHowever WRDB was unable to create one or more required Support tables. " & IIf(p.HasTablePermissions(), "", "You do not have adequate database permissions to create new tables. ") & "Please correct this problem before continuing.", "", Nothing, False, "WRDB Warning")
                            Return False
                        End If

                        'Initialize the new journal as well
                        Dim dt As DataTable = Nothing
                        ' Only Tracking rows that have both a temporary and a master table name
                        ' become journal entries.
                        p.DB.CreateDataTable(dt, $"SELECT * FROM {Project.FullTableName(clsProject.enumTableTypes.Tracking)} Tracking WHERE Temp_DB_Name IS NOT NULL AND Master_DB_Name IS NOT NULL")
                        For Each row As DataRow In dt.Rows
                            ' The shared description is cut to 255 characters, and each entry's
                            ' initials are cut to 3 by Strings.Left.
                            Dim JournalInfo As String = Strings.Left($"Created from Tracking table...Description {TestNull(row("Description"), "")}; Source: {TestNull(row("Source"), "")}; QCode: {TestNull(row("QCode"), "")}; QInfo: {TestNull(row("Q_Info"), "")}", 255)
                            If dt.Columns.Contains("Create_Init") AndAlso '20210825 correct bug in if structure
                                Not IsDBNull(row.Item("Create_Init")) Then
                                frmJournal.AddJournalEntry(Project, row.Item("Temp_DB_Name"), frmJournal.enumJournalEntry.CreateTbl, 0, JournalInfo, TestNull(row.Item("Source"), ""), Strings.Left(TestNull(row.Item("Create_Init"), ""), 3), TestNull(row.Item("Create_Date"), Nothing), True)
                            End If
                            ' Each stage is logged only if the Tracking table has the column and
                            ' the row's value is not null, so an older Tracking layout without a
                            ' column just yields fewer entries.
                            If dt.Columns.Contains("Validate_Init") AndAlso Not IsDBNull(row.Item("Validate_Init")) Then
                                frmJournal.AddJournalEntry(Project, row.Item("Temp_DB_Name"), frmJournal.enumJournalEntry.Validate, 0, JournalInfo, TestNull(row.Item("Source"), ""), Strings.Left(TestNull(row.Item("Validate_Init"), ""), 3), TestNull(row.Item("Validate_Date"), Nothing), True)
                            End If
                            If dt.Columns.Contains("Transfer_Init") AndAlso Not IsDBNull(row.Item("Transfer_Init")) Then
                                frmJournal.AddJournalEntry(Project, row.Item("Temp_DB_Name"), frmJournal.enumJournalEntry.Transfer, 0, JournalInfo, TestNull(row.Item("Source"), ""), Strings.Left(TestNull(row.Item("Transfer_Init"), ""), 3), TestNull(row.Item("Transfer_Date"), Nothing), True)
                            End If
                            ' A row with creation initials yields two entries: a CreateTbl entry
                            ' with the row's Source, and this Import entry whose source is the
                            ' master table name.
                            If dt.Columns.Contains("Create_Init") AndAlso Not IsDBNull(row.Item("Create_Init")) Then
                                frmJournal.AddJournalEntry(Project, row.Item("Temp_DB_Name"), frmJournal.enumJournalEntry.Import, 0, JournalInfo, TestNull(row.Item("Master_DB_Name"), ""), Strings.Left(TestNull(row.Item("Create_Init"), ""), 3), TestNull(row.Item("Create_Date"), Nothing), True)
                            End If
                        Next
                        dt.Dispose()
                    End If
                    ' On failure the dialog lists the tables found missing earlier and the
                    ' function returns False.
                    If Not Await p.CreateAllSupportTablesAsync() Then
                        WarningMsg("The following Support tables needed To be created\n\n" & ArrayToCSV(ListOfMissingSupportTables).Replace(",", ", ") & "\n\nHowever WRDB was unable to create one or more required Support tables. " & IIf(p.HasTablePermissions(), "", "You do not have adequate database permissions To create new tables. ") & "Please correct this problem before continuing.", "", Nothing, False, "WRDB Warning")
                        Return False
                    End If
                    ' Expert mode skips the success message but still returns True.
                    If Not ApplicationSettings.ExpertMode Then
                        frmInfoMsg.ShowInfoMsg("Create Support Tables", $"The following Support tables were successfully created\n\n{ArrayToCSV(ListOfMissingSupportTables).Replace(",", ", ")}")
                    End If
                    Return True
                Else
                    Return False
                End If
            Else
                Return True
            End If
        Catch ex As DbSqlException
            ' Database errors show their own message, and any other exception goes to the error
            ' form; both return False.
            WarningMsg(ex.Message, "", Nothing, False, "WRDB Warning")
            Return False
        Catch ex As Exception
            frmError.ErrorMsg("", ex, Project)
            Return False
        Finally
            Me.Enabled = True
            prog?.Report(Nothing)
        End Try
    End Function

    ''' <summary>
    ''' Returns True when schema checks are bypassed, when the table already matches its template,
    ''' or when the upgrade succeeds; otherwise returns False.
    ''' </summary>
    Public Async Function CheckTableSchema(TableName As String, prog As IProgress(Of clsProgress)) As Task(Of Boolean)
        ' The token source is built from the form's Cancellation and disposed when the Using block
        ' ends, and its token is passed to the schema change.
        Using Cancellation = New CancellationTokenSourceEx(Me.Cancellation)
            Try
                With Project
                    Dim ErrorMsg As String = ""
                    If .BypassSchemaChecks Then Return True
                    If .DB.CheckTableSchema(TableName, .GetTableTemplate(TableName), ErrorMsg) Then Return True

                    WarningMsg($"The structure of table {TableName} is version {.GetSchemaVersion(TableName, .GetTableType(TableName))} and is not consistent with this Project's WRDB schema version ({ .SchemaVersion.ToFmt()}).\n\n{ErrorMsg}.", "", Nothing, False, "WRDB Warning")
                    ' OrElse short-circuits, so a user who is not logged in gets no question and
                    ' goes straight to the notice, while a logged-in user must answer OK to
                    ' continue.
                    If Not .IsLoggedIn OrElse WarningMsg("Do you want to change the table schema to force it to match that of the Project?\n\nThe original data in the table may be truncated if you revert to an older schema version. It is strongly recommended that you back up the table before continuing.", "", Nothing, False, "WRDB Warning") <> DialogResult.OK Then
                        WarningMsg("Please notify the Project Supervisor of this warning message or login as Supervisor and then reopen the table to be allowed to fix the table's schema.", "", Nothing, False, "WRDB Warning")
                        Return False
                    End If
                    ' Lacking permissions ends the check with False before any schema change.
                    If Not HasTablePermissions(Project, TableName) Then
                        Return False
                    End If
                    ' From here on prog is used without a null check, so any caller that reaches
                    ' the upgrade must pass a progress object.
                    prog.Report(New clsProgress("Upgrading/creating table structure; please stand by...", False))
                    ' The table is altered to match its template, and the progress display is
                    ' cleared whether this succeeds or fails.
                    If Await Project.DB.ChangeTableSchemaAsync(TableName, .GetTableTemplate(TableName), prog, Cancellation.Token) Then
                        prog.Report(Nothing)
                        Return True
                    End If
                    prog.Report(Nothing)
                    Return False
                End With
            Catch ex As DbSqlException
                WarningMsg(ex.Message, "", Nothing, False, "WRDB Warning")
                Return False
            Catch ex As Exception
                frmError.ErrorMsg("", ex, Project)
                Return False
            End Try
        End Using
    End Function

#End Region


End Class
