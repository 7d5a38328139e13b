' Holds the application-wide state of the WRDB front end (the main form, the open project and the
' active browser) and the helpers that act on it. SetProject is the main path: it closes open
' forms and builds a clsProject. It then checks the schema and connection, puts the previous
' project back if the connection fails, updates the main form, derives the temporary table names
' and creates the temporary tables. The ActiveBrowser setter keeps the status bar in step, and the
' Active* members read through it, falling back to Project when no browser is set.
' RefreshAllFormsAsync and SupervisorEnabled walk Controls.WRDBForms to reload browsers and
' support forms after data or login changes. The rest are standalone helpers for permission
' warnings, SQL and Python comments, \n expansion in control text and linear interpolation.
Imports WRDB.Data
Imports WRDB.Data.clsProject

Module modWRDB
    Friend Const CONNECTIONTIMEOUT As Integer = 10
    Friend Const RecordCountTimeout As Integer = 10
    ''' <summary>
    ''' Joins the project name and description in the status text SetProject writes.
    ''' </summary>
    Friend DashSeparator As String = Chr(160) & "-" & Chr(160)
    Friend MacroForm As frmMacro = Nothing
    Friend MainForm As frmMain
    Friend MainWRDB As clsWRDB
    Friend MRUREGISTRY As String = "Software\VB and VBA Program Settings\WRDB6\Projects"
    Friend OtherProject As clsProject
    Friend PrefsForm As frmPrefs = Nothing
    ''' <summary>
    ''' The open project. SetProject sets it to Nothing before validating a new one, and puts the
    ''' previous value back only when the database connection fails.
    ''' </summary>
    Friend Project As clsProject = Nothing

    ''' <summary>Provide public access to the global Updates class from throughout the library.</summary>
    Public WithEvents Updates As Controls.clsUpdates

    Private LastActiveBrowser As frmBrowser

    ''' <summary>
    ''' Setting this also rewrites the main form's status bar. Assigning Nothing shows a single
    ''' space, and nothing is written while MainForm does not yet exist.
    ''' </summary>
    Friend Property ActiveBrowser As frmBrowser
        Get
            Return LastActiveBrowser
        End Get
        Set
            LastActiveBrowser = Value

            If MainForm Is Nothing Then Exit Property
            If LastActiveBrowser Is Nothing Then
                MainForm.StatusText.Text = " "
            Else
                ' For example, a count of 12345 on table Results gives "12,345 records from
                ' Results are displayed".
                MainForm.StatusText.Text = $"{LastActiveBrowser.MyRecordCount:N0} records from {LastActiveBrowser.TableName} are displayed"
            End If
        End Set
    End Property

    Friend ReadOnly Property ActiveProject() As clsProject
        Get
            ' Prefers the active browser's own project, so code acting on a browser uses that
            ' browser's project rather than the globally selected one.
            Return If(ActiveBrowser Is Nothing, Project, ActiveBrowser.Project)
        End Get
    End Property

    Friend ReadOnly Property CurrentProjectName As String
        Get
            Dim CurrentName As String = "No Project Selected"
            If Project IsNot Nothing Then CurrentName = Project.Name
            ' With no project open this gives "No Project Selected from " followed by the
            ' workspace name.
            Return CurrentName & " from " & clsConnections.WorkspaceName
        End Get
    End Property

    ''' <summary>
    ''' Requires ActiveBrowser to be set; unlike ActiveTableName, there is no Nothing check here.
    ''' </summary>
    Friend Function ActiveNumRecords() As Integer
        Return ActiveBrowser.MyRecordCount
    End Function

    Friend Function ActiveTableName() As String
        Return If(ActiveBrowser Is Nothing, "", ActiveBrowser.TableName)
    End Function

    Friend Function ActiveTableType() As enumTableTypes
        ' -1 is cast to the enum as a marker for "no active browser", so callers must handle a
        ' value outside the declared members.
        Return If(ActiveBrowser Is Nothing, CType(-1, enumTableTypes), ActiveBrowser.TableType)
    End Function

    ''' <summary>
    ''' Reads the same MyRecordCount as ActiveNumRecords and has the same precondition.
    ''' </summary>
    Friend Function ActiveTotalRecords() As Integer
        Return ActiveBrowser.MyRecordCount
    End Function

    Friend Function AskCancel() As Boolean
        ' True only when the user clicks Yes.
        Return MessageBox.Show("Are you sure you want to cancel this operation?", "WRDB", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes
    End Function

    Friend Sub CloseAllForms()
        ' Close forms using a method that DOES NOT modify the reader while forms are being closed
        For Each frm In Controls.WRDBForms.ToList
            frm.Value.Close()
        Next
        ' Cleared after the loop so that no closed form stays registered.
        Controls.WRDBForms.Clear()

        ' Walks backwards because closing a form removes it from OpenForms and shifts the later
        ' indexes.
        For i = Application.OpenForms.Count - 1 To 0 Step -1
            Dim Frm = Application.OpenForms(i)
            ' ReSharper disable once InvertIf
            If TypeOf Frm Is Graph.frmGraph Then
                Frm.Close()
            End If
        Next
    End Sub

    Friend Sub CloseBrowser(TableName As String)
        ' ToList takes a snapshot, because closing a browser may change WRDBForms during the loop.
        ' Every browser on a matching table is closed, not only the first.
        For Each frm In Controls.WRDBForms.ToList
            If TypeOf frm.Value Is frmBrowser AndAlso CType(frm.Value, frmBrowser).TableName = TableName Then frm.Value.Close()
        Next
    End Sub

    ''' <summary>
    ''' Warns and returns False when the project lacks rights to create, alter or delete tables.
    ''' </summary>
    Public Function HasTablePermissions(Project As clsProject) As Boolean
        If Project.HasTablePermissions Then Return True
        WarningMsg("Warning: you do not have sufficient privileges to create, alter, or delete tables. Database permissions are assigned by your database administrator (DBA) and are often purposely withheld from standard users to prevent them from altering the database without authorization. If you really need to create, edit, update, or delete tables, either ask your DBA to grant you permissions or have the DBA login and use WRDB to perform the necessary operations.", "", Nothing, False, "WRDB Warning")
        Return False
    End Function

    ''' <summary>
    ''' Once the general check fails, this always returns False. On SQL Server it first shows the
    ''' permissions the user does hold on the given table, only as information.
    ''' </summary>
    Public Function HasTablePermissions(Project As clsProject, TableName As String) As Boolean
        Dim HasPerms = HasTablePermissions(Project)
        If HasPerms = True Then Return True

        Dim Perms As New List(Of String)
        If Project.DB.DatabaseType = clsDB.enumDBType.SQL_Server Then
            ' Show permissions
            Using Conn = Project.DB.CreateConnection()
                Conn.Open()
                ' Single quotes are doubled so that a name like O'Brien stays inside the string
                ' literal, and Nothing becomes ''. The subentity_name filter keeps object-level
                ' rows and drops column-level ones.
                Using rs = Project.DB.ExecuteReader($"SELECT permission_name FROM fn_my_permissions('{If(TableName, "").Replace("'", "''")}', 'OBJECT') WHERE subentity_name ='';", Conn)
                    If rs IsNot Nothing Then
                        Do While rs.Read()
                            Perms.Add(rs.GetValue(0).ToString().Trim)
                        Loop
                    End If
                End Using
            End Using

            WarningMsg($"The full list of table permissions according to SQL Server is:\n\n{Perms.ToCSV(", ", "<NULL>")}.", "", Nothing, False, "WRDB Warning")

        End If

        Return False

    End Function

    Public Function HasViewPermissions(Project As clsProject) As Boolean
        If Project.HasViewPermissions Then Return True
        WarningMsg("Warning: you do not have sufficient privileges to create or delete views. Database permissions are assigned by your database administrator (DBA) and are often purposely withheld from standard users to prevent them from altering the database without authorization. If you really need to create, edit, update, or delete tables, either ask your DBA to grant you permissions or have the DBA login and use WRDB to perform the necessary operations.", "", Nothing, False, "WRDB Warning")
        Return False
    End Function

    ''' <summary>
    ''' When the stored path is unusable, falls back to WRDBPath(), creates that folder, warns, and
    ''' saves it as the WorkspacePath setting. It returns False so the caller knows the fallback
    ''' happened.
    ''' </summary>
    Friend Function IsWorkspacePathValid() As Boolean
        If ApplicationSettings.IsWorkspacePathValid Then Return True
        Dim WorkspacePath As String = WRDBPath()
        CreateDirectoryIfNotExists(WorkspacePath)
        ' Backslashes in the path are doubled so the separators are not taken for the \n markers
        ' the message uses for line breaks.
        WarningMsg($"The path to the WRDB.ini configuration file specified for this computer ({GetSetting("WRDB6", "General", "AppDataPath", "").Replace("\", "\\")} could not be accessed, most likely because the path references a network share which is not currently available. This path is stored in the registry and is normally set using the WRDB application by clicking the Config button on the Open Project form. To troubleshoot this issue, try to manually connect to this path using Windows Explorer, and notify your network administrator if you are unable to do so. If you need to reset the path to the WRDB.ini file, contact the WRDB Project Supervisor.\n\nFor the time being, the path has been reset to {WorkspacePath}.", "", Nothing, False, "WRDB Warning")
        SaveSetting("WRDB6", "General", "WorkspacePath", WorkspacePath)
        Return False
    End Function

    ''' <summary>
    ''' Unlike ActiveBrowser, which holds whatever was last assigned, this reads the MDI child that
    ''' is focused now. It returns Nothing when that child is not a browser.
    ''' </summary>
    Friend Function SelectedBrowser() As frmBrowser
        If MainForm Is Nothing Then Return Nothing
        Dim Form As frmMain = MainForm
        Return If(Form.ActiveMdiChild IsNot Nothing AndAlso TypeOf Form.ActiveMdiChild Is frmBrowser, CType(MainForm.ActiveMdiChild, frmBrowser), Nothing)
    End Function

    Friend Function SetProject(ProjectName As String, Optional KeepFormsOpen As Boolean = False, Optional ShowNewProjectForm As Boolean = False) As Boolean
        ' Forms belong to the old project, so they are closed before the switch unless
        ' KeepFormsOpen is set.
        If Not KeepFormsOpen Then If Not Controls.WRDBForms Is Nothing Then CloseAllForms()
        Dim LastProject = Project
        Project = Nothing
        ' An empty name leaves no project open and returns False.
        If ProjectName = "" Then Return False

        If MainWRDB.DataProviderAvailable(ProjectName) = False Then
            ProjectName = ""
            Return False
        End If

        Try
            Project = New clsProject(ProjectName, False)
            ' An empty Name after construction means the project could not be loaded.
            If Project.Name = "" Then Return False

            If Project.SchemaVersion = clsProject.enumSchemaVersion.Unknown Then
                WarningMsg($"The database schema is not recognized:\n\n{Project.lstSchemaErrors.ToCSV(", ", "<NULL>").Replace(", ", vbNewLine)}\n\nUse the Database Explorer to change the WRDB schema and all required tables will be created and/or upgraded.", "", Nothing, False, "WRDB Warning")
            End If

            ' ReSharper disable once InvertIf
            If Project.SchemaVersion < clsProject.enumSchemaVersion.WRDB_8 Then
                Controls.frmInfoMsg.ShowInfoMsg("New WRDB Schema Available", $"This Project uses an older schema version ({Project.SchemaVersion.ToFmt}). Consider upgrading to schema version {enumSchemaVersion.WRDB_8.ToFmt} to take advantage of the latest features available in WRDB.\n\nIf you wish to continue to use the older schema version (for backwards compatibility with older versions of WRDB) you can suppress this warning message.")
            End If
        Catch ex As Exception
            ' Any exception while building or checking the project is reported, and the switch
            ' fails.
            Controls.frmError.ErrorMsg(ex.Message, ex, Nothing)
            Return False
        End Try

        With Project
            If .SchemaVersion = enumSchemaVersion.Unknown Then Controls.frmInfoMsg.ShowInfoMsg("Invalid Schema Detected", $"WARNING! Invalid or inconsistent table schema detected in Project: {.Name}.\n\nThis project should be recreated with the desired schema or manually corrected using the Database Explorer. Alternatively, you can use the Database Explorer to change the WRDB schema and all required tables will be created and/or upgraded.")

            Dim DatabaseIsValid As Boolean = False
            Try
                ' Reading DB can itself throw when the connection cannot be made. That case is
                ' caught and counts as an invalid database.
                DatabaseIsValid = (.DB IsNot Nothing)
            Catch ex As Exception
                Controls.frmError.ErrorMsg("Unable to connect to database.", ex, Nothing)
                DatabaseIsValid = False
            End Try
            If DatabaseIsValid = False Then
                Dim myAssembly As Reflection.Assembly = Reflection.Assembly.GetExecutingAssembly()
                WarningMsg($"Unable to connect to database; this may be due to a server outage, lack of security clearance, or a missing database file. Please select a different project or contact your database administrator.\n\nInformation about the executing assembly:\n\nFull Name: {myAssembly.Location.Replace("\", "\\")}\nVersion: {myAssembly.GetName().Version}\nLast Updated: {System.IO.File.GetLastWriteTime(myAssembly.Location):g}\n\n{Project?.DB?.LastException?.ToString()}", "", Nothing, False, "WRDB Warning")
                myAssembly = Nothing

                ' Only this failure path puts the previous project back, but the forms closed
                ' earlier stay closed.
                Project = LastProject
                Return False
            End If

            ' Login controls appear only for projects that have a supervisor password.
            MainForm.mnuFileLogin.Visible = Not String.IsNullOrEmpty(.Password)
            MainForm.tbFileLogin.Enabled = Not String.IsNullOrEmpty(.Password)
            ' For example: "Lakes - Monitoring data [Schema Version: ...]", with the name and
            ' description joined by DashSeparator.
            MainForm.StatusText.Text = $"{.Name}{DashSeparator}{.Description} [Schema Version: {.SchemaVersion.ToFmt}]"
            MainForm.SetTitlebarText()
            MainForm.SetBackgroundGraphic()

            ' A password of "Not Set" while the database has its own password sends the user to
            ' project preferences to set a supervisor password.
            If .Password = "Not Set" AndAlso .DB IsNot Nothing AndAlso Not String.IsNullOrEmpty(.DB.Password) Then
                WarningMsg("WRDB has recently implemented the Project Supervisor concept in which security is handled via the Project " & "Supervisor password rather than the database password. Please go to project " & "preferences and enter a Supervisor password before continuing.", "", Nothing, False, "WRDB Warning")
                MainForm.mnuFilePrefs.PerformClick()
            End If
            MainForm.EnableBrowserMenus()

            ' Stores the project name as the last-used project setting.
            ApplicationSettings.SetKey(modSettings.enumKey.LastProjectName, ProjectName)

            ' SelectedView carries the user name so each user gets their own view. Each name is
            ' then passed through SQLGetValidTableName so it meets the database's naming rules.
            ' SelectedData briefly holds the raw table name, and it ends up as the view at the end
            ' of the method.
            SelectedTable = $"{TempPrefix}WRDBData"
            SelectedView = $"{TempPrefix}{ApplicationSettings.UserName}_WRDBView"
            RptData = $"{DataPrefix}WRDBRpt"
            ExtData = $"{DataPrefix}ExtData"
            SelectedData = SelectedTable
            SelectedTable = .DB.SQLGetValidTableName(SelectedData)
            SelectedView = .DB.SQLGetValidTableName(SelectedView)
            RptData = .DB.SQLGetValidTableName(RptData)
            ExtData = .DB.SQLGetValidTableName(ExtData)

            DisplaySeconds = ApplicationSettings.DisplaySeconds
            ' A failure here only warns; the project still opens.
            If Not .CreateAllTempTables() Then WarningMsg("Unable to create Temporary tables; you will be unable to query data or run reports.", "", Nothing, False, "WRDB Warning")

            MainForm.Refresh()

            ' The new-project handling runs only when the user setting allows it and the caller
            ' asked for it.
            If ApplicationSettings.ShowNewProject And ShowNewProjectForm Then
                MainForm.AddMruProject()
                ' Users whose role gives no use of a password-protected project are offered a
                ' role request instead of the new-project handling.
                If .UserRole = enumRoles.Prohibited And Not .Password = "" Then
                    If WarningMsg("You have not been assigned a user role that allows" & " you to use this Project. Do you want to send a message to the" & " Project Supervisor requesting access?", "", Nothing, False, "WRDB Warning") = DialogResult.OK Then
                        MainForm.RequestRole()
                    End If
                Else
                    MainForm.NewProjectSelected()
                End If
            End If

            SelectedData = SelectedView
            ' Records the user as active in this project before reporting success.
            .SaveUserInfo(clsUserInfo.enumStatus.Active)
            Return True
        End With
    End Function

    ''' <summary>Go through all open forms and refresh their browsers when necessary.</summary>
    Friend Async Function RefreshAllFormsAsync(prog As IProgress(Of clsProgress)) As Task(Of Boolean)
        ' Save the list of open forms before we start doing anything that might change the list of forms (e.g., closing forms!).
        Dim forms = New Dictionary(Of String, System.Windows.Forms.Form)(Controls.WRDBForms)

        ' Now do the rest of the work.
        ' ReSharper disable once InconsistentNaming
        For Each kvp In forms.ToList()

            ' The snapshot can still hold forms that were closed while earlier awaits ran, so
            ' disposed ones are skipped.
            If kvp.Value.IsDisposed Then Continue For

            If TypeOf kvp.Value Is frmBrowser Then
                ' Renew each Browser's record count.
                Dim brw = DirectCast(kvp.Value, frmBrowser)
                ' Only browsers on Working tables recount their records before the grid is
                ' refilled.
                If brw.TableType = enumTableTypes.Working Then Await brw.ResetMyRecordCounts(prog)
                ' Refresh data on each Persistent Browser.
                Await brw.FillGridAsync()
                brw = Nothing

            ElseIf TypeOf kvp.Value Is frmSupport Then
                ' Recreate subordinate table GSV's in case source TSV's were renewed.
                DirectCast(kvp.Value, frmSupport).LoadTables(CType(-1, enumTableTypes))
                ' (and its grids bound to them, as the form's own reloads do: left on the old tables, their edits were never saved by Apply)
                DirectCast(kvp.Value, frmSupport).LoadGrids()
            End If

        Next kvp
        ' Always True; failures inside the browsers are not turned into a False result here.
        Return True
    End Function

    ''' <summary>
    ''' Returns True when there is nothing to unlock: no project, already logged in, no supervisor
    ''' password, or no database. It returns False when the user cancels, enters a wrong password,
    ''' or is sent to preferences.
    ''' </summary>
    Public Async Function SupervisorEnabled() As Task(Of Boolean)
        If Project IsNot Nothing AndAlso Not Project.IsLoggedIn AndAlso Not String.IsNullOrEmpty(Project.Password) AndAlso Project.DB IsNot Nothing Then
            If Project.Password = "Not Set" Then
                ' A "Not Set" supervisor password with no database password leaves the project
                ' open without a prompt.
                If String.IsNullOrEmpty(Project.DB.Password) Then Return True
                WarningMsg("WRDB has recently implemented the Project Supervisor concept in " & "which security is handled via the Project Supervisor password " & "rather than the database password. Please go to project " & "preferences and enter a Supervisor password before continuing.", "", Nothing, False, "WRDB Warning")
                MainForm.mnuFilePrefs.PerformClick()
                Return False
            End If

            Using PasswordForm = New frmLogin
                If PasswordForm.ShowDialog(MainForm) = DialogResult.OK Then
                    ' The entry is trimmed and compared ignoring case, so "Secret " matches
                    ' "secret".
                    If PasswordForm.txtPassword.Text.Trim.Equals(Project.Password, StringComparison.InvariantCultureIgnoreCase) Then
                        Project.IsLoggedIn = True
                        MainForm.SetTitlebarText()

                        MainForm.EnableBrowserMenus()

                        ' After login, each Working-table browser switches to all owners' records,
                        ' closes its selected-records browser and refills its grid.
                        For Each frm In Controls.WRDBForms
                            If Not TypeOf frm.Value Is frmBrowser Then Continue For
                            Dim b = DirectCast(frm.Value, frmBrowser)
                            If b.TableType <> enumTableTypes.Working Then Continue For
                            b.ShowAllOwnerRecords = True
                            ' ReSharper disable once MethodSupportsCancellation
                            b.CloseSelectedRecordsBrowser()
                            Await b.FillGridAsync
                            b = Nothing
                        Next
                        Return True
                    End If
                    WarningMsg("The password you supplied is invalid; Project Supervisor mode cannot be activated.", "", Nothing, False, "WRDB Warning")
                    Return False
                End If
            End Using
            ' Reached when the login dialog is dismissed without OK.
            Return False
        End If
        Return True
    End Function

    ''' <summary>Shows an error through the error form (text, exception and project as frmError.ErrorMsg takes them).</summary>
    Friend Sub ErrorMsg(Optional ErrorText As String = "", Optional ex As Exception = Nothing, Optional Project As clsProject = Nothing)
        Controls.frmError.ErrorMsg(ErrorText, ex, Project)
    End Sub

    ''' <summary>A table name the open project's database accepts.</summary>
    Friend Function GetValidTableName(TableName As String) As String
        ' Trims the name first; this requires an open project with a database.
        Return Project.DB.SQLGetValidTableName(TableName.Trim)
    End Function

    ''' <summary>
    ''' The first prompt of a saved query: the text between the first pair of braces, e.g. "Station" for
    ''' "WHERE Station_ID='{Station}'"; "" when none is left.
    ''' </summary>
    Friend Function GetSQLPrompt(SQL As String) As String
        ' [^{}]+ rejects empty or nested braces. For example, "{}{Site}" yields "Site", and SQL
        ' with no braces yields "".
        Dim m = System.Text.RegularExpressions.Regex.Match(If(SQL, ""), "\{([^{}]+)\}")
        Return If(m.Success, m.Groups(1).Value, "")
    End Function

    ''' <summary>The first comment (-- or /* */) of a saved SQL item, given as its text or as the file holding it.</summary>
    Friend Function SQLGetComment(SQLOrFile As String) As String
        Dim sql As String = If(SQLOrFile, "")
        ' The argument is read as a file only when it contains no invalid path characters and
        ' names an existing file; otherwise it is treated as the SQL text itself.
        If sql.IndexOfAny(IO.Path.GetInvalidPathChars) = -1 AndAlso IO.File.Exists(sql) Then sql = IO.File.ReadAllText(sql)
        Dim m = System.Text.RegularExpressions.Regex.Match(sql, "--(.*)|/\*(.*?)\*/", System.Text.RegularExpressions.RegexOptions.Singleline)
        If Not m.Success Then Return ""
        ' Group 1 is set only for a -- match; otherwise the text comes from the block comment.
        Return If(m.Groups(1).Success, m.Groups(1).Value, m.Groups(2).Value).Trim
    End Function

    ''' <summary>The first # comment of a saved Python script.</summary>
    Friend Function PythonGetComment(FileName As String) As String
        If Not IO.File.Exists(FileName) Then Return ""
        For Each line As String In IO.File.ReadLines(FileName)
            ' Shebang lines are skipped. All leading # characters are removed, so "  ## Title"
            ' gives "Title".
            If line.TrimStart.StartsWith("#") AndAlso Not line.TrimStart.StartsWith("#!") Then Return line.TrimStart.TrimStart("#"c).Trim
        Next
        Return ""
    End Function

    ''' <summary>Turns the \n and \t written in a form's tooltips, help strings, labels and text boxes into line breaks and tabs.</summary>
    Friend Sub ReplaceTooltipAndHelpText(CtlParent As Control, Tool As ToolTip, Help As HelpProvider)
        ' Recurses into every child control, so controls nested in panels and group boxes are
        ' covered too.
        For Each Ctl As Control In CtlParent.Controls
            If Tool IsNot Nothing Then Tool.SetToolTip(Ctl, Tool.GetToolTip(Ctl).Replace("\n", Environment.NewLine).Replace("\t", vbTab))
            ' Labels and text boxes get only \n expanded, not \t.
            If TypeOf Ctl Is Label OrElse TypeOf Ctl Is TextBox Then Ctl.Text = Ctl.Text.Replace("\n", Environment.NewLine)
            ' Help may be Nothing, in which case h is Nothing and the help step is skipped.
            Dim h As String = Help?.GetHelpString(Ctl)
            If h IsNot Nothing Then Help.SetHelpString(Ctl, h.Replace("\n", Environment.NewLine).Replace("\t", vbTab))
            ReplaceTooltipAndHelpText(Ctl, Tool, Help)
        Next
    End Sub

    ''' <summary>The value at time x on the straight line through (x1, y1) and (x2, y2); y1 when both points share a time.</summary>
    Friend Function InterpolateY(x As Date, x1 As Date, y1 As Single, x2 As Date, y2 As Single) As Single
        If x2 = x1 Then Return y1
        ' For example, with (0:00, 10) and (1:00, 20), x = 0:15 gives 10 + 10 × 900 / 3600 = 12.5.
        ' An x outside the two times extrapolates along the same line.
        Return CSng(y1 + (y2 - y1) * (x - x1).TotalSeconds / (x2 - x1).TotalSeconds)
    End Function
End Module
