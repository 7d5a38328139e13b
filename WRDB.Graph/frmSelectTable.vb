' Lists table names either from one database file or from a chosen WRDB project, and on OK builds
' an opened clsTable for each selected name into SelectedTables. Load picks the mode: an existing
' InitialDatabaseFile puts only its file name in cboProject and disables it; otherwise cboProject
' gets the sorted project names, with the last-used one preselected. cboProject.Enabled then
' serves as the mode flag in both the selection handler and btnOK_Click, and a selection change
' refills lstTables. Double-clicking a table behaves like OK.
Imports WRDB.Controls
Imports WRDB.Data

''' <summary>
''' Picks tables to graph: the data tables of a WRDB project, or (InitialDatabaseFile set) the tables
''' of a database file. SelectedTables holds the opened clsTables after OK.
''' </summary>
Public Class frmSelectTable
    Inherits Form

    Friend WithEvents cboProject As New ComboBox With {.Dock = DockStyle.Top, .DropDownStyle = ComboBoxStyle.DropDownList}
    Friend WithEvents lstTables As New ListBox With {.Dock = DockStyle.Fill, .SelectionMode = SelectionMode.MultiExtended, .IntegralHeight = False}
    Friend WithEvents btnOK As New Button With {.Text = "&OK", .AutoSize = True}
    Friend WithEvents btnCancel As New Button With {.Text = "&Cancel", .DialogResult = DialogResult.Cancel, .AutoSize = True}

    ''' <summary>Database file whose tables are listed (otherwise the WRDB projects are offered).</summary>
    Public InitialDatabaseFile As String = ""
    ''' <summary>
    ''' Cleared and refilled on every OK. It stays empty when none of the selected tables could be
    ''' opened.
    ''' </summary>
    Public SelectedTables As New List(Of clsTable)
    Private ReadOnly ExpertMode As Boolean
    ''' <summary>
    ''' Set only in file mode, where it is used just to reach the file's database for the table
    ''' list.
    ''' </summary>
    Private FileTable As clsTable = Nothing

    Public Sub New(DatabaseFile As String, ExpertMode As Boolean)
        InitialDatabaseFile = DatabaseFile
        Me.ExpertMode = ExpertMode
        Dim pnl As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .AutoSize = True, .FlowDirection = FlowDirection.RightToLeft}
        pnl.Controls.AddRange({btnCancel, btnOK})
        Controls.Add(lstTables)
        Controls.Add(cboProject)
        Controls.Add(pnl)
        Name = "frmSelectTable"
        Text = "Select Table or File"
        ClientSize = New Size(420, 360)
        AcceptButton = btnOK
        CancelButton = btnCancel
        StartPosition = FormStartPosition.CenterParent
        ShowInTaskbar = False
    End Sub

    Private Sub frmSelectTable_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            ' A non-empty path to a file that does not exist falls through to project mode.
            If InitialDatabaseFile <> "" AndAlso IO.File.Exists(InitialDatabaseFile) Then
                cboProject.Items.Add(IO.Path.GetFileName(InitialDatabaseFile))
                cboProject.SelectedIndex = 0
                cboProject.Enabled = False
            Else
                ' Project names are sorted alphabetically by key.
                cboProject.Items.AddRange(clsConnections.GetProjectList.Keys.OrderBy(Function(k) k).ToArray)
                Dim last As String = GetSetting("WRDB6", Name, "Project", "")
                ' The last-used project is restored when it is still listed; otherwise the first
                ' project is chosen. An empty list leaves nothing selected, and lstTables stays
                ' empty.
                If cboProject.Items.Contains(last) Then cboProject.Text = last Else If cboProject.Items.Count > 0 Then cboProject.SelectedIndex = 0
            End If
        Catch ex As Exception
            ' Any load error is reported and the form still opens.
            frmError.ErrorMsg("", ex, Nothing)
        End Try
    End Sub

    Private Sub cboProject_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboProject.SelectedIndexChanged
        ' The list is cleared first so that switching projects does not pile up tables from
        ' earlier selections.
        lstTables.Items.Clear()
        Dim db As clsDB
        If cboProject.Enabled Then
            Dim prj As New clsProject(cboProject.Text, False)
            ' A project that has no database leaves the table list empty.
            If prj.DB Is Nothing Then Return
            lstTables.Items.AddRange(prj.GetTableList(clsProject.enumTableTypes.Working).ToArray)
            Return
        End If
        FileTable = New clsTable(InitialDatabaseFile, ExpertMode)
        Dim dir As String = IO.Path.GetDirectoryName(InitialDatabaseFile), fil As String = IO.Path.GetFileName(InitialDatabaseFile)
        ' If the file table cannot be created or has no project, the list stays empty.
        If Not FileTable.CreateDatabaseFileTable(dir, fil, "") OrElse FileTable.WRDBProject Is Nothing Then Return
        db = FileTable.WRDBProject.DB
        lstTables.Items.AddRange(db.GetTableList.ToArray)
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        ' Each selected name gets its own new clsTable, opened the same way the list was filled. A
        ' table that fails to open is skipped rather than stopping the loop.
        SelectedTables.Clear()
        For Each t As String In lstTables.SelectedItems
            Dim tbl As New clsTable(InitialDatabaseFile, ExpertMode)
            Dim ok As Boolean
            If cboProject.Enabled Then
                ok = tbl.CreateWRDBTable(cboProject.Text, clsTable.enumTableType.WRDB6)
                ' Saving the project name lets Load preselect it the next time the form opens.
                SaveSetting("WRDB6", Name, "Project", cboProject.Text)
            Else
                ok = tbl.CreateDatabaseFileTable(IO.Path.GetDirectoryName(InitialDatabaseFile), IO.Path.GetFileName(InitialDatabaseFile), "")
            End If
            If Not ok Then Continue For
            ' The table name is set only after the create call succeeds, and only then is the
            ' table kept.
            tbl.TableName = t
            SelectedTables.Add(tbl)
        Next
        ' When nothing was selected or nothing opened, DialogResult stays unset and the dialog
        ' remains open.
        If SelectedTables.Count = 0 Then Return
        DialogResult = DialogResult.OK
    End Sub

    Private Sub lstTables_DoubleClick(sender As Object, e As EventArgs) Handles lstTables.DoubleClick
        ' Reuses the OK handler, so a double-click opens the selected tables with the same checks
        ' as the OK button.
        btnOK.PerformClick()
    End Sub

End Class
