' Copies every ordinary table from a project the user picks into the open project, overwriting
' same-named tables. A project dialog is cut down to selection only. The choice is checked against
' the current project and confirmed, and the source is opened and compared by schema before
' anything is copied. Tables are then copied one at a time, with both progress reporters updated
' and cancellation checked before each copy.
Imports WRDB.Data
Imports WRDB.Download
Imports System.ComponentModel.DescriptionAttribute
Imports WRDB.Data.modSettings
Imports WRDB.Webmap
Imports DotSpatial.Controls
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Copy Project "

    ''' <summary>
    ''' Returns False on any early stop: same project, user declines, provider unavailable, schema
    ''' mismatch, database error, cancellation or a failed table copy.
    ''' </summary>
    Private Async Function MgmtProjectCopy(prog As IProgress(Of clsProgress), progAll As IProgress(Of clsProgress)) As Task(Of Boolean)
        Dim fProjects As frmProject
        Dim ProjectOld As clsProject
        Dim sProject As String

        ' The token source built from Cancellation is checked before each table and passed into
        ' every copy.
        Using cts = New CancellationTokenSourceEx(Cancellation)
            fProjects = New frmProject
            Try
                fProjects.Text = "Select Source Project"
                ' Hiding the management buttons leaves the dialog able only to pick a project,
                ' with Open relabelled as Select.
                fProjects.btnWorkspace.Visible = False
                fProjects.btnCreate.Visible = False
                fProjects.btnDelete.Visible = False
                fProjects.btnEdit.Visible = False
                fProjects.btnRename.Visible = False
                fProjects.lnkSharedProject.Visible = False
                fProjects.btnOpen.Text = "&Select"
                If fProjects.ShowDialogEx(Me) = DialogResult.OK Then
                    sProject = fProjects.lvwProjects.SelectedItems(0).Text

                    If sProject = Project.Name Then
                        WarningMsg("You must select a project other than the current one.", "", Nothing, False, "WRDB Warning")
                        Return False
                    End If

                    'Confirm
                    If MessageBox.Show(String.Format("Are you sure you want to copy all tables from the selected Project ({0}) into the current Project ({1})?\n\nNote that all existing tables will be overwritten if you continue.", sProject, Project.Name).ToFmt, "Copy From...", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = DialogResult.Cancel Then Return False

                    EnableMenus(False)

                    If Not MainWRDB.DataProviderAvailable(sProject) Then
                        Return False
                    End If

                    Try
                        ' OtherProject is not declared here, so the opened source project outlives
                        ' this method.
                        OtherProject = New clsProject(sProject, False)
                        If Not IsSameSchema(Project, OtherProject) Then
                            Return False
                        End If
                    Catch ex As DbSqlException
                        WarningMsg(ex.Message, "", Nothing, False, "WRDB Warning")
                        Return False
                    End Try

                    ' The current project is the copy target: CopyTableAsync runs on it with
                    ' OtherProject as the source.
                    ProjectOld = Project
                    Dim lstTables As List(Of String) = Await OtherProject.DB.GetTableListAsync()
                    For i As Integer = 0 To lstTables.Count - 1
                        ' Views are skipped by the views of the target project, not the source.
                        If (Await ProjectOld.DB.GetViewListAsync).Contains(lstTables(i), System.StringComparer.OrdinalIgnoreCase) Then Continue For
                        If OtherProject.GetTableType(lstTables(i)) = clsProject.enumTableTypes.HiddenData Then Continue For   ' the database's own tables (Sqlite_Sequence) and temporary ones

                        ' The overall bar gets i against Count - 1, the other gets i against
                        ' Count; with 5 tables, the third reports 2 of 4 and 2 of 5.
                        progAll.Report(New clsProgress($"Copying from {sProject};", i, lstTables.Count - 1, True))
                        prog.Report(New clsProgress("Importing " & lstTables(i), CLng(i), CLng(lstTables.Count), True))

                        If cts.IsCancellationRequested Then Return False
                        If Not Await ProjectOld.CopyTableAsync(lstTables(i), lstTables(i), OtherProject, False, True, "", prog, cts.Token) Then Return False
                        ' Edit time is reset only when a browser is open and the copied table is
                        ' not the one it shows.
                        If ActiveBrowser IsNot Nothing AndAlso Not lstTables(i).Equals(ActiveTableName(), StringComparison.OrdinalIgnoreCase) Then ApplicationSettings.ResetEditTime()
                    Next
                    ProjectOld = Nothing
                End If

            Finally
                fProjects.Dispose()
                fProjects = Nothing

                'Hide the progressbar and status text
                prog.Report(Nothing)
                progAll.Report(Nothing)
            End Try
        End Using

        Return True
    End Function

#End Region

End Class
