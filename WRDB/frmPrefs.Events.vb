' Handles the events of the project preferences form and exposes application settings to one of
' its property grids. On load, the form takes a new project or the value of modWRDB.Project.Clone.
' LoadForm then fills the database type, schema, security and option grids, and the database type
' combo decides which connection controls show and what they hold. Validating handlers write user
' entries back to the form's Project, and DatabaseHasChanged, AlreadyShown, SelectedProperty and
' PrefsForm carry state between handlers. LoadForm must fill the type combo before the handlers
' that parse its text can work.
Imports System.Resources
Imports System.ComponentModel
Imports System.Security.Principal
Imports WRDB.Data
Imports WRDB.Controls
Imports System.IO.Path

Partial Public Class frmPrefs
    Inherits System.Windows.Forms.Form

#Region "Events"

    '--------------------------------------------------------------------------------
    'PROCEDURE:    cboDatabaseType_SelectedIndexChanged
    'Description:  This procedure is called whenever the DatabaseType combo box is changed
    '              or when a new project is created.
    '              At this point, the user needs to set the data source to something meaningfull.
    '              All tables will be stored inside a directory or server specified by the datasource
    '              So lets set the data source to the directory containing the current database file
    '              (eg. if user is creating a new project, with database type of Access
    '              then the correct DataSource would be the same directory as the WRPZ file.
    '              Similarly, if SQL server is being used, they must be stored in a logical database name.
    '
    Private Sub cboDatabaseType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboDatabaseType.SelectedIndexChanged
        ' Layout is suspended before the Try so that the Finally resumes it on every exit,
        ' including the early Returns below.
        tblConfig.SuspendLayout()
        Try
            Dim p = Project
            ' A cleared selection leaves the controls as they are; LoadForm relies on this when it
            ' sets SelectedIndex to -1 for a project without a database.
            If cboDatabaseType.SelectedIndex = -1 Then Return
            lblDataSource.Visible = True
            txtDataSource.Visible = True
            btnDataSource.Visible = True
            lblMasterTable.Visible = True
            cboMasterTable.Visible = True
            btnCreateMaster.Visible = True
            lblTimeout.Visible = True
            txtTimeout.Visible = True
            lblSchemaVersion.Visible = True
            cboSchemaVersion.Visible = True
            lblNotes.Visible = True
            btnTest.Visible = True

            'See if the data provider is installed on this system
            If MainWRDB.DataProviderAvailable(SelectedDatabaseType) = False Then
                ' Clearing the selection raises this handler again, and that second pass stops at
                ' the -1 check above, so an unavailable provider leaves the combo empty.
                cboDatabaseType.SelectedIndex = -1
                Return
            End If


            ' ODBC counts as file-based here even though it gets its own label below, so it also
            ' hides the database name box and the user name box.
            Dim datasource_is_file As Boolean = SelectedDatabaseType = clsDB.enumDBType.Access OrElse SelectedDatabaseType = clsDB.enumDBType.SQLite OrElse SelectedDatabaseType = clsDB.enumDBType.ODBC
            Dim username_password_enabled As Boolean
            Select Case SelectedDatabaseType
                ' Only these five types ever show the password box; any other type, such as MySQL
                ' or ODBC, hides both credential boxes outside the SQL Server path.
                Case clsDB.enumDBType.Access, clsDB.enumDBType.SQL_Server, clsDB.enumDBType.Oracle, clsDB.enumDBType.PostgreSQL, clsDB.enumDBType.SQLite
                    username_password_enabled = True
                Case Else
                    username_password_enabled = False
            End Select

            ' Only the three server types here get a visible, enabled database name browse button
            ' (see the end of this method).
            Dim datasource_can_browse As Boolean = False
            Select Case SelectedDatabaseType
                Case clsDB.enumDBType.SQL_Server, clsDB.enumDBType.Oracle, clsDB.enumDBType.PostgreSQL
                    datasource_can_browse = True
            End Select

            lblNotes.Visible = True

            btnDataSource.Enabled = True
            If SelectedDatabaseType() = clsDB.enumDBType.ODBC Then
                ' ODBC only changes the label; unlike the file types, the existing data source is
                ' not copied into the box.
                lblDataSource.Text = My.Resources.frmPrefs_cboDatabaseType_SelectedIndexChanged_SystemDSN
            ElseIf datasource_is_file Then
                lblDataSource.Text = My.Resources.frmPrefs_cboDatabaseType_SelectedIndexChanged_DatabaseName

                ' File-based data sources are shown relative, through RelativePath, rather than as
                ' the stored absolute path.
                If Not p.DB Is Nothing Then txtDataSource.Text = RelativePath(p.DB.DataSource)

                lblNotes.Text = String.Format(My.Resources.frmPrefs_cboDatabaseType_SelectedIndexChanged_Note0TablesAreAllStoredInsideASingleDatabaseFile, cboDatabaseType.Text)

                If username_password_enabled Then
                    lblNotes.Text &= My.Resources.frmPrefs_cboDatabaseType_SelectedIndexChanged_TheUsernameAndPasswordEntriesAreOptionalAndWillNormallyNotBeUsedForThisDataProvider
                End If
            Else
                lblDataSource.Text = My.Resources.frmPrefs_cboDatabaseType_SelectedIndexChanged_ServerName

                If Not p.DB Is Nothing Then txtDataSource.Text = p.DB.DataSource

                ' Server names are typed in, so the data source browse button is disabled for
                ' every non-file type.
                btnDataSource.Enabled = False

                lblDatabaseName.Text = My.Resources.frmPrefs_cboDatabaseType_SelectedIndexChanged_DatabaseName
                If Not p.DB Is Nothing Then txtDatabaseName.Text = p.DB.DatabaseName
                ' For Oracle, the same text box is labelled as a schema name instead of a database
                ' name.
                If SelectedDatabaseType() = clsDB.enumDBType.Oracle Then
                    lblDatabaseName.Text = My.Resources.frmPrefs_cboDatabaseType_SelectedIndexChanged_SchemaName
                End If

                lblNotes.Visible = True

                ' The port only feeds the note text; a server type not listed below shows port 0.
                Dim port As Integer = 0
                Select Case SelectedDatabaseType()
                    Case clsDB.enumDBType.Oracle
                        port = 1521
                    Case clsDB.enumDBType.SQL_Server
                        port = 1433
                    Case clsDB.enumDBType.PostgreSQL
                        port = 5432
                    Case clsDB.enumDBType.MySQL
                        port = 3306
                End Select
                lblNotes.Text = String.Format(My.Resources.frmPrefs_cboDatabaseType_SelectedIndexChanged_NoteThisProviderCommunicatesWithTheDatabaseServerUsingTCPIPPortNumberPortByDefaultYouMayHaveToConfigureYourComputerAndWorkgroupSFirewallToAllowTrafficThroughThisPortInfo, port)
            End If

            ' MySQL is the only server type that hides the database name box.
            lblDatabaseName.Visible = Not datasource_is_file AndAlso Not SelectedDatabaseType() = clsDB.enumDBType.MySQL
            txtDatabaseName.Visible = Not datasource_is_file AndAlso Not SelectedDatabaseType() = clsDB.enumDBType.MySQL

            btnDatabaseName.Enabled = Not (datasource_is_file Or (SelectedDatabaseType() = clsDB.enumDBType.Oracle) Or SelectedDatabaseType() = clsDB.enumDBType.MySQL)

            'Setup username and password 
            If SelectedDatabaseType() = clsDB.enumDBType.SQL_Server Then
                ' Checking or unchecking the box raises chkWindowsSecurity_CheckedChanged, which
                ' shows or hides the credential boxes; an empty stored user name or no DB yet
                ' means Windows security.
                chkWindowsSecurity.Visible = True
                If p.DB Is Nothing OrElse p.DB.UserName = "" Then
                    chkWindowsSecurity.Checked = True
                Else
                    chkWindowsSecurity.Checked = False
                End If
            Else
                chkWindowsSecurity.Visible = False
                chkWindowsSecurity.Checked = False
                ' For file types only the password box is shown; for example SQLite hides the user
                ' name but shows the password.
                lblUserName.Visible = username_password_enabled And Not datasource_is_file
                txtUserName.Visible = username_password_enabled And Not datasource_is_file
                lblPswd.Visible = username_password_enabled
                txtPswd.Visible = username_password_enabled
            End If

            ' For SQL Server with a stored user name the box was unchecked above, so the stored
            ' user name and password fill the visible boxes.
            If username_password_enabled And Not p.DB Is Nothing Then
                ' For SQL Server, an empty stored user name means Windows security.
                ' In that case the stored credentials are not copied into the boxes.
                If SelectedDatabaseType() = clsDB.enumDBType.SQL_Server AndAlso String.IsNullOrEmpty(p.DB.UserName) Then
                    chkWindowsSecurity.Checked = True
                Else
                    txtUserName.Text = p.DB.UserName
                    txtPswd.Text = p.DB.Password
                End If
            End If

            btnDatabaseName.Visible = datasource_can_browse
            ' This is the final Enabled state of the database name button, so only the browsable
            ' server types can use it.
            btnDatabaseName.Enabled = datasource_can_browse

            If p.DB Is Nothing Then
                ' A project without a DB gets a default command timeout of 30 in the box.
                txtTimeout.Text = "30"
            Else
                txtTimeout.Text = p.DB.CommandTimeout.ToString
            End If

            ' The project stores the literal text "Not Set" when it has no password; the box shows
            ' that as empty.
            If p.Password = "Not Set" Then
                txtProjectPassword.Text = ""

            Else
                txtProjectPassword.Text = p.Password
            End If

        Catch oEX As Exception
            ' Any exception is reported through frmError rather than propagated to the combo's
            ' event chain.
            frmError.ErrorMsg("", oEX, Nothing)
        Finally
            tblConfig.ResumeLayout(True)
        End Try

    End Sub

    ''' <summary>
    ''' Reacts only to selection changes the user commits, and resets the connection entries so
    ''' values from the previous provider are not carried over.
    ''' </summary>
    Private Sub cboDatabaseType_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboDatabaseType.SelectionChangeCommitted

        If cboDatabaseType.Text = "Access" Then
            WarningMsg(My.Resources.frmPrefs_cboDatabaseType_SelectionChangeCommitted_TheAccessProviderHasLimitedFunctionalityAndPoorPerformanceConsiderUsingSQLiteForALocalStorageDataProvider, "", Nothing, False, "WRDB Warning")
        End If

        'Clear the data source name if a different db provider is used
        txtDatabaseName.Clear()

        'Clear the data source name if a different db provider is used
        txtDataSource.Clear()

        'Clear out existing settings
        cboMasterTable.SelectedIndex = -1
        ' Credentials are cleared as well, since they belong to the previously selected provider.
        txtPswd.Clear()
        txtUserName.Clear()

    End Sub

    ''' <summary>
    ''' Lets the user promote a table to master; entries starting with "-" act as separators and
    ''' cannot be chosen.
    ''' </summary>
    Private Sub cboMasterTable_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboMasterTable.SelectionChangeCommitted
        If cboMasterTable.SelectedItem Is Nothing Then Exit Sub

        If cboMasterTable.SelectedItem.ToString.StartsWith("-") Then 'separator 
            cboMasterTable.SelectedIndex = -1
            Exit Sub
        End If

        Dim p = Project

        ' Only a Working table needs confirmation; any other table type is left selected with no
        ' change to the project.
        If p.GetTableType(cboMasterTable.SelectedItem.ToString) = clsProject.enumTableTypes.Working Then

            If WarningMsg(String.Format(My.Resources.frmPrefs_cboMasterTable_SelectionChangeCommitted_AreYouSureYouWantToChange0FromAWorkingToAMasterTableNNNoteYouCanAlsoUseTheDatabaseExplorerToChangeDataTablesFromWorkingToMasterAndBack, cboMasterTable.SelectedItem), "", Nothing, False, "WRDB Warning") = DialogResult.OK Then
                'Add the new master table and remove the prior master table (if there was one).
                p.MasterTableAdd(cboMasterTable.SelectedItem.ToString)
            Else
                ' Declining the warning clears the selection so the combo does not show a table
                ' that was not made master.
                cboMasterTable.SelectedIndex = -1
            End If
        End If


    End Sub

    ''' <summary>
    ''' Windows security hides both credential boxes and empties them, so no user name reaches the
    ''' project for SQL Server.
    ''' </summary>
    Private Sub chkWindowsSecurity_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkWindowsSecurity.CheckedChanged
        lblUserName.Visible = Not chkWindowsSecurity.Checked
        txtUserName.Visible = Not chkWindowsSecurity.Checked
        lblPswd.Visible = Not chkWindowsSecurity.Checked
        txtPswd.Visible = Not chkWindowsSecurity.Checked
        If chkWindowsSecurity.Checked Then
            txtUserName.Text = ""
            txtPswd.Text = ""
        End If
    End Sub

    Private Sub dgSecurity_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles dgSecurity.CellEndEdit
        ' Editing the user name in column 0 fills the role in column 1 with the default role text,
        ' replacing any role already on that row.
        If e.ColumnIndex = 0 Then
            Me.dgSecurity.Item(1, e.RowIndex).Value = cboDefaultRole.Text
        End If

    End Sub

    ''' <summary>
    ''' Clears the PrefsForm reference and stores the window position under the same "WRDB6" key
    ''' read in frmPrefs_Load.
    ''' </summary>
    Private Sub frmPrefs_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        'Unhook the form
        PrefsForm = Nothing

        'Save the window position, and all other settings which are autosaved
        SaveWindowPos("WRDB6", Me)
    End Sub

    Private Sub frmPrefs_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Closing is blocked unless Cancellation.IsOKtoCancel returns True.
        e.Cancel = Not Cancellation.IsOKtoCancel()
    End Sub

    ''' <summary>
    ''' Sets up the form's Project and fills the controls; PrefsForm points to this form until
    ''' FormClosed clears it.
    ''' </summary>
    Private Sub frmPrefs_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        PrefsForm = Me

        GetWindowPos("WRDB6", Me, ApplicationSettings.SingleScreen)

        ' The tabs stay hidden while LoadForm populates them and are shown again afterwards.
        tabMain.Visible = False
        ReplaceTooltipAndHelpText(Me, ToolTip1, HelpProvider1)

        ' With no current project or one with an empty Name, a new clsProject is used; otherwise
        ' the form edits the value returned by Clone.
        If modWRDB.Project Is Nothing OrElse modWRDB.Project.Name = "" Then
            Me.Project = New clsProject
        Else
            Me.Project = modWRDB.Project.Clone
        End If
        AdjustControlImagesDpiScale(Me)

        LoadForm()

        tabMain.Visible = True

        ' LoadForm fills txtDataSource and the other watched boxes, which raises txt_TextChanged
        ' and sets the flag; resetting it here means only later user edits count as changes.
        Me.DatabaseHasChanged = False

    End Sub
    Private Sub frmPrefs_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' The info message appears only the first time the form is shown; AlreadyShown blocks it
        ' on later Shown events.
        If Me.AlreadyShown = False Then
            frmInfoMsg.ShowInfoMsg(My.Resources.ProjectPreferences, My.Resources.fif)
        End If
        Me.AlreadyShown = True

        ' When a property name was requested, the project, user and application grids are searched
        ' in that order and the first match is selected and expanded.
        If Me.SelectedProperty <> "" Then
            'Try to select and expand the appropriate property
            For i = 1 To 3
                ' Choose uses a 1-based index, so i = 1 picks pgProjOptions and i = 3 picks
                ' pgAppOptions.
                Dim pg = CType(Choose(i, pgProjOptions, pgUserOptions, pgAppOptions), PropertyGrid)
                If pg.SelectedObject Is Nothing Then Continue For
                ' Refresh runs before the search so the grid items reflect the current values of
                ' the bound object.
                pg.Refresh()
                Dim foundItem = FindGridItem(GetRootItem(pg), Me.SelectedProperty)
                If Not foundItem Is Nothing Then
                    pg.SelectedGridItem = foundItem
                    foundItem.Expanded = True
                    Exit For
                End If
            Next

        End If

    End Sub
    ''' <summary>
    ''' Returns the value names under the machine-wide ODBC data sources registry key, skipping
    ''' names that start with "("; a missing key gives an empty list.
    ''' </summary>
    Private Function GetOdbcList() As List(Of String)

        'Read a list of ODBC drivers from the registry
        Dim output As New List(Of String)

        Using key = My.Computer.Registry.LocalMachine.OpenSubKey("SOFTWARE\ODBC\ODBC.INI\ODBC Data Sources")
            If key IsNot Nothing Then
                For Each s In key.GetValueNames
                    If Not s.ToString.StartsWith("(") Then
                        output.Add(s)
                    End If
                Next
            End If
        End Using

        Return output
    End Function

    ''' <summary>
    ''' After confirmation, clears application settings, the remembered user name, the project and
    ''' table recent-file menus and the info message flags, then rebuilds the form.
    ''' </summary>
    Private Sub lnkClearRecent_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkClearRecent.LinkClicked
        If (WarningMsg(My.Resources.frmPrefs_lnkClearRecent_LinkClicked_AreYouSureYouWantToClearAllYourCustomApplicationSettingsNoteThatAllProjectsAndTheirSettingsWillBeUnaffected, "", Nothing, False, "WRDB Warning") = DialogResult.OK) Then

            'Clear all application settings

            ApplicationSettings.ClearSettings()
            ' Settings are reloaded straight after clearing so ApplicationSettings holds values
            ' again before LoadForm reads them.
            ApplicationSettings.LoadSettings()

            'Forget the current user so they will be prompted if they log in again
            AppOptions.UserName = ""

            'Clear all menu history
            With MainForm
                With .mruMenuProj
                    .RemoveAll()
                    ' Each recent-file menu is emptied in memory and in the registry, so the
                    ' entries do not return on the next start.
                    .ClearRegistry()
                End With
                With .mruMenuTable
                    .RemoveAll()
                    .ClearRegistry()
                End With
            End With

            'Clear all info msgs
            frmInfoMsg.ResetAllInfoMsgs()

            ' LoadForm creates new option objects, so the grids show the reloaded settings.
            LoadForm()

        End If
    End Sub

    ''' <summary>
    ''' Fills every tab from the form's Project; it runs on load and again after settings are
    ''' cleared, so each list is cleared before being refilled.
    ''' </summary>
    Private Sub LoadForm()

        Try

            Me.ProjectMustClose = False
            Dim p = Project

            'Form 
            Me.Text = "Project Preferences: " & p.Name

            With cboDatabaseType
                .Items.Clear()
                ' Items run over the enum from Access to SQLite in declaration order;
                ' SelectedDatabaseType parses this text back, so each item must equal its member
                ' name with underscores shown as spaces.
                For e As clsDB.enumDBType = clsDB.enumDBType.Access To clsDB.enumDBType.SQLite
                    Dim s As String = e.ToFmt
                    .Items.Add(s)
                Next
            End With

            'Setup the schema version combo
            cboSchemaVersion.Items.Clear()
            ' The schema list starts with Unknown at index 0, which the +1 offset below and
            ' cboSchemaVersion_SelectionChangeCommitted both depend on.
            For v As clsProject.enumSchemaVersion = clsProject.enumSchemaVersion.Unknown To clsProject.enumSchemaVersion.WRDB_8
                cboSchemaVersion.Items.Add(v.ToFmt)
            Next

            If p.DB Is Nothing Then
                cboDatabaseType.SelectedIndex = -1

                'Hide all controls except the ones needed to set the db type
                For Each ctl As Control In tblConfig.Controls
                    ' A new project first shows only the controls whose names end in
                    ' "DatabaseType"; choosing a type then makes the rest visible in
                    ' cboDatabaseType_SelectedIndexChanged.
                    If ctl.Name.EndsWith("DatabaseType") = False Then ctl.Visible = False
                Next

                lblNotes.Visible = True
                lblNotes.Text = My.Resources.frmPrefs_LoadForm_SelectTheDatabaseTypeDataProviderYouWishToUseForThisNewProjectTheOnlineHelpManualDescribesTheMeritsOfEachDataProviderThenEnterTheRequiredInformationForTheDatabase

                ' New projects default to the last schema in the list and may change it.
                cboSchemaVersion.SelectedIndex = cboSchemaVersion.Items.Count - 1
                cboSchemaVersion.Enabled = True
            Else
                ' Setting the text selects the matching item and raises
                ' cboDatabaseType_SelectedIndexChanged, which fills the connection boxes from
                ' p.DB.
                cboDatabaseType.Text = System.Enum.GetName(GetType(clsDB.enumDBType), p.DB.DatabaseType).Replace("_", " ")
                ' The enum value maps to the combo index by adding 1; for example a SchemaVersion
                ' of -1 selects index 0, the only case where the combo stays editable.
                cboSchemaVersion.SelectedIndex = p.SchemaVersion + 1
                cboSchemaVersion.Enabled = p.SchemaVersion = -1
            End If

            cboMasterTable.Text = p.MasterTableName

            'Value was coming from Tracking.MASTER_DB_NAME.. the maximum size of this column
            cboMasterTable.MaxLength = (Project.dsWRDB(clsProject.enumSchemaVersion.Unknown).Tables("TRACKING").Columns("MASTER_DB_NAME").MaxLength)

            'Create the project, user and application options structures which store the current values
            ProjOptions = New clsProjOptions
            UserOptions = New clsUserOptions
            AppOptions = New clsAppOptions

            pgProjOptions.SelectedObject = ProjOptions
            pgUserOptions.SelectedObject = UserOptions
            pgAppOptions.SelectedObject = AppOptions

            pgProjOptions.ToolbarVisible = False
            pgUserOptions.ToolbarVisible = False
            pgAppOptions.ToolbarVisible = False

            'Login and Security ---------------
            With dtSecurity
                ' The security table is rebuilt with one row per entry in Project.UserRoles,
                ' storing the role as text.
                .Columns.Clear()
                .Columns.Add("UserName")
                .Columns.Add("Role")
                For Each s As KeyValuePair(Of String, Data.clsProject.enumRoles) In Project.UserRoles
                    .Rows.Add(s.Key, s.Value.ToString)
                Next
            End With

            'Setup the grid to hold usernames and roles
            Dim dg = dgSecurity
            dg.SelectionMode = DataGridViewSelectionMode.CellSelect
            dg.AllowUserToAddRows = True
            dg.AllowUserToDeleteRows = True
            dg.DataSource = dtSecurity

            dg.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

            ' DGVEditor wraps the security grid with the application's grid font, colours and
            ' scaling.
            dgeSecurity = New DGVEditor(dgSecurity, ApplicationSettings.GridFont, ApplicationSettings.GridForeColor, ApplicationSettings.GridBackColor, ApplicationSettings.ReportScaling, PrintDoc)

            With dgeSecurity

                'Set the information about the database column types

                Dim UserRoleNames As New List(Of String)
                UserRoleNames.AddRange(System.Enum.GetNames(GetType(clsProject.enumRoles)))
                cboDefaultRole.Items.Clear()
                For Each value In UserRoleNames
                    cboDefaultRole.Items.Add(value)
                Next
                cboDefaultRole.Text = Project.UserRoleDefault.ToString

                ' Column 1 becomes a drop-down limited to the role enum names, the same names
                ' loaded into cboDefaultRole.
                .SetColumnFormat(DGVEditor.enumColumnTypes.ComboBox, 1, UserRoleNames)

                With .DataGridView
                    .AllowUserToAddRows = True
                    .AllowUserToDeleteRows = True
                    .Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                End With
            End With
            ' Without a login, the database, security and project option tabs are removed and only
            ' the login and role request buttons are enabled.
            If Project Is Nothing OrElse Project.IsLoggedIn = False Then
                tabMain.TabPages.Remove(tpDatabase)
                tabMain.TabPages.Remove(tpSecurity)
                tabMain.TabPages.Remove(tpProjOptions)
                btnLogin.Enabled = True
                btnRequestRole.Enabled = True
            Else
                btnLogin.Enabled = False
                btnRequestRole.Enabled = False
            End If

        Catch ex As Exception
            frmError.ErrorMsg("", ex, Nothing)
        End Try

    End Sub

    Private Sub mnuCollapse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCollapse.Click
        ' SourceControl is the property grid the context menu was opened on, so the command
        ' applies to that grid only.
        CType(mnuPropertyGrid.SourceControl, PropertyGrid).CollapseAllGridItems()
    End Sub

    Private Sub mnuExpand_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExpand.Click
        CType(mnuPropertyGrid.SourceControl, PropertyGrid).ExpandAllGridItems()
    End Sub

    ''' <summary>
    ''' Converts the combo box selected text to a enumDBType.
    ''' </summary>
    Private Function SelectedDatabaseType() As clsDB.enumDBType
        ' Text such as "SQL Server" becomes "SQL_Server" and parses to that member; text matching
        ' no member name makes Enum.Parse throw.
        Return System.Enum.Parse(GetType(clsDB.enumDBType), cboDatabaseType.Text.Replace(" ", "_"))
    End Function

    'User changed the data source after opening the project
    Private Sub txtDataSource_Validated(sender As Object, e As EventArgs) Handles txtDataSource.Validated
        ' For Access and SQLite, the data source stored on the project is the folder of the
        ' entered file; a blank entry leaves it unchanged.
        Select Case SelectedDatabaseType()
            Case clsDB.enumDBType.Access, clsDB.enumDBType.SQLite
                If Project?.DB Is Nothing Then Exit Sub
                Try
                    If txtDataSource.Text.Trim <> "" Then
                        Project.DB.DataSource = GetDirectoryName(AbsolutePath(txtDataSource.Text, ""))
                    End If
                Catch ex As Exception
                    ' A path that cannot be resolved leaves an empty data source rather than the
                    ' previous folder.
                    Project.DB.DataSource = ""
                End Try
        End Select
    End Sub
    ''' <summary>
    ''' An empty password is accepted as is; any other entry must be confirmed in a login dialog
    ''' before it is saved to the project.
    ''' </summary>
    Private Sub txtProjectPassword_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtProjectPassword.Validating

        txtProjectPassword.Text = txtProjectPassword.Text.Trim

        If txtProjectPassword.Text = "" Then
        Else

            Using frmX As New frmLogin
            frmX.lblInfo.Text = My.Resources.frmPrefs_txtProjectPassword_Validating_PleaseReenterThePasswordToConfirm

            If frmX.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                ' The comparison ignores case and surrounding spaces, so "Secret" and "secret "
                ' match.
                If String.Equals(txtProjectPassword.Text.Trim, frmX.txtPassword.Text.Trim, StringComparison.InvariantCultureIgnoreCase) Then
                    Project.Password = txtProjectPassword.Text
                    e.Cancel = False
                Else
                    WarningMsg(My.Resources.frmPrefs_txtProjectPassword_Validating_TheTwoPasswordsDidNotMatch, "", Nothing, False, "WRDB Warning")
                    ' Cancelling validation keeps focus in the box until the passwords match or
                    ' the box is emptied.
                    e.Cancel = True
                End If
            Else
                e.Cancel = True
            End If
            End Using
        End If

    End Sub

    Private Sub txtTimeout_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txtTimeout.Validating
        'validate the value entered (in case it was pasted)

        Dim sTimeout As Integer = CInt(Val(txtTimeout.Text))
        If sTimeout <= 0 Then
            txtTimeout.SelectAll()
            e.Cancel = True
        Else
            ' The accepted value is written back, so the box holds only the whole number of
            ' seconds.
            txtTimeout.Text = sTimeout.ToString
        End If
    End Sub

    ''' <summary>
    ''' Shows the full text of the box as its tooltip and marks the database settings as changed;
    ''' the password box is not watched here.
    ''' </summary>
    Private Sub txt_TextChanged(sender As Object, e As EventArgs) Handles txtDatabaseName.TextChanged, txtDataSource.TextChanged, txtUserName.TextChanged
        Dim txt As TextBox = CType(sender, TextBox)
        ToolTip1.SetToolTip(CType(sender, Control), txt.Text)
        txt = Nothing
        DatabaseHasChanged = True
    End Sub

    Private Sub cboSchemaVersion_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboSchemaVersion.SelectionChangeCommitted
        With cboSchemaVersion
            'If the new schema selected = unknown, then change it to the default schema
            If .SelectedIndex = 0 Then
                WarningMsg(My.Resources.frmPrefs_cboSchemaVersion_SelectionChangeCommitted_YouCannotSelectUnknownSchemaVersionItHasBeenChangedToWRDB8, "", Nothing, False, "WRDB Warning")
                .SelectedIndex = 4
            End If
        End With
    End Sub

    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkCreateScripts.LinkClicked
        ' The message shows the path built from WRDBPath and "CreateTables.sql", which has to
        ' match where CreateAllTableScripts writes its file.
        Project.CreateAllTableScripts()
        WarningMsg($"The following file was created which contain the SQL scripts to create all tables in this project:{vbNewLine}{vbNewLine}{Combine(WRDBPath, "CreateTables.sql")}{vbNewLine}{vbNewLine}You can use these scripts to have the DBA create all required WRDB tables for this project (some modification may be required depending on the data provider).", "", Nothing, False, "WRDB Warning")
    End Sub

#End Region

    <DefaultPropertyAttribute("WorkspaceFile")>
    Partial Private Class clsAppOptions


        ''' <summary>
        ''' Each property here reads and writes ApplicationSettings directly, so a change in the
        ''' grid takes effect at once; the numbered category names set the order of the groups in
        ''' the grid.
        ''' </summary>
        <System.ComponentModel.DisplayName("Display Advanced Menus?")>
        <System.ComponentModel.Category("2. Display")>
        <System.ComponentModel.Description("When true, you can see many advanced menu and toolbar items. Set to false to simplify the user interface. (This preference has been deprecated and now is always set to True).")>
        <System.ComponentModel.ReadOnly(True)>
        Public Property AdvancedMenusVisible() As Boolean
            Get
                Return ApplicationSettings.AdvancedMenusVisible
            End Get
            Set(ByVal value As Boolean)
                ApplicationSettings.AdvancedMenusVisible = value
            End Set
        End Property

        ''' <summary>
        ''' The grid only shows fixed text; the value is edited through clsAIConfigEditor, and
        ''' anything assigned to this property is discarded.
        ''' </summary>
        <Editor(GetType(clsAIConfigEditor), GetType(System.Drawing.Design.UITypeEditor))>
        <System.ComponentModel.DisplayName("System Prompts")>
        <System.ComponentModel.Category("4. AI Assistant")>
        <System.ComponentModel.Description("Configure the system prompts sent to the AI for each type of assistant. Click on the ... button to open an editor.")>
        <System.ComponentModel.ReadOnly(True)>
        Public Property AIConfig As String
            Get
                Return "Click ... button to open editor."
            End Get
            Set
            End Set
        End Property

        ''' <summary>
        ''' The model name below must suit the provider chosen here; nothing in this class checks
        ''' that.
        ''' </summary>
        <System.ComponentModel.DisplayName("AI Provider")>
        <System.ComponentModel.Category("4. AI Assistant")>
        <System.ComponentModel.Description("Select the AI provider that will be used for AI features in WRDB.")>
        Public Property AIProvider() As clsAIAssistant.enumProvider
            Get
                Return ApplicationSettings.AIProvider
            End Get
            Set(ByVal value As clsAIAssistant.enumProvider)
                ApplicationSettings.AIProvider = value
            End Set
        End Property

        <System.ComponentModel.DisplayName("Model Name")>
        <System.ComponentModel.Category("4. AI Assistant")>
        <System.ComponentModel.Description("Specify the AI model name to use for AI features in WRDB. You must select a model name that is compatible with the selected AI provider. Select one that gives the appropriate balance between performance, accuracy and cost.")>
        Public Property AIModelName() As String
            Get
                Return ApplicationSettings.AIModelName
            End Get
            Set(ByVal value As String)
                ApplicationSettings.AIModelName = value
            End Set
        End Property

        ''' <summary>
        ''' The timeout is passed on in seconds without any range check here.
        ''' </summary>
        <System.ComponentModel.DisplayName("Timeout")>
        <System.ComponentModel.Category("4. AI Assistant")>
        <System.ComponentModel.Description("Specify the AI timeout (seconds) to use when executing AI instructions.")>
        Public Property AITimeout() As Integer
            Get
                Return ApplicationSettings.AITimeout
            End Get
            Set
                ApplicationSettings.AITimeout = value
            End Set
        End Property

        <System.ComponentModel.DisplayName("Token Limit")>
        <System.ComponentModel.Category("4. AI Assistant")>
        <System.ComponentModel.Description("Specify the AI token limit to use when executing AI instructions.")>
        Public Property AITokenLimit() As Integer
            Get
                Return ApplicationSettings.AITokenLimit
            End Get
            Set
                ApplicationSettings.AITokenLimit = value
            End Set
        End Property

    End Class

End Class
