' Handles the Save menu of the main form. Saving to another project follows a fixed order: confirm
' the current selection, pick a destination project with a matching schema, then pick a Working
' table there and check its schema. It then copies the selected records, followed by the Support
' table rows those records reference. The destination is kept in the shared OtherProject field.
' Menus stay disabled while copying and are re-enabled on each failure exit and at the end. Saving
' a table is delegated to SaveTable from both a menu item and a toolbar button.
Imports System.Runtime.InteropServices
Imports System.Speech.Synthesis
Imports System.Windows.Forms.Timer
Imports Microsoft.Web

Imports DotSpatial.Data
Imports DotSpatial.Topology
Imports BMD2Net
Imports WRDB.Data
Imports WRDB.Data.modCommon
Imports WRDB.Download.CertificateExtensions
Imports WRDB.Download.HttpClientExtensions
Imports WRDB.Controls.frmMainComponents
Imports WRDB.Graph.WaterCharts
Imports WRDB.Data.Extensions_Forms
Imports WRDB.Download.Extensions_HttpResponseMessage
Imports WRDB.Controls
Imports WRDB.Controls.Extensions_Controls
Imports WRDB.Download
Imports WRDB.Data.modSettings
Imports WRDB.Data.Extensions_Collections
Imports WRDB.Data.tblSupportType
Imports WRDB.Download.CEDSQL
Imports WRDB.Data.clsTable
Imports WRDB.Data.clsProject

Partial Public Class frmMain
    Inherits Form

    Private Async Sub mnuSaveProject_Click(sender As Object, e As EventArgs) Handles mnuSaveProject.Click
        If Await Me.ConfirmSelectionAsync Then
            ' The last query text is read from settings only to show the user what produced the
            ' current selection; the fallback text appears if none was stored.
            Dim lcSQL As Object = FormatSQL(ApplicationSettings.GetKey(enumKey.LastQuerySQL, "No Prior SQL String!"), True)
            Dim liRecordCount = Await ActiveBrowser.GetSelectedRecordCountAsync()
            frmInfoMsg.ShowInfoMsg("Save to Project", String.Format("The most recent query criteria were:\n\n{0}\n\nwhich resulted in the selection of {1:N0} records.\n\n" &
                                   "These records will be sent to a different project and appended to an existing Working table (or you can create a new table) using the " &
                                   "following selection forms. Associated Support table records will also be exported.", lcSQL, liRecordCount).ToFmt())

            Dim lcTableName As String
            Dim loProject As frmProject

            ' The linked token source ties the copy operations to the form's cancellation, and
            ' Using disposes it on every exit path, including the early returns.
            Using loToken As New CancellationTokenSourceEx(Me.Cancellation)
                loProject = New frmProject
                loProject.Text = "Select Destination Project"
                ' Hiding the management buttons and relabelling Open turns the project manager
                ' into a plain picker; after OK the first selected row gives the project name.
                loProject.btnWorkspace.Visible = False
                loProject.btnCreate.Visible = False
                loProject.btnDelete.Visible = False
                loProject.btnEdit.Visible = False
                loProject.btnRename.Visible = False
                loProject.btnOpen.Text = "&Select"
                loProject.lnkSharedProject.Visible = False
                If loProject.ShowDialogEx(Me) = DialogResult.OK Then
                    Dim lcProject = loProject.lvwProjects.SelectedItems(0).Text
                    If Not MainWRDB.DataProviderAvailable(lcProject) Then Return
                    Try
                        OtherProject = New clsProject(lcProject, False)
                        ' The provider check and the schema comparison both must pass before any
                        ' table is chosen; a database error while opening the project is shown as
                        ' a warning and ends the command.
                        If Not Me.IsSameSchema(Project, OtherProject) Then Return
                    Catch ex As DbSqlException
                        WarningMsg(ex.Message, "", Nothing, False, "WRDB Warning")
                        Return
                    End Try

                    lcTableName = ActiveTableName()
                    ' The active table name is offered as the default, but the first table
                    ' selected in the dialog replaces it and is the one that receives the records.
                    Dim loOpenProject As New frmOpen(OtherProject, False, prog, lcTableName, clsProject.enumTableTypes.Working)
                    If loOpenProject.ShowDialogEx(Me) = DialogResult.Cancel Or loOpenProject.SelectedTables.Count = 0 Then Return
                    lcTableName = loOpenProject.SelectedTables(0)
                    If Not Await Me.CheckDataTableSchemaAsync(lcTableName, OtherProject, prog) Then Return
                    loOpenProject = Nothing

                    Me.EnableMenus(False)

                    With OtherProject
                        ' Selected records are appended from the current Project into the chosen
                        ' table; a failure here stops before any Support table is touched.
                        If Not Await .CopyTableAsync(lcTableName, clsProject.SelectedData, Project, True, True, "", prog, loToken.Token) Then
                            WarningMsg($"Unable to copy selected records to {lcTableName}", "", Nothing, False, "WRDB Warning")
                            Me.EnableMenus(True)
                            Return
                        End If

                        For lnSupptTable = clsProject.enumTableTypes.Stations To clsProject.enumTableTypes.Tracking
                            Dim lcKey As String
                            ' Choose is one-based on the enum's numeric value and picks the column
                            ' that links a Support table to the data. An empty key, or Nothing
                            ' when the value is past the list, compares equal to an empty string
                            ' and skips that table. For example, a table keyed on PCode copies
                            ' only rows whose PCode appears in some selected record.
                            lcKey = Choose(lnSupptTable, "", "", "Station_ID", "PCode", "CCode", "RCode", "QCode", "", "", "", "", "Agency", "", "", "(see below)", "", "", "")
                            StatusText.Text = $"Importing {lnSupptTable.ToString}..."
                            If lcKey = "" Then Continue For
                            Dim lcWhere As String = ""
                            ' Validation rows are matched by field name and valid value, so only
                            ' codes used in SCode or LCode of the selected data are copied; its
                            ' key text only keeps it from being skipped.
                            If lnSupptTable = clsProject.enumTableTypes.Validation Then
                                lcWhere = "(supt.field_name='SCode' AND dta.SCode=supt.valid_value) OR (supt.field_name='LCode' AND dta.LCode=supt.valid_value)"
                            Else
                                lcWhere = $"dta.{lcKey}=supt.{lcKey}"
                            End If
                            If Not Await .CopyTableAsync(lnSupptTable.ToString, lnSupptTable.ToString, Project, True, True,
                                    $"SELECT * FROM {lnSupptTable.ToString} supt WHERE EXISTS (SELECT 1 FROM {clsProject.SelectedData} dta WHERE {lcWhere})",
                                    prog, loToken.Token) Then
                                WarningMsg($"Unable to copy Support table {lnSupptTable.ToString} to {OtherProject.Name}", "", Nothing, False, "WRDB Warning")
                                StatusText.Text = ""
                                Me.EnableMenus(True)
                                Return
                            End If
                        Next

                    End With

                    ' Reached only when the main copy and every Support table copy succeeded.
                    CloseBrowser(lcTableName)
                End If
                loProject.Dispose()
                StatusText.Text = ""
                Me.EnableMenus(True)
            End Using
        End If
    End Sub

    ''' <summary>
    ''' The menu item and the toolbar button share this handler; the work and its progress reporting
    ''' through prog happen in SaveTable.
    ''' </summary>
    Private Async Sub mnuSaveTable_Click(sender As Object, e As EventArgs) Handles mnuSaveTable.Click, tbSaveTable.Click
        Await SaveTable(prog)
    End Sub

End Class
