' Implements three management commands on the main form: a project status report, a copy of
' support tables from another project, and an import of support data from a file. The status
' report counts the records in the support, master and working tables, writes them to an HTML file
' with clsHTMLBuilder, saves it under the temp root and opens it. The copy command has the user
' pick a source project with frmProject, checks that its schema matches, and asks which tables to
' copy with frmCopySupport. It then asks whether to merge or to replace, and copies each chosen
' table with CopyTableAsync. Each command builds a CancellationTokenSourceEx from the form's
' Cancellation and disposes it in Finally; the copy and import commands disable the menus while
' they run. Both the report and the copy walk the support enum values from Stations to Tracking,
' so those values must stay contiguous.
Imports System.ComponentModel
Imports System.ComponentModel.Composition
Imports System.Data.Common
Imports System.Diagnostics.Process
Imports System.Drawing.Printing
Imports System.IO
Imports System.Net.Mail
Imports System.Net.NetworkInformation
Imports System.Text.Json
Imports System.Threading
Imports System.Threading.Tasks
Imports System.Windows
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.Button
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.Menu
Imports Microsoft.VisualBasic.FileIO
Imports Microsoft.Win32
Imports WRDB.Controls
Imports WRDB.Data
Imports WRDB.Download
Imports WRDB.Reports
Imports WRDB.Webmap
Imports ZedGraph
Imports ListViewItem = System.Windows.Forms.ListViewItem
Imports MenuItem = System.Windows.Forms.MenuItem
Imports MessageBox = System.Windows.Forms.MessageBox
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Manage Menu Item "

    ''' <summary>
    ''' Returns False as soon as a cancellation is seen before a support or working table, or once
    ''' before the master block. Returns True after the report is saved and opened.
    ''' </summary>
    Private Async Function MgmtProjectStatus(prog As IProgress(Of clsProgress)) As Task(Of Boolean)
        ' Cancellation is only checked between tables, because every count query is given
        ' CancellationToken.None, so a count that has already started runs to the end.
        Dim Cancel As CancellationTokenSourceEx = New CancellationTokenSourceEx(Me.Cancellation)
        Dim SummaryFilename As String
        Dim n As Integer
        Dim RecCnt As Integer
        Dim TotalRecCnt As Integer
        Dim Total As Integer
        Dim s As String
        Dim oProject As clsProject
        Dim h As clsHTMLBuilder

        Try

            prog.Report(New clsProgress("Creating Project Status Report...", False))

            ' Create new HTML report file object
            h = New clsHTMLBuilder
            oProject = Project

            ' Append header text
            h.AppendHeading(clsHTMLBuilder.enumHeading.h1, clsHTMLBuilder.enumAlign.Left, "WRDB Project Status Report")
            h.AppendHeading(clsHTMLBuilder.enumHeading.h2, clsHTMLBuilder.enumAlign.Left, oProject.Name)
            h.AppendHeading(clsHTMLBuilder.enumHeading.h3, clsHTMLBuilder.enumAlign.Left, Now.ToString(MyDateTimeFormat))
            h.AppendPara(, "Description: " & oProject.Description)

            With oProject.DB
                h.AppendPara(, "Database Type: " & .DatabaseType.ToString)
                h.AppendList(, {"Datasource Name: " & .DataSource,
                                "Database Name: " & .DatabaseName,
                                "Schema Version: " & Project.SchemaVersion.ToFmt})
            End With

            h.AppendHeading(clsHTMLBuilder.enumHeading.h3, clsHTMLBuilder.enumAlign.Center, "Table Record Counts")

            Dim TableList As List(Of String) = Await oProject.GetTableListAsync()
            ' Both names point to the same List object, so the Sort on WorkingTableList also
            ' reorders TableList.
            Dim WorkingTableList As List(Of String) = TableList
            Dim MasterTableList As List(Of String) = oProject.MasterTableList

            'Get total for progress bar
            Total = WorkingTableList.Count + oProject.MasterTableList.Count + 17

            h.AppendFont(, clsHTMLBuilder.enumColors.DarkBlue)
            h.AppendTable()
            h.AppendTableColumn("", clsHTMLBuilder.enumAlign.Left, clsHTMLBuilder.enumAlign.Center)
            h.AppendTableColumn("", clsHTMLBuilder.enumAlign.Left, clsHTMLBuilder.enumAlign.Right, 100, clsHTMLBuilder.enumWidthUnits.Percent)

            ' n advances once per support table, once for the whole master block (master tables do
            ' not advance it), and once per working table. Total, computed above as the working
            ' count plus the master count plus a fixed 17, is the maximum of the progress bar.
            n = 0
            RecCnt = 0
            TotalRecCnt = 0

            'Append support table counts
            h.AppendTableRow().AppendTableCell()
            h.AppendHeading(clsHTMLBuilder.enumHeading.h3, clsHTMLBuilder.enumAlign.Center, "Support Tables:")
            h.AppendTableCellEnd().AppendTableRowEnd()
            ' The range covers every enum value from Stations through Tracking inclusive, so the
            ' support tables must stay contiguous in that order; each table name is the
            ' Proper-cased enum name.
            For IDType As clsProject.enumTableTypes = clsProject.enumTableTypes.Stations To clsProject.enumTableTypes.Tracking
                s = Proper(IDType.ToString)
                prog.Report(New clsProgress($"Summarizing table: {s}...", n, Total))
                If Cancel.IsCancellationRequested Then Return False
                n += 1
                RecCnt = Await oProject.DB.GetRecordCountAsync(s, 60, CancellationToken.None)
                TotalRecCnt += RecCnt
                ' N0 adds group separators and drops decimals, so 12345 appears as 12,345 in an
                ' en-US culture.
                h.AppendTableRow({s, RecCnt.ToString("N0")})
            Next

            'Append master table count
            prog.Report(New clsProgress($"Summarizing table: {oProject.MasterTableName}...", n, Total))
            ' This is the only cancellation check for the master block; the master tables in the
            ' loop below are neither checked nor reported.
            If Cancel.IsCancellationRequested Then Return False
            n += 1
            h.AppendTableRowEmpty()
            h.AppendTableRow().AppendTableCell()
            h.AppendHeading(clsHTMLBuilder.enumHeading.h3, clsHTMLBuilder.enumAlign.Center, "Master Tables:")
            h.AppendTableCellEnd().AppendTableRowEnd()
            MasterTableList.Sort()
            For Each TableName As String In MasterTableList
                RecCnt = Await oProject.DB.GetRecordCountAsync(TableName, 60, CancellationToken.None)
                TotalRecCnt += RecCnt
                ' Only the row whose name equals MasterTableName gets the " (current)" suffix.
                ' Every other master table shows just its Proper-cased name.
                h.AppendTableRow({Proper(TableName) & IIf(TableName = oProject.MasterTableName, " (current)", ""), RecCnt.ToString("N0")})
            Next

            'Append other working table counts
            h.AppendTableRowEmpty()
            h.AppendTableRow().AppendTableCell()
            h.AppendHeading(clsHTMLBuilder.enumHeading.h3, clsHTMLBuilder.enumAlign.Center, "Working Tables:")
            h.AppendTableCellEnd().AppendTableRowEnd()
            WorkingTableList.Sort()
            For Each TableName As String In WorkingTableList
                prog.Report(New clsProgress($"Summarizing table: {TableName}...", n, Total))
                If Cancel.IsCancellationRequested Then Return False
                n += 1
                RecCnt = Await oProject.DB.GetRecordCountAsync(TableName, 60, CancellationToken.None)
                ' Only working tables update their tracking record with the new count; support and
                ' master counts are only reported.
                oProject.UpdateTrackingRecord(TableName, RecCnt)
                TotalRecCnt += RecCnt
                h.AppendTableRow({Proper(TableName), RecCnt.ToString("N0")})
            Next
            ' The total heading below prints Total as the number of tables, so it includes the
            ' fixed 17. For example, 5 working tables and 3 master tables give "25 tables".
            h.AppendTableEnd()
            h.AppendFontEnd()

            'Append total record count
            h.AppendHeading(clsHTMLBuilder.enumHeading.h4, clsHTMLBuilder.enumAlign.Center, $"Total number of data records in {Total:N0} tables: {TotalRecCnt:N0} records")

            'Save it and view it
            SummaryFilename = Path.Combine(clsProject.TempPathRoot, "Project_Status.htm")
            h.Save(SummaryFilename)
            StartProcess(SummaryFilename)
            prog.Report(Nothing)

            Return True

        Finally
            ' Runs on every exit, including the early Return False paths inside the loops.
            If Cancel IsNot Nothing Then Cancel.Dispose()
        End Try

    End Function

#End Region

#Region " Manage Support Menu Item "

    ''' <summary>
    ''' Returns False when the data provider is unavailable, the schemas differ, a DbSqlException
    ''' occurs, or either later dialog is cancelled. Returns True after the copy, and also when the
    ''' project dialog is cancelled.
    ''' </summary>
    Private Async Function MgmtSupportCopy() As Task(Of Boolean)
        Dim Cancel As CancellationTokenSourceEx = New CancellationTokenSourceEx(Me.Cancellation)
        Dim f As frmProject = Nothing

        Try

            'Get the Source Project
            f = New frmProject
            f.Text = "Select Source Project"
            f.btnWorkspace.Visible = False
            f.btnCreate.Visible = False
            f.btnDelete.Visible = False
            f.btnEdit.Visible = False
            f.btnRename.Visible = False
            f.btnOpen.Text = "&Select"
            f.lnkSharedProject.Visible = False
            ' Cancelling here jumps to CleanUp and returns True, unlike the later cancellations,
            ' which return False.
            If f.ShowDialogEx(Me) <> DialogResult.OK Then GoTo CleanUp

            ' Relies on the dialog returning OK only when a project is selected.
            Dim ProjectName As String = f.lvwProjects.SelectedItems(0).Text
            If Not MainWRDB.DataProviderAvailable(ProjectName) Then Return False
            Try
                ' OtherProject is a form-level field; CopyTableAsync reads it below as the source,
                ' and it stays assigned after this method returns.
                OtherProject = New clsProject(ProjectName)
                If Not IsSameSchema(Project, OtherProject) Then Return False
            Catch ex As DbSqlException
                WarningMsg(ex.Message)
                Return False
            End Try

            '--- Get Support table names to be copied ---
            'Ask user which support tables to import
            Dim SupportTableName As String
            ' The array covers indices 0 to 18 and is indexed directly by enum value, so every
            ' support enum value below Tracking must be 18 or less.
            Dim [imports](18) As Boolean
            Dim f2 As frmCopySupport = New frmCopySupport
            If f2.ShowDialogEx(Me) = DialogResult.OK Then
                ' Tracking is excluded from copying. The checklist index is the enum's offset
                ' from Stations, so the list order must match the enum order.
                For [Type] As clsProject.enumTableTypes = clsProject.enumTableTypes.Stations To clsProject.enumTableTypes.Tracking - 1
                    ' If Stations had the value 2, then enum value 2 would read checklist item 0,
                    ' value 3 would read item 1, and so on.
                    [imports]([Type]) = f2.lstTable.GetItemChecked([Type] - clsProject.enumTableTypes.Stations)
                Next
                f2.Dispose()
            Else
                ' The dialog is disposed on both branches before the copy starts.
                f2.Dispose()
                Return False
            End If
            f2 = Nothing

            'Ask user whether or not to replace data in existing support tables
            Dim Replace As Boolean = False
            ' Yes makes CopyTableAsync merge into the existing rows. No empties each chosen table
            ' before its copy. Cancel returns, and Finally still re-enables the menus.
            Select Case MessageBox.Show("Do you want to add and update existing Support table records in this project? If you select 'Yes', existing records that have key fields matching those of imported records will be updated with the new information (and the import operation will take much longer). If you select 'No', all existing records in each Support table will be deleted before importing.", "Import Table", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                Case DialogResult.Yes
                    Replace = True
                Case DialogResult.No
                    Replace = False
                Case DialogResult.Cancel
                    Return False
            End Select

            '--- Copy Support Tables ---
            Me.EnableMenus(False)

            'Copy selected support table from the source project, to the current project
            With Project
                ' This loop repeats the selection loop's range, so Tracking is never copied.
                For SupportTable As clsProject.enumTableTypes = clsProject.enumTableTypes.Stations To clsProject.enumTableTypes.Tracking - 1
                    If [imports](SupportTable) Then
                        StatusText.Text = $"Importing {SupportTable.ToString}..."
                        ' With No, the table is emptied before the copy is attempted, so a copy
                        ' that fails leaves it empty.
                        If Not Replace Then Await .DB.ExecuteNonQueryAsync($"DELETE FROM {.FullTableName(SupportTable)}", Cancel.Token)
                        ' The source and destination tables both use the enum name, and Replace is
                        ' passed through to decide between merging and overwriting.
                        If Not Await Project.CopyTableAsync(SupportTable.ToString, SupportTable.ToString, OtherProject, Replace, False, "", prog, Cancel.Token) Then
                            ' On failure the user is warned and CreateTableAsync creates the table
                            ' in this project, so the loop goes on to the next table.
                            WarningMsg($"Unable to copy Support table {SupportTable.ToString} from {OtherProject.Name}")
                            'Create the table if we don't have it, effectively importing the empty table
                            SupportTableName = Await .CreateTableAsync(SupportTable)
                        End If
                    End If
                Next
            End With

CleanUp:
            ' CleanUp is reached both after a completed copy and after the project dialog is
            ' cancelled; Finally disposes the dialog and re-enables menus.
            Return True

        Finally
            If Cancel IsNot Nothing Then Cancel.Dispose()
            If f IsNot Nothing Then f.Dispose()
            ' Runs on every return, even the early ones made before the menus were disabled, so
            ' EnableMenus(True) is always called.
            Me.EnableMenus(True)
        End Try

    End Function

    ''' <summary>
    ''' Disables the menus, runs the preview from clsWRDBImport, and imports only if the preview
    ''' returns True. The result is True whether or not anything was imported.
    ''' </summary>
    Private Async Function MgmtSupportImport() As Task(Of Boolean)
        Dim Cancel As CancellationTokenSourceEx
        Dim f As clsWRDBImport

        Me.EnableMenus(False)

        'Start the Import form to get user inputs
        f = New clsWRDBImport(PrintDoc, Project)
        With f
            .ValidateSupport = False
            .AssumeSupport = True
            .ImportFilename = ""

            ' Created inside the With block so that the Finally below can dispose it together with
            ' the import object.
            Cancel = New CancellationTokenSourceEx(Me.Cancellation)

            Try

                'Show the preview window and get the user's selected working table
                If Await .ShowPreview(Me, Me.prog) Then

                    'Reformat the shape or other input file to create 
                    Await Me.ImportSupport(f, Me.prog, Cancel.Token)

                End If

            Finally
                ' Runs whether the preview was declined, the import finished or an exception was
                ' thrown, so the menus come back in every case.
                If Cancel IsNot Nothing Then Cancel.Dispose()
                .Dispose()
                Me.EnableMenus(True)
            End Try

        End With

        ' The caller cannot tell from this value whether the user cancelled the preview.
        Return True

    End Function

#End Region

End Class
