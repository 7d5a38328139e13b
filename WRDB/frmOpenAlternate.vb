' Lets the user choose another project whose connection uses the same database type and data
' source as the current project, then pick one of its working or master tables. Loading the form
' fills the project list, and selecting a project reloads the table list through SelectedProject.
' Clicking Open, or double-clicking a table, stores a qualified table name in SelectedTable for
' the caller. SelectedProject is shared between AddTables and btnOpen_Click, so a project must be
' selected before Open runs.
Imports System.ComponentModel
Imports WRDB.Controls
Imports WRDB.Data

Public Class frmOpenAlternate

    Private ReadOnly Cancellation As New clsCancellation
    Friend Property SelectedProject As clsProject = Nothing
    Friend Property SelectedTable As String = ""

    Private Sub AddProjects()

        ' With no main form the project list stays empty, so no tables load and Open stays
        ' unavailable.
        If Not modWRDB.MainForm Is Nothing Then
            With lstProjects
                .BeginUpdate()
                .Items.Clear()

                Dim Connections As Dictionary(Of String, String) = clsConnections.GetProjectList()

                Dim Count As Integer = 0
                modWRDB.MainForm.WriteProgress("Scanning for projects on this server...")
                For Each kvp As KeyValuePair(Of String, String) In Connections
                    Dim Datasource As String = clsConnections.GetDatasource(kvp.Key).ToUpper()
                    Dim dbType As clsDB.enumDBType = clsConnections.GetProviderType(kvp.Key)

                    ' Data sources are compared in upper case, so "server1" matches "SERVER1". The
                    ' current project itself is left out.
                    If kvp.Key <> modWRDB.Project.Name AndAlso dbType = modWRDB.Project.DB.DatabaseType _
                       AndAlso Datasource = modWRDB.Project.DB.DataSource.ToUpper() Then
                        .Items.Add(kvp.Key)
                    End If

                    Count += 1
                    modWRDB.MainForm.WriteProgress("Scanning for projects on this server...", Count, Connections.Count, True)

                    ' The cancellation flag is checked after each connection, so the scan can end
                    ' early and leave a partial list.
                    If Cancellation.IsCancellationRequested() Then Exit For
                Next
                modWRDB.MainForm.WriteProgress()

                .EndUpdate()
                ' Setting the index raises SelectedIndexChanged, which runs AddTables for the
                ' first project.
                If .Items.Count > 0 Then lstProjects.SelectedIndex = 0
            End With
        End If

    End Sub

    Private Sub AddTables()
        Try
            With lstTables
                .BeginUpdate()
                Try
                    .Items.Clear()
                    ' SelectedProject is rebuilt on every project change, and btnOpen_Click reads
                    ' it.
                    SelectedProject = New clsProject(lstProjects.Text, False)
                    SelectedProject.CreateTableTemplates()

                    For Each TableName As String In SelectedProject.GetTableList(clsProject.enumTableTypes.Working _
                                                                                 , clsProject.enumTableTypes.Master)
                        .Items.Add(TableName)
                    Next

                Finally
                    ' The Finally block runs EndUpdate even when opening the project throws, so
                    ' the list keeps redrawing.
                    .EndUpdate()
                End Try
                If .Items.Count > 0 Then lstTables.SelectedIndex = 0
            End With

        Catch ex As Exception
            frmError.ErrorMsg("", ex, Nothing)
        End Try

    End Sub

    Private Sub btnHelp_Click(sender As Object, e As EventArgs) Handles btnHelp.Click
        modHelp.ShowHelp(modHelp.enumHelpManuals.eUserManual, modHelp.enumHelpTopics.eFileOpen)
    End Sub

    Private Sub btnOpen_Click(sender As Object, e As EventArgs) Handles btnOpen.Click
        Try
            Select Case SelectedProject.DB.DatabaseType
                Case clsDB.enumDBType.SQL_Server
                    ' For database "WQ" and table "Data" this gives "WQ.DBO.Data". Other types
                    ' give "WQ.Data".
                    SelectedTable = $"{SelectedProject.DB.DatabaseName}.DBO.{lstTables.Text}"
                Case Else
                    SelectedTable = $"{SelectedProject.DB.DatabaseName}.{lstTables.Text}"
            End Select
        Catch ex As Exception
            frmError.ErrorMsg("", ex, Nothing)
        End Try

    End Sub

    Private Sub frmOpenAlternate_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        modCommon.SaveWindowPos("WRDB6", Me)
    End Sub

    Private Sub frmOpenAlternate_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Closing is refused while IsOKtoCancel returns False.
        e.Cancel = Not Cancellation.IsOKtoCancel()
    End Sub

    Private Sub frmOpenAlternate_Load(sender As Object, e As EventArgs) Handles Me.Load

        Try
            ' Uses the same "WRDB6" key that FormClosed saves the window position under.
            modCommon.GetWindowPos("WRDB6", Me, ApplicationSettings.SingleScreen)
            Text = "Open Alternate Table on Server"

            AddProjects()

            modHighDpiHelper.AdjustControlImagesDpiScale(Me)
        Catch ex As Exception
            frmError.ErrorMsg("", ex, Nothing)
        End Try
    End Sub

    Private Sub lstProjects_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstProjects.SelectedIndexChanged
        AddTables()
    End Sub

    Private Sub lstTables_DoubleClick(sender As Object, e As EventArgs) Handles lstTables.DoubleClick
        btnOpen.PerformClick()
    End Sub

    Private Sub lstTables_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstTables.SelectedIndexChanged
        ' Open is enabled only while a table is selected.
        btnOpen.Enabled = (lstTables.SelectedIndex <> -1)
    End Sub
End Class
