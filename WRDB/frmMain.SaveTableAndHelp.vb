' Appends the records held in the project's selected-data table to another working table,
' dispatches every help menu and toolbar click, and checks that a data table's structure fits the
' project schema. SaveTable confirms the selection, lets the user pick a target through frmOpen,
' then calls CheckDataTableSchemaAsync to create or validate that target before copying. The copy
' goes through a temporary text file: an export of the selected data followed by an import into
' the target. The target is then shown in a browser, either by refilling one that already shows it
' or by opening a new one. Menus are disabled during the copy and re-enabled on each early return
' and at the end.
Imports Microsoft.VisualBasic.FileIO
Imports System.Data.OleDb
Imports System.Text.RegularExpressions

Imports WRDB.Data
Imports WRDB.Controls
Imports WRDB.Controls.modControls
Imports WRDB.Controls.clsFileSystemWatcherEx
Imports WRDB.Controls.ToolStripComboBoxEx
Imports WRDB.Download
Imports WRDB.Data.modCommon
Imports WRDB.Download.modExtensions


Partial Public Class frmMain
    Inherits Form

    ''' <summary>
    ''' Returns the target table's name when the records were appended and the table is shown in a
    ''' browser. It returns "" when the user declines or cancels, picks the active table, the schema
    ''' check fails, or the export or import fails. It also returns "" when the append succeeded but
    ''' OpenDataTableAsync could not open the table.
    ''' </summary>
    Friend Async Function SaveTable(prog As IProgress(Of clsProgress)) As Task(Of String)
        ' Get the SQL and record count that selected these records
        Using CTS As New CancellationTokenSourceEx(Cancellation)

            If Not Await ConfirmSelectionAsync() Then Return ""

            ' When no query has been run yet, the stored default text is shown instead of SQL. The
            ' value is only displayed in the message, then released.
            Dim SQL As Object = FormatSQL(ApplicationSettings.GetKey(enumKey.LastQuerySQL, "No Prior SQL String!"), True)
            frmInfoMsg.ShowInfoMsg("Save to Table", ToFmt($"The most recent query criteria were:\n\n{SQL}\n\nwhich resulted in the selection of {Await ActiveBrowser.GetSelectedRecordCountAsync:N0} records.\n\nThese records will be appended to an existing table (or you can create a new table) using the following selection form."))
            SQL = Nothing

            ' Save the current table so we can restore it later
            Dim PreviousTableName As String = ActiveTableName()

            ' Open a form to select a table and populate the NewTableName field
            NewTableName = ""
            Dim FO As New frmOpen(Project, False, prog, NewTableName, clsProject.enumTableTypes.Working)
            ' Returns "" whether the dialog was cancelled or closed with no table chosen.
            If FO.ShowDialogEx(Me) = DialogResult.Cancel Or FO.SelectedTables.Count = 0 Then Return ""

            ' Only the first selected table is used, even when several were chosen.
            NewTableName = FO.SelectedTables(0)

            ' We cannot write selected data to the data table that is active in WRDB!
            If NewTableName = PreviousTableName Then WarningMsg("You cannot save data to the active table.", "", Nothing, False, "WRDB Warning") : Return ""

            ' If the table does not exist then The CheckDataTableSchemaAsync function will create it
            If Not Await CheckDataTableSchemaAsync(NewTableName, prog) Then Return ""

            ' Close the browser containing the table selection
            FO = Nothing

            ' OK -- we have two valid temporary tables with the same structure.
            prog.Report(New clsProgress("Initiating copy", False))

            EnableMenus(False)

            ' Export the selected records to a temporary file then append the data into the selected table
            Dim tmpFile As String = CreateTempFile("Export", ".txt")

            ' Dumps every row of the selected-data table to the temp file. On failure, progress is
            ' cleared and menus are restored before returning.
            If Not Await Project.ExportTableAsync(clsProject.SelectedData, tmpFile, $"SELECT * FROM {Project.FullTableName(clsProject.enumTableTypes.Selected)}", prog, CTS.Token, False) Then prog.Report(Nothing) : EnableMenus(True) : Return ""

            If Not Await Project.ImportTableAsync(NewTableName, tmpFile, True, True, prog, CTS.Token) Then prog.Report(Nothing) : EnableMenus(True) : Return ""

            ' Reads the table's new row count from the database after the append, so the tracking
            ' record reflects the rows just added.
            Project.UpdateTrackingRecord(NewTableName, Await Project.DB.GetRecordCountAsync(NewTableName), True, Integer.MinValue)

            Dim LName As String = ""
            ' Open the target table in a browser
            Dim isOpen As Boolean = False

            ' Looks through the open forms for a browser already showing the target. The name
            ' match ignores case. A match is refilled in place instead of opening a second
            ' browser. Each non-matching browser passed before the match is activated.
            For Each frm In WRDBForms
                If TypeOf (frm.Value) Is frmBrowser Then
                    Dim BF As frmBrowser = CType(frm.Value, frmBrowser)
                    If BF.TableName.Equals(NewTableName, StringComparison.OrdinalIgnoreCase) Then
                        Await BF.FillGridAsync
                        isOpen = True
                        LName = NewTableName
                        Exit For
                    Else
                        BF.Activate()
                        BF = Nothing
                    End If
                End If
            Next

            ' A new browser is opened only when no existing one showed the target. LName is set
            ' only if that open succeeds.
            If Not isOpen Then
                If Await OpenDataTableAsync(NewTableName, prog, Nothing, "") Then LName = NewTableName
            End If

            ' The temp file is removed once the copy and display steps are done.
            DeleteFileIfExists(tmpFile)

            prog.Report(Nothing)

            EnableMenus(True)
            Return LName
        End Using
    End Function

    ''' <summary>
    ''' One handler serves every help item and dispatches on the sender's Name. The contents menu
    ''' item and the toolbar button therefore share one action, and every other item needs a
    ''' distinct Name.
    ''' </summary>
    Private Async Sub mnuHelp_Clicked(sender As Object, e As EventArgs) Handles mnuHelpContents.Click, mnuHelpWeb.Click, mnuHelpTechSupport.Click, mnuHelpAbout.Click, tbHelpContents.Click, mnuHelpVersion.Click, mnuHelpUpdates.Click, mnuHelpWhatsThis.Click, mnuHelpGettingStarted.Click, mnuHelpRegister.Click, mnuHelpEMail.Click, mnuHelpReportBuilder.Click, mnuHelpPowerBI.Click, mnuHelpAI.Click

        Select Case CType(sender, ToolStripItem).Name
            Case mnuHelpContents.Name, tbHelpContents.Name
                ShowHelp(enumHelpManuals.Primary, enumHelpTopics.Contents)

            Case mnuHelpAI.Name
                ShowHelp(enumHelpManuals.Primary, enumHelpTopics.AI)

            Case mnuHelpReportBuilder.Name
                StartProcess("https://learn.microsoft.com/en-us/sql/reporting-services/create-deploy-and-manage-mobile-and-paginated-reports?view=sql-server-ver16", Nothing)

            Case mnuHelpPowerBI.Name
                StartProcess("https://learn.microsoft.com/en-us/power-bi/", Nothing)

            Case mnuHelpTechSupport.Name
                ' Shows the developer's contact details, the support terms and the as-is
                ' disclaimer in an information box.
                MessageBox.Show(ToFmt("This program was developed by Alex Sample, PhD, PE, President of Sample Engineering in Springfield, Northland, under contract with Example State Agency and Example Federal Agency and others. Dr. Sample can be contacted at:\n\n" &
                           "\tSample Engineering\n" &
                           "\t100 Example Drive\n" &
                           "\tSpringfield, NL 00000\n" &
                           "\t555-0100\n" &
                           "\tsupport@sampleeng.example\n\n" &
                           "If you have questions about program usage, please first refer to the online help and associated technical documentation. Software errors can be addressed by sending an email to Dr. Sample containing the error message (automatically placed on the clipboard when the error occurs) and particulars about steps to reproduce. Note that the developer does not have a continuing technical support contract with any government agency which would allow him to provide free technical support; please contact Dr. Sample for fee-based consulting.\n\n" &
                           "Note that this software is provided AS-IS and the developer and funding agencies assume no responsibility or liability for the application of the software."),
                           "Technical Support",
                           MessageBoxButtons.OK,
                           MessageBoxIcon.Information)

            Case mnuHelpEMail.Name
                StartProcess("mailto:support@sampleeng.example?Subject=Request for Technical Support", Nothing)

            Case mnuHelpGettingStarted.Name
                Dim GSF As New frmGettingStarted
                GSF.ShowDialog(Me)

            Case mnuHelpWeb.Name
                StartProcess("http://www.wrdb.example", Nothing)

            Case mnuHelpRegister.Name
                HelpRegister()

            Case mnuHelpWhatsThis.Name
                ' Toggles What's This mode. If the item is unchecked (State False), the minimize
                ' and maximize boxes are hidden and HelpButton is set, because WinForms shows the
                ' caption Help button only when both boxes are off. The item then becomes checked,
                ' and the next click restores the boxes and hides the button.
                Dim State As Boolean = CType(sender, ToolStripMenuItem).Checked
                MinimizeBox = State
                MaximizeBox = State
                HelpButton = Not State
                CType(sender, ToolStripMenuItem).Checked = Not State

            Case mnuHelpVersion.Name
                ' The version history is a text file in the Help folder under DLLPath.
                StartProcess(IO.Path.Combine(DLLPath, "Help\Version History.txt"), Nothing)

            Case mnuHelpUpdates.Name
                Await MainWRDB.UpdatesInstalledAsync(True)

            Case mnuHelpAbout.Name
                ' The About form is disposed as soon as its modal dialog closes.
                Dim AF As New frmAbout
                AF.ShowDialog(Me)
                AF.Dispose()
        End Select

    End Sub

    ''' <summary>
    ''' Validates against the currently open Project.
    ''' </summary>
    Public Async Function CheckDataTableSchemaAsync(TableName As String, prog As IProgress(Of clsProgress)) As Task(Of Boolean)
        Return Await CheckDataTableSchemaAsync(TableName, Nothing, prog)
    End Function

    ''' <summary>
    ''' Checks run in order, and the first one that decides ends the call. A missing table is
    ''' created, and the result of CreateTable is returned. With checks bypassed, or for a table
    ''' that is not a data table, it returns True. A table whose stored schema version equals the
    ''' project's passes. Otherwise its fields are compared to the template for the project's
    ''' version. For example, a table with an older version number but matching fields still returns
    ''' True.
    ''' </summary>
    Public Async Function CheckDataTableSchemaAsync(TableName As String, SelectedProject As clsProject, prog As IProgress(Of clsProgress)) As Task(Of Boolean)
        ' A data table missing from the passed project file is created. One that exists is assumed to be WRDB formed -- we need to check the schema.
        With If(SelectedProject, Project)

            If Not .DB.TableExists(TableName) Then Return .CreateTable(TableName)

            If .BypassSchemaChecks Then Return True

            ' This schema check only applies to data tables
            If Not .IsDataTable(TableName) Then Return True

            If .SchemaVersion = .GetSchemaVersion(TableName, clsProject.enumTableTypes.Othr_) Then Return True
            ' If the version number is appropriate then we are done...
            Dim ErrMsg As String = ""
            ' Does the table FIELDS match the template?
            If .DB.CheckTableSchema(TableName, .GetTableTemplate(TableName, .SchemaVersion), ErrMsg) Then Return True

            ' Reached only when both the version check and the field comparison fail. ErrMsg holds
            ' the detail filled in by CheckTableSchema, and the caller receives False.
            WarningMsg($"The structure of table {TableName} ({ .GetSchemaVersion(TableName, clsProject.enumTableTypes.Othr_)}) is not consistent with this Project's WRDB schema version ({ .SchemaVersion.ToFmt}) for data tables. Error message: {ErrMsg}\n\nUse the Database Explorer to change the schema versions of individual tables so they are consistent.", "", Nothing, False, "WRDB Warning")
            Return False
        End With

    End Function

End Class
