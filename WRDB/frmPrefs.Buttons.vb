Imports WRDB.Controls
Imports WRDB.Data

Partial Public Class frmPrefs
    Inherits System.Windows.Forms.Form

    ''' <summary>The database that the fields of the Database tab describe (a relative SQLite or Access file is taken from the folder the project's entry reads it back from).</summary>
    Private Function DatabaseFromFields() As clsDB
        Dim DBType = SelectedDatabaseType(), Source As String = txtDataSource.Text.Trim
        If DBType = clsDB.enumDBType.SQLite OrElse DBType = clsDB.enumDBType.Access Then Source = AbsolutePath(Source, "")
        Return clsDB.GetDataProvider(DBType, Source, txtDatabaseName.Text.Trim, txtUserName.Text.Trim, txtPswd.Text, CInt(Val(txtTimeout.Text)))
    End Function

    ''' <summary>The edited project takes the database of the fields when they changed or it has none (a new SQLite file is created), and the schema version chosen.</summary>
    Private Sub UseDatabaseFromFields()
        If DatabaseHasChanged OrElse Project.DB Is Nothing Then
            Project.DB = DatabaseFromFields()
            ProjectMustClose = True
        End If
        If Project.DB.DatabaseType = clsDB.enumDBType.SQLite AndAlso Not IO.File.Exists(Project.DB.DataSource) Then Project.DB.CreateDatabase(Project.DB.DatabaseName)
        'a new database gets its Settings table here (as clsProject.Initialize does), so saving doesn't report it missing
        If Not Project.TableExists(clsProject.enumTableTypes.Settings, "") Then Project.CreateTable(clsProject.enumTableTypes.Settings, "")
        If cboSchemaVersion.Enabled AndAlso cboSchemaVersion.SelectedIndex > 0 Then Project.SchemaVersion = CType(cboSchemaVersion.SelectedIndex - 1, clsProject.enumSchemaVersion)
    End Sub

    ''' <summary>
    ''' Copies the fields into the edited project, creates a missing SQLite database file, saves the
    ''' preferences (workspace file and the project's Settings table) and reopens a project whose
    ''' database changed.
    ''' </summary>
    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        Try
            If tabMain.TabPages.Contains(tpDatabase) Then
                If cboDatabaseType.SelectedIndex = -1 Then
                    WarningMsg("Please select the database type (data provider) for this project.", "", Nothing, False, "WRDB Warning")
                    Exit Sub
                End If
                UseDatabaseFromFields()
                'a new database gets the Support tables that CheckSupportTablesExistAsync looks for (Tracking and Journal too, which creating tables needs)
                If ProjectMustClose Then
                    For t As clsProject.enumTableTypes = clsProject.enumTableTypes.Stations To clsProject.enumTableTypes.Settings
                        If Not Project.TableExists(t, "") AndAlso Not Project.CreateTable(t) Then WarningMsg($"Unable to create the {t} table of this project.", "", Project.DB.LastException, False, "WRDB Warning") : Exit For
                    Next
                End If
                If cboMasterTable.Text.Trim <> "" AndAlso Not cboMasterTable.Text.StartsWith("-") Then Project.MasterTableName = cboMasterTable.Text.Trim
            End If
            If tabMain.TabPages.Contains(tpSecurity) Then
                dgSecurity.EndEdit()
                Project.UserRoles.Clear()
                For Each row As DataRow In dtSecurity.Rows
                    Dim Role As clsProject.enumRoles
                    If row.RowState <> DataRowState.Deleted AndAlso TestNull(row(0), "") <> "" AndAlso [Enum].TryParse(TestNull(row(1), ""), Role) Then Project.UserRoles(row(0).ToString) = Role
                Next
                Dim DefaultRole As clsProject.enumRoles
                If [Enum].TryParse(cboDefaultRole.Text, DefaultRole) Then Project.UserRoleDefault = DefaultRole
            End If

            Project.SavePreferences()
            ApplicationSettings.SaveSettings()
            clsConnections.ResetProjectList()

            'the open project is reopened with the saved settings (a new project is opened by its creator)
            If modWRDB.Project IsNot Nothing AndAlso modWRDB.Project.DB IsNot Nothing AndAlso modWRDB.Project.Name = Project.Name Then
                SetProject(Project.Name, Not ProjectMustClose, False)
            End If
            ProjectMustClose = False
            DialogResult = DialogResult.OK
        Catch ex As Exception
            frmError.ErrorMsg("Unable to save the preferences.", ex, Nothing)
        End Try
    End Sub

    Private Sub btnTest_Click(sender As Object, e As EventArgs) Handles btnTest.Click
        If cboDatabaseType.SelectedIndex = -1 Then Exit Sub
        Dim db As clsDB = DatabaseFromFields()
        If db.TestConnection() Then
            MessageBox.Show("The connection to the database succeeded.", "Test Connection", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            WarningMsg("Unable to connect to the database; check the settings.", "", db.LastException, False, "Test Connection")
        End If
    End Sub

    Private Async Sub btnLogin_Click(sender As Object, e As EventArgs) Handles btnLogin.Click
        If Await SupervisorEnabled() Then
            Project.IsLoggedIn = True
            LoadForm()
        End If
    End Sub

    ''' <summary>Creates a new, empty Master table under a name the user gives and makes it the project's Master table.</summary>
    Private Async Sub btnCreateMaster_Click(sender As Object, e As EventArgs) Handles btnCreateMaster.Click
        'a new project's database is the one its fields name
        If cboDatabaseType.SelectedIndex = -1 Then Exit Sub
        UseDatabaseFromFields()
        Dim TableName As String = Strings.Left(InputBox("Enter the name of the new Master table:", "Create Master Table", "Master"), cboMasterTable.MaxLength).Trim
        If TableName = "" Then Exit Sub
        TableName = Await Project.CreateTableAsync(clsProject.enumTableTypes.Master, TableName)
        If TableName = "" Then Exit Sub
        Project.MasterTableAdd(TableName)
        cboMasterTable.Text = TableName
    End Sub

    ''' <summary>The project's Master tables, a separator line, then its Working tables (which may be made Master).</summary>
    Private Async Sub cboMasterTable_DropDown(sender As Object, e As EventArgs) Handles cboMasterTable.DropDown
        If Project.DB Is Nothing Then Exit Sub
        Dim PriorText As String = cboMasterTable.Text
        cboMasterTable.Items.Clear()
        cboMasterTable.Items.AddRange(Project.MasterTableList.ToArray)
        cboMasterTable.Items.Add("-----")
        cboMasterTable.Items.AddRange((Await Project.GetTableListAsync(clsProject.enumTableTypes.Working)).ToArray)
        cboMasterTable.Text = PriorText
    End Sub

    Private Sub tabMain_SelectedIndexChanged(sender As Object, e As EventArgs) Handles tabMain.SelectedIndexChanged
        pgProjOptions.Refresh()
        pgUserOptions.Refresh()
        pgAppOptions.Refresh()
    End Sub

    ''' <summary>Browses for the database file of a file database (Access, SQLite); a new file name may be given.</summary>
    Private Function GetDatabaseAsync(txt As TextBox) As Task
        Select Case SelectedDatabaseType()
            Case clsDB.enumDBType.SQLite, clsDB.enumDBType.Access
                Using dlg As New SaveFileDialog With {.OverwritePrompt = False, .CheckFileExists = False, .Title = "Select or Enter Database File",
                                                      .Filter = If(SelectedDatabaseType() = clsDB.enumDBType.SQLite, "SQLite databases (*.sqlite;*.db)|*.sqlite;*.db|All files (*.*)|*.*", "Access databases (*.mdb;*.accdb)|*.mdb;*.accdb"),
                                                      .FileName = txt.Text}
                    If dlg.ShowDialog(Me) = DialogResult.OK Then txt.Text = dlg.FileName
                End Using
        End Select
        Return Task.CompletedTask
    End Function

End Class
