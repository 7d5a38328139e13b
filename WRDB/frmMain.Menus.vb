Imports WRDB.Controls
Imports WRDB.Data
Imports WRDB.Data.modCommon

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Menus, Title and Recent Items "

    ''' <summary>
    ''' The table type of the project's working (data) tables, as the menus and browsers ask for it.
    ''' </summary>
    Friend Const WorkingItems As clsProject.enumTableTypes = clsProject.enumTableTypes.Working

    ''' <summary>
    ''' Disables the menus and toolbar while a long task runs; enabling them again sets each item
    ''' for the open project and browser.
    ''' </summary>
    Friend Sub EnableMenus(Optional Enable As Boolean = True)
        mnuMain.Enabled = Enable
        tbMain.Enabled = Enable
        If Enable Then EnableBrowserMenus()
    End Sub

    ''' <summary>
    ''' Items that work on a table need an open browser; items that work on a project need a project.
    ''' </summary>
    Friend Sub EnableBrowserMenus()
        Dim HasProject As Boolean = Project IsNot Nothing
        Dim HasBrowser As Boolean = HasProject AndAlso ActiveBrowser IsNot Nothing AndAlso Not ActiveBrowser.IsDisposed

        For Each mnu As ToolStripItem In {mnuEdit, mnuSelect, mnuReport, mnuSave, mnuFilePrint}
            mnu.Enabled = HasBrowser
        Next
        For Each mnu As ToolStripItem In {mnuGraph, mnuGIS, mnuAI, mnuFilePrefs, mnuFileNewWorking, mnuFileOpenWorking, mnuFileOpenMaster,
                                          mnuFileOpenSupport, mnuFileOpenAlternate, mnuFileOpenExternal, mnuFileMgmt, mnuFileUser, mnuFileExplore,
                                          mnuFileRecentTables, mnuFileLogin, mnuFileGIS, mnuFileGraph}
            mnu.Enabled = HasProject
        Next
        For Each item As ToolStripItem In tbMain.Items
            Select Case True
                Case item Is tbFileNewProject, item Is tbFileOpenProject, item Is tbHelpContents, TypeOf item Is ToolStripSeparator
                Case item.Name.StartsWith("tbFile")
                    item.Enabled = HasProject
                Case Else
                    item.Enabled = HasBrowser
            End Select
        Next
        'a Master table is edited in the grid only once Edit | Allow Editing of Master Table is checked
        If HasBrowser Then mnuEditGrid.Enabled = ActiveBrowser.TableType <> clsProject.enumTableTypes.Master OrElse AllowEditMaster : tbEditGrid.Enabled = mnuEditGrid.Enabled
        mnuFileRecentProjects.Enabled = mnuFileRecentProjects.DropDownItems.Count > 0
        mnuRptACPQA.Available = HasProject AndAlso Project.ReportShowACPQA    ' the project's preference Show ... QA Reports
        mnuWindowClose1.Enabled = ActiveMdiChild IsNot Nothing
        mnuWindowCloseAll.Enabled = MdiChildren.Length > 0
    End Sub

    Friend Sub SetTitlebarText()
        If Project Is Nothing Then
            Text = "Water Resources Database"
        Else
            Text = $"WRDB{DashSeparator}{If(String.IsNullOrEmpty(Project.TitlebarText), CurrentProjectName, Project.TitlebarText)}{If(Project.IsLoggedIn AndAlso Project.Password <> "", " (Supervisor)", "")}"
        End If
    End Sub

    ''' <summary>Shows the project's desktop color and graphic behind the browser windows.</summary>
    Friend Sub SetBackgroundGraphic()
        Dim Desktop As MdiClient = Me.Controls.OfType(Of MdiClient).FirstOrDefault
        If Desktop Is Nothing OrElse Project Is Nothing Then Exit Sub
        If Project.DesktopColor.A = 255 Then Desktop.BackColor = Project.DesktopColor ' an unset color is saved as "0" and reads back transparent
        Desktop.BackgroundImageLayout = Project.DesktopGraphicLayout
        Desktop.BackgroundImage = If(IO.File.Exists(Project.DesktopGraphicFile), Image.FromFile(Project.DesktopGraphicFile), Nothing)
    End Sub

    ''' <summary>Puts the open project at the top of the recent projects and loads its recent tables.</summary>
    Friend Sub AddMruProject()
        If Project Is Nothing Then Exit Sub
        mruMenuProj.AddFile(Project.Name)
        mruMenuProj.SaveToRegistry()
        mruMenuTable.LoadFromRegistry(MRUREGISTRY & "\" & Project.Name)
        EnableBrowserMenus()
    End Sub

    ''' <summary>Puts the active table at the top of the project's recent tables.</summary>
    Friend Sub AddMruTable()
        If Project Is Nothing OrElse ActiveTableName() = "" Then Exit Sub
        mruMenuTable.AddFile(ActiveTableName)
        mruMenuTable.SaveToRegistry(MRUREGISTRY & "\" & Project.Name)
    End Sub

    ''' <summary>
    ''' The recent-item menus' DropDownItemClicked handlers open the item clicked.
    ''' </summary>
    Private Sub MruItemClicked(number As Integer, filename As String)
    End Sub

    Private Sub mnuFileRecentProjects_DropDownItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles mnuFileRecentProjects.DropDownItemClicked
        ' The recent list's items show "&1 name" and keep the project name in their Tag.
        Dim ProjectName As String = CStr(If(e.ClickedItem.Tag, e.ClickedItem.Text))
        If SetProject(ProjectName, False, True) Then
            AddMruProject()
        Else
            mruMenuProj.RemoveFile(ProjectName)
            mruMenuProj.SaveToRegistry()
        End If
    End Sub

    Private Async Sub mnuGraphOpen_DropDownItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles mnuGraphOpen.DropDownItemClicked
        ' The recent list's items show "&1 name" and keep the file name in their Tag.
        Dim FileName As String = CStr(If(e.ClickedItem.Tag, e.ClickedItem.Text))
        If FileName = "" Then Exit Sub
        If Await ShowGraph(FileName) Then mruMenuGraph.AddFile(FileName) : mruMenuGraph.SaveToRegistry()
    End Sub

    ''' <summary>The recent graph list is the graph window's too: it is read again as the Graphs menu opens.</summary>
    Private Sub mnuGraph_DropDownOpening(sender As Object, e As EventArgs) Handles mnuGraph.DropDownOpening
        mruMenuGraph?.LoadFromRegistry()
    End Sub

    ''' <summary>The recent map list is the map window's too: it is read again as the Maps menu opens.</summary>
    Private Sub mnuGIS_DropDownOpening(sender As Object, e As EventArgs) Handles mnuGIS.DropDownOpening
        mruMenuGIS?.LoadFromRegistry()
    End Sub

    Private Async Sub mnuGISOpen_DropDownItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles mnuGISOpen.DropDownItemClicked
        If e.ClickedItem.Text = "" Then Exit Sub
        ' A recent-list item shows a numbered, shortened path; its Tag holds the file.
        Dim GisFile As String = CStr(If(e.ClickedItem.Tag, e.ClickedItem.Text))
        Await CheckGisData(prog)
        Extensions_Forms.ShowEx(New Gis.frmGIS(GisFile), Me)
        mruMenuGIS.AddFile(GisFile) : mruMenuGIS.SaveToRegistry()
    End Sub

    ''' <summary>Shows what the user can do next with the project just opened.</summary>
    Friend Sub NewProjectSelected()
        Using f As New frmNewProject(prog)
            f.ShowDialogEx(Me)
        End Using
    End Sub

    ''' <summary>Asks the Project Supervisor (through the shared project's messages) for a user role.</summary>
    Friend Sub RequestRole()
        If Project Is Nothing Then Exit Sub
        Project.SendMessage(Project.SupervisorUserName, clsUserMsg.enumPriority.Standard,
                            $"User {ApplicationSettings.UserName} requests a user role for Project {Project.Name}.")
        MessageBox.Show($"Your request has been sent to the Project Supervisor ({Project.SupervisorUserName}).", "Request Role", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

#End Region

#Region " Window Menu "

    Private Sub mnuWindow_Click(sender As Object, e As EventArgs) Handles mnuWindowCascade.Click, mnuWindowTileHoriz.Click, mnuWindowTileVert.Click,
                                                                        mnuWindowArrange.Click, mnuWindowClose1.Click, mnuWindowCloseAll.Click
        Select Case True
            Case sender Is mnuWindowCascade : LayoutMdi(MdiLayout.Cascade)
            Case sender Is mnuWindowTileHoriz : LayoutMdi(MdiLayout.TileHorizontal)
            Case sender Is mnuWindowTileVert : LayoutMdi(MdiLayout.TileVertical)
            Case sender Is mnuWindowArrange : LayoutMdi(MdiLayout.ArrangeIcons)
            Case sender Is mnuWindowClose1 : ActiveMdiChild?.Close()
            Case sender Is mnuWindowCloseAll
                CloseAllForms()
                ActiveBrowser = Nothing
                EnableBrowserMenus()
        End Select
    End Sub

#End Region

#Region " File Functions "

    ''' <summary>
    ''' Opens a table of the project (the active one when none is given) in a browser; an open
    ''' browser of that table is brought to the front. SQL limits the records shown.
    ''' </summary>
    Friend Async Function OpenDataTableAsync(TableName As String, prog As IProgress(Of clsProgress), Optional SelectedProject As clsProject = Nothing, Optional SQL As String = "") As Task(Of Boolean)
        If SelectedProject Is Nothing Then SelectedProject = Project
        If SelectedProject Is Nothing OrElse String.IsNullOrEmpty(TableName) Then Return False
        For Each brw In MdiChildren.OfType(Of frmBrowser)
            If (brw.TableName.Equals(TableName, StringComparison.OrdinalIgnoreCase) OrElse brw.FullTableName.Equals(TableName, StringComparison.OrdinalIgnoreCase)) AndAlso brw.Project Is SelectedProject AndAlso SQL = "" Then
                brw.Activate()
                Return True
            End If
        Next
        prog?.Report(New clsProgress($"Opening {TableName}..."))
        Dim frm As New frmBrowser(TableName, SelectedProject.GetTableType(TableName), SelectedProject, prog, SQL)
        frm.MdiParent = Me
        frm.ShowEx()
        ActiveBrowser = frm
        EnableBrowserMenus()
        prog?.Report(Nothing)
        Await Task.Yield()
        Return True
    End Function

    ''' <summary>Opens a project picked in the project manager.</summary>
    Friend Function FileOpenProject(prog As IProgress(Of clsProgress)) As Boolean
        Using f As New frmProject
            If f.ShowDialogEx(Me) <> DialogResult.OK OrElse f.lvwProjects.SelectedItems.Count = 0 Then Return False
            Return SetProject(f.lvwProjects.SelectedItems(0).Text, False, True)
        End Using
    End Function

    Friend Async Function FileOpenWorkingAsync(prog As IProgress(Of clsProgress)) As Task(Of Boolean)
        If Project Is Nothing Then Return False
        Using f As New frmOpen(Project, True, prog, "", clsProject.enumTableTypes.Working)
            If f.ShowDialogEx(Me) <> DialogResult.OK Then Return False
            For Each Tbl In f.SelectedTables
                If Not Await OpenDataTableAsync(Tbl, prog, Nothing, "") Then Return False
                AddMruTable()
            Next
        End Using
        EnableMenus(True)
        Return True
    End Function

    Friend Async Function FileOpenSupport(prog As IProgress(Of clsProgress)) As Task(Of Boolean)
        If Project Is Nothing Then Return False
        If Not Await CheckSupportTablesExistAsync(prog) Then Return False
        Dim frm As New frmSupport(prog)
        frm.MdiParent = Me
        frm.ShowInTaskbar = False   ' as its Activated sets it, but before its window exists (Mono loads a recreated window again)
        frm.ShowEx()
        Return True
    End Function

    ''' <summary>Edits the preferences of the open project; a changed database reopens it.</summary>
    Friend Async Function FilePrefs() As Task(Of Boolean)
        If Project Is Nothing Then Return False
        Using f As New frmPrefs(prog, "")
            If f.ShowDialogEx(Me) <> DialogResult.OK Then Return False
        End Using
        SetTitlebarText()
        SetBackgroundGraphic()
        Await RefreshAllFormsAsync(prog)
        EnableBrowserMenus()
        Return True
    End Function

    ''' <summary>Prints the active browser's grid (after a preview) on the page that Page Setup set, as the grid's own Print command does.</summary>
    Friend Sub FilePrint()
        If ActiveBrowser Is Nothing OrElse ActiveBrowser.IsDisposed Then Exit Sub
        With New DGVPrinter(ActiveBrowser.dgBrowser, PrintDoc) With {.Title = Project.Name, .Footer = Now.ToString("MMMM d, yyyy")}
            .PrintDataGridView(True)
        End With
    End Sub

    Friend Sub FilePrintSetup()
        Using dlg As New PageSetupDialog With {.Document = PrintDoc}
            dlg.ShowDialog(Me)
        End Using
    End Sub

    ''' <summary>
    ''' Picks the folder holding the workspace file (WRDB.ini); the open project is closed.
    ''' </summary>
    Friend Sub FileWorkspace()
        Using dlg As New FolderBrowserDialog With {.Description = "Select the folder that holds (or will hold) the workspace file WRDB.ini", .SelectedPath = ApplicationSettings.WorkspacePath}
            If dlg.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
            SetProject("")
            ApplicationSettings.WorkspacePath = dlg.SelectedPath
            clsConnections.ResetProjectList()
        End Using
        SetTitlebarText()
        EnableMenus(True)
    End Sub

#End Region

End Class
