' A dialog for choosing three things: the folder holding WRDB.ini, a WRDB project listed from that
' workspace, and a folder of .rdl report files. The constructor seeds ProjectName and ReportDir.
' Load copies them and the stored workspace path into the controls, then fills the project list.
' The browse buttons and Validating handlers check each folder before taking it. Accept runs on OK
' and after a workspace folder validates; it saves the workspace path to the shared application
' settings and copies the choices into the public fields the caller reads once the dialog closes.
Imports System.ComponentModel
Imports WRDB.Data
Imports Microsoft.VisualBasic.FileIO
Imports Ookii.Dialogs.WinForms

Public Class frmConfigWRDB
    Private Project As clsProject
    Public ProjectName As String
    Public ReportDir As String

    Public Sub New(ProjectName As String, ReportDir As String)
        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.ProjectName = ProjectName
        Me.ReportDir = ReportDir
    End Sub

#Region " Private Functions "
    ''' <summary>
    ''' Returns False and changes nothing while the project box is empty, so OK leaves the dialog
    ''' open. Otherwise it builds a clsProject from the typed or chosen name and saves all three
    ''' choices.
    ''' </summary>
    Private Function Accept() As Boolean
        If cboWRDBProjects.Text = "" Then
            Return False
        End If

        ' Kept so that FillWRDBProjectList can reselect this name after the list is rebuilt.
        Project = New clsProject(cboWRDBProjects.Text, False)
        modSettings.ApplicationSettings.WorkspacePath = txtWRDBDir.Text
        ProjectName = cboWRDBProjects.Text
        ReportDir = txtReportDir.Text

        Return True
    End Function

#Region " Event Handlers "

    Private Sub btnCancel_Click(sender As System.Object, e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btnOK_Click(sender As System.Object, e As System.EventArgs) Handles btnOK.Click
        If Accept() Then
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub

    Private Sub btnReportDir_Click(sender As Object, e As EventArgs) Handles btnReportDir.Click
        ' Repeats the browser until a folder with at least one top-level .rdl file is picked, the
        ' browser is cancelled, or Cancel is pressed on the warning. A good folder only updates
        ' the text box.
        Do
            Using dlg As New VistaFolderBrowserDialog
            dlg.SelectedPath = txtReportDir.Text

            If (dlg.ShowDialog(Me) = Windows.Forms.DialogResult.OK) Then
                If My.Computer.FileSystem.GetFiles(dlg.SelectedPath, SearchOption.SearchTopLevelOnly, "*.rdl").Count > 0 Then
                    txtReportDir.Text = dlg.SelectedPath
                    Exit Do
                End If

                If MessageBox.Show("This directory does not contain any report (*.RDB) files. " & _
                                   "Please try again or cancel.", "Warning", MessageBoxButtons.OKCancel) = Windows.Forms.DialogResult.Cancel Then
                    Exit Do
                End If
            Else
                Exit Do
            End If

            End Using
        Loop
    End Sub

    Private Sub btnWRDBDir_Click(sender As Object, e As EventArgs) Handles btnWRDBDir.Click
        ' Like the report loop, but success saves the path to settings at once and reloads the
        ' projects through ResetWRDBDir.
        Do
            Using dlg As New VistaFolderBrowserDialog
            dlg.SelectedPath = txtWRDBDir.Text

            If (dlg.ShowDialog(Me) = Windows.Forms.DialogResult.OK) Then
                If My.Computer.FileSystem.FileExists(dlg.SelectedPath & "\WRDB.ini") Then
                    ResetWRDBDir(dlg.SelectedPath)
                    Exit Do
                End If

                If MessageBox.Show("This directory does not contain a WRDB configuration file (WRDB.ini). " & _
                                   "Please try again or cancel and install WRDB on one computer, specify a network share " & _
                                   "for the configuration file, and configure the RLIMS project according to the RLIMS Users Guide.", _
                                   "Warning", MessageBoxButtons.OKCancel) = Windows.Forms.DialogResult.Cancel Then
                    Exit Do
                End If
            Else
                Exit Do
            End If

            End Using
        Loop
    End Sub

    Private Sub FillWRDBProjectList()
        cboWRDBProjects.Items.Clear()

        ' Project names are the keys of clsConnections.GetProjectList. ResetWRDBDir stores the new
        ' workspace path in settings before calling this.
        For Each ProjectName As String In clsConnections.GetProjectList.Keys
            cboWRDBProjects.Items.Add(ProjectName)
        Next

        ' Restores the last accepted project, if any, after the items were cleared.
        If Project IsNot Nothing Then
            cboWRDBProjects.Text = Project.Name
        End If
    End Sub

    Private Sub frmConfig_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        txtWRDBDir.Text = modSettings.ApplicationSettings.WorkspacePath
        txtReportDir.Text = ReportDir

        FillWRDBProjectList()
        ' Set after the list is filled, so the caller's name replaces any name FillWRDBProjectList
        ' chose from Project.
        cboWRDBProjects.Text = ProjectName
    End Sub

    Private Sub ResetWRDBDir(NewPath As String)
        txtWRDBDir.Text = NewPath
        modSettings.ApplicationSettings.WorkspacePath = NewPath

        FillWRDBProjectList()
    End Sub

    ''' <summary>
    ''' Cancelling Validating keeps focus in the box until it names an existing folder with at least
    ''' one top-level .rdl file.
    ''' </summary>
    Private Sub txtReportDir_Validating(sender As System.Object, e As System.ComponentModel.CancelEventArgs) Handles txtReportDir.Validating
        Dim Files As IEnumerable(Of String)

        If My.Computer.FileSystem.DirectoryExists(txtReportDir.Text) Then
            Files = My.Computer.FileSystem.GetFiles(txtReportDir.Text, SearchOption.SearchTopLevelOnly, "*.rdl")
        End If

        ' OrElse short-circuits, so Files is only counted when the folder exists and was searched.
        If Not My.Computer.FileSystem.DirectoryExists(txtReportDir.Text) OrElse (Files.Count = 0) Then
            WarningMsg("You must select a folder containing one or more .RDL files.", "", Nothing, False, "WRDB Warning")
            e.Cancel = True
        End If
    End Sub

    Private Sub txtWRDBDir_Validating(sender As System.Object, e As System.ComponentModel.CancelEventArgs) Handles txtWRDBDir.Validating
        If My.Computer.FileSystem.DirectoryExists(txtWRDBDir.Text) AndAlso My.Computer.FileSystem.FileExists(txtWRDBDir.Text & "\WRDB.ini") Then
            ' Accept returns False while no project is selected; the project list is refilled
            ' from the new folder either way.
            Accept()
            ResetWRDBDir(txtWRDBDir.Text)
        Else
            WarningMsg("You must select a folder containing WRDB.ini.", "", Nothing, False, "WRDB Warning")
            e.Cancel = True
        End If
    End Sub

#End Region

#End Region
End Class
