' Installs the sample GIS and data archives and checks that the project and its support tables
' have the schema this program expects. Both installers get a zip through GetSampleArchive, which
' downloads it into a temporary folder or falls back to a file the user browses to. The installers
' then extract the zip with FastZip while reporting progress. The temporary folder is disposed at
' the end of each Using block, so extraction has to happen inside it. The support table check
' records its success on the project, so later calls return at once.
Imports System.Threading
Imports DotSpatial.Controls
Imports System.Drawing.Drawing2D
Imports System.Net.Mail
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.Tab
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.ToolBar
Imports Microsoft.Web.WebView2.Core
Imports Microsoft.Web.WebView2.WinForms
Imports DGVC = WRDB.Data.clsDataGridViewColumns
Imports ICSharpCode.SharpZipLib.Zip
Imports WRDB.Download

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Import From Download"

    ''' <summary>
    ''' Extracts the GIS archive under WRDBPath() and points the project's GIS directory at the GIS
    ''' Files folder there; returns False only when no archive was obtained.
    ''' </summary>
    Friend Async Function CheckGisData(prog As IProgress(Of Data.clsProgress)) As Task(Of Boolean)
        ' The downloaded archive lives in this temporary folder, which goes away at End Using, so
        ' it is extracted before then.
        Using SampleFolder As New Data.clsTempPath()

            Dim strZipPath As String = Await GetSampleArchive("GIS Files.zip", SampleFolder.Path)
            ' An empty path means the download failed and the user declined or cancelled the
            ' browse, so nothing is extracted.
            If strZipPath = "" Then Return False
            Dim Unzipper As New ICSharpCode.SharpZipLib.Zip.FastZip

            prog.Report(New Data.clsProgress("Extracting from archive file " & strZipPath, False))
            Unzipper.ExtractZip(strZipPath, WRDBPath(), "")

            Project.GisDirectory = IO.Path.Combine(WRDBPath(), "GIS Files")
            prog.Report(Nothing)
            MessageBox.Show("All sample GIS files have been installed. You can now add the shape files as individual layers or open the preconfigured file 'National.gis'", "GIS Files", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Using

        Return True
    End Function

    ''' <summary>
    ''' The archive strArchive fetched from the update repository into SampleFolder, or the copy the user browses to when it can't
    ''' be fetched; "" when there is neither.
    ''' </summary>
    Private Async Function GetSampleArchive(strArchive As String, SampleFolder As String) As Task(Of String)
        Dim strZipPath As String = ""

        ' The download keeps the archive's own name, so on success its path is just the sample
        ' folder joined with strArchive.
        If Await Updates.DownloadFileAsync(
        Data.modSettings.ApplicationSettings.GetRepositoryLocation(),
        SampleFolder, strArchive) Then
            strZipPath = IO.Path.Combine(SampleFolder, strArchive)

        ElseIf WarningMsg(
            $"Unable to download sample files from Update Repository location specified in Project Preferences ({Data.modSettings.ApplicationSettings.GetRepositoryLocation()}). Do you want to browse to select the '{strArchive}' file you manually downloaded from the WRDB web site?", "", Nothing, False, "WRDB Warning") = DialogResult.OK _
            Then
            ' Reached only after a failed download when the user answers OK to the warning; the
            ' dialog opens in My Documents with the archive name already filled in.
            Using fd As New OpenFileDialog
                fd.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
                fd.FileName = strArchive
                fd.Multiselect = False
                fd.CheckFileExists = True
                fd.CheckPathExists = True
                fd.DefaultExt = ".zip"
                fd.Title = $"Select {IO.Path.GetFileNameWithoutExtension(strArchive)} Archive"
                ' Cancelling leaves strZipPath as "", which both installers treat as failure.
                If fd.ShowDialog(Me) = DialogResult.OK AndAlso My.Computer.FileSystem.FileExists(fd.FileName) Then
                    strZipPath = fd.FileName
                End If
            End Using
        End If
        Return strZipPath
    End Function

    ''' <summary>First start, frmNewInstall's Install choice: the sample data archive, extracted into the workspace.</summary>
    Friend Async Function InstallSampleFiles(prog As IProgress(Of Data.clsProgress)) As Task(Of Boolean)
        Using SampleFolder As New Data.clsTempPath()
            Dim strZipPath As String = Await GetSampleArchive("Sample Files.zip", SampleFolder.Path)
            If strZipPath = "" Then Return False
            prog.Report(New Data.clsProgress("Extracting from archive file " & strZipPath, False))
            ' Unlike the GIS archive, this one is extracted into the workspace path rather than
            ' under WRDBPath().
            Call New ICSharpCode.SharpZipLib.Zip.FastZip().ExtractZip(strZipPath, Data.modSettings.ApplicationSettings.WorkspacePath, "")
            ' the workspace's projects (its WRDB.INI) are read again
            Data.clsConnections.ResetProjectList()
            prog.Report(Nothing)
            MessageBox.Show("All sample data files have been installed in the project workspace. You can now open a sample project with File > Open Project.", "Sample Files", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Using
        Return True
    End Function

#End Region

#Region "Check External Database Schema"

    ''' <summary>
    '''   Check that the  Project Schema is consistent with the software.
    '''   If not notify the user
    ''' </summary>
    Public Async Function CheckProjectSchemaAsync() As Task(Of Boolean)

        ' With no project loaded the check passes, and only a False from GetSchemaVersionAsync
        ' counts as inconsistent.
        If Project IsNot Nothing AndAlso Not Await Project.GetSchemaVersionAsync() Then
            ' With BypassSchemaChecks set, an inconsistent schema still returns True and shows no
            ' warning.
            If Not Project.BypassSchemaChecks Then
                WarningMsg("The Project Schema was determined to be inconsistent:\n\n" & Project.lstSchemaErrors.ToLines(", ") & "\n\nYou can change the schema of individual tables using the Database Explorer.", "", Nothing, False, "WRDB Warning")
                Return False
            End If
        End If
        Return True
    End Function

    Public Async Function CheckSupportTableSchemasAsync(prog As IProgress(Of Data.clsProgress)) As Task(Of Boolean)
        Dim prj As Data.clsProject = Project
        ' Returns True without checking anything when checks are bypassed or already passed once
        ' for this project.
        If prj.BypassSchemaChecks OrElse prj.SupportTableSchemasChecked Then Return True

        Dim anyFailed As Boolean = False
        For Each SupportTable As Data.clsProject.enumTableTypes In [Enum].GetValues(GetType(Data.clsProject.enumTableTypes))
            ' Support tables are the enum values from Stations through Tracking inclusive,
            ' so this relies on the enum's declared order.
            If SupportTable >= Data.clsProject.enumTableTypes.Stations AndAlso SupportTable <= Data.clsProject.enumTableTypes.Tracking Then
                ' Progress is the offset from Stations out of 16; Stations itself reports
                ' 0.
                prog.Report(New Data.clsProgress($"Checking Support table structures...", SupportTable - Data.clsProject.enumTableTypes.Stations, 16, True))
                ' Because Or binds tighter than OrElse, this reads (anyFailed Or table missing)
                ' OrElse schema bad. A missing table skips its schema check, and once anyFailed is
                ' True every later table still gets the existence check but no schema check. For
                ' example, if Stations fails, each following table only has TableExistsAsync
                ' awaited.
                anyFailed = anyFailed Or Not Await Project.TableExistsAsync(SupportTable, "") OrElse Not Await CheckTableSchema(SupportTable.ToString(), prog)
            End If
        Next

        prog.Report(Nothing)

        If (Not anyFailed) Then
            ' This second pass starts every support table's schema check before awaiting any of
            ' them, so all of them run at the same time under one WhenAll.
            Dim Tasks As List(Of Task(Of Boolean)) = (From SupportTable As Data.clsProject.enumTableTypes In [Enum].GetValues(GetType(Data.clsProject.enumTableTypes))
                                                      Where SupportTable >= Data.clsProject.enumTableTypes.Stations AndAlso SupportTable <= Data.clsProject.enumTableTypes.Tracking
                                                      Select CheckTableSchema(SupportTable.ToString(), prog)).ToList()
            For Each checked As Boolean In Await Task.WhenAll(Tasks)
                ' A single False result returns False without setting the checked flag.
                If Not checked Then Return False
            Next
            ' The flag is set only when both passes succeed, so a project that fails is checked
            ' again on the next call.
            prj.SupportTableSchemasChecked = True
        Else
            Return False
        End If
        Return True
    End Function

#End Region


End Class
