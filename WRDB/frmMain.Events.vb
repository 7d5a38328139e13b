' Connects the main window's menus and toolbar to saved items, macro recording and playback, and
' messages between users. Saved-item menus are rebuilt each time they open, from files in the
' project's private and shared folders or from database views and macro files. Each rebuilt entry
' is tagged "Saved" so that one click handler can tell it from the fixed commands and route it by
' the menu that raised the event. Macro recording listens to the ItemClicked events of the main
' strips and appends one line per leaf command. Messaging stores the shared project name in the
' settings file, and the message timer is switched off while messages are shown and switched back
' on only when a shared project name is set.
Imports System.IO
Imports WRDB.Controls
Imports WRDB.Data
Imports WRDB.Data.modCommon

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Saved Items "

    ''' <summary>
    ''' The AI, Create, Edit and Delete items of each saved-item menu; the action is the end of the
    ''' item's name and the kind of item its start.
    ''' </summary>
    Private Sub mnuSavedItem_Click(sender As Object, e As EventArgs) Handles mnuGraphAI.Click, mnuGraphCreate.Click, mnuGraphEdit.Click, mnuGraphDelete.Click,
                                                                           mnuMapAI.Click, mnuMapCreate.Click, mnuMapEdit.Click, mnuMapDelete.Click,
                                                                           mnuRptAI.Click, mnuRptCreate.Click, mnuRptEdit.Click, mnuRptDelete.Click,
                                                                           mnuRptPyAI.Click, mnuRptPyCreate.Click, mnuRptPyEdit.Click, mnuRptPyDelete.Click,
                                                                           mnuRptRBAI.Click, mnuRptRBCreate.Click, mnuRptRBEdit.Click, mnuRptRBDelete.Click,
                                                                           mnuViewAI.Click, mnuViewEdit.Click, mnuViewDelete.Click,
                                                                           mnuMacroEdit.Click, mnuMacroDelete.Click,
                                                                           mnuImportSavedAI.Click, mnuImportSavedCreate.Click, mnuImportSavedEdit.Click, mnuImportSavedDelete.Click
        Dim ItemName As String = DirectCast(sender, ToolStripItem).Name
        ' The action comes from the end of the sender's name, so "mnuRptPyEdit" gives Edit. Each
        ' suffix must equal an enumSavedAction member name for Enum.Parse. First throws if no
        ' suffix matches, which every handled item avoids.
        Dim Action As enumSavedAction = [Enum].Parse(GetType(enumSavedAction), {"AI", "Create", "Edit", "Delete"}.First(Function(s) ItemName.EndsWith(s)))
        Dim ItemType As enumSavedItems
        ' Cases are tried in order, so "mnuRptPy" and "mnuRptRB" must come before "mnuRpt", which
        ' would also match them. Case Else catches the mnuImportSaved items.
        Select Case True
            Case ItemName.StartsWith("mnuGraph") : ItemType = enumSavedItems.Graph
            Case ItemName.StartsWith("mnuMap") : ItemType = enumSavedItems.Map
            Case ItemName.StartsWith("mnuRptPy") : ItemType = enumSavedItems.Report_Py
            Case ItemName.StartsWith("mnuRptRB") : ItemType = enumSavedItems.Report_RB
            Case ItemName.StartsWith("mnuRpt") : ItemType = enumSavedItems.Report_SQL
            Case ItemName.StartsWith("mnuView") : ItemType = enumSavedItems.View
            Case ItemName.StartsWith("mnuMacro") : ItemType = enumSavedItems.Macro
            Case Else : ItemType = enumSavedItems.Import
        End Select
        SavedItemAction(Action, ItemType)
    End Sub

    ''' <summary>
    ''' Lists the saved items (private ones first, then shared) after the last separator of their
    ''' menu as it opens; the menu's DropDownItemClicked runs the item picked.
    ''' </summary>
    Private Sub mnuSaved_DropDownOpening(sender As Object, e As EventArgs) Handles mnuSelectSaved.DropDownOpening, mnuRptSaved.DropDownOpening, mnuRptRB.DropDownOpening,
                                                                                 mnuRptPython.DropDownOpening, mnuGraphSaved.DropDownOpening, mnuSavedMaps.DropDownOpening,
                                                                                 mnuExportSaved.DropDownOpening, mnuImportSaved.DropDownOpening, mnuSaveView.DropDownOpening, mnuMacro.DropDownOpening
        If Project Is Nothing Then Exit Sub
        Dim mnu As ToolStripMenuItem = DirectCast(sender, ToolStripMenuItem)
        With mnu.DropDownItems
            ' Walking backwards keeps the indexes valid while removing. It clears the previous
            ' saved list up to the last separator, so fixed commands above it survive. A menu with
            ' no separator loses every item.
            For i As Integer = .Count - 1 To 0 Step -1
                If TypeOf .Item(i) Is ToolStripSeparator Then Exit For
                .RemoveAt(i)
            Next
            For Each ItemName In SavedItemNames(mnu)
                ' "&" is doubled so the menu shows it literally instead of as a mnemonic. The
                ' "Saved" tag is what the click handler tests, and the macro path undoes the
                ' doubling.
                .Add(New ToolStripMenuItem(ItemName.Replace("&", "&&")) With {.Tag = "Saved"})
            Next
        End With
    End Sub

    Private Function SavedItemNames(mnu As ToolStripMenuItem) As List(Of String)
        Dim Names As New List(Of String)
        ' Macros are the .macro files in WRDBPath(), ordered by full path. Because they all share
        ' one folder, that is the same as ordering by name.
        If mnu Is mnuMacro Then Return Directory.GetFiles(WRDBPath(), "*.macro").OrderBy(Function(s) s).Select(Function(s) Path.GetFileNameWithoutExtension(s)).ToList
        If mnu Is mnuSaveView Then
            For Each ViewName As String In Project.DB.GetViewList()
                ' Only views whose names start with the data prefix, compared without regard to
                ' case, are listed, and the prefix is removed from each name shown.
                If ViewName.StartsWith(clsProject.DataPrefix, StringComparison.OrdinalIgnoreCase) Then Names.Add(ViewName.Substring(clsProject.DataPrefix.Length))
            Next
            Return Names
        End If
        Dim DirType As clsAIAssistant.enumAIType, Ext As String
        ' Any menu not matched here, which is mnuImportSaved, is treated as an import list of
        ' Python files.
        Select Case True
            Case mnu Is mnuSelectSaved : DirType = clsAIAssistant.enumAIType.SavedQuery : Ext = "*.sql"
            Case mnu Is mnuRptSaved : DirType = clsAIAssistant.enumAIType.SQLReport : Ext = "*.rpt"
            Case mnu Is mnuRptRB : DirType = clsAIAssistant.enumAIType.ReportBuilder : Ext = "*.rdl"
            Case mnu Is mnuRptPython : DirType = clsAIAssistant.enumAIType.PythonReport : Ext = "*.py"
            Case mnu Is mnuGraphSaved : DirType = clsAIAssistant.enumAIType.PythonGraph : Ext = "*.py"
            Case mnu Is mnuSavedMaps : DirType = clsAIAssistant.enumAIType.PythonMap : Ext = "*.py"
            Case mnu Is mnuExportSaved : DirType = clsAIAssistant.enumAIType.Export : Ext = "*.exp"
            Case Else : DirType = clsAIAssistant.enumAIType.Import : Ext = "*.py"
        End Select
        ' The private folder is read first, so a name found in both folders appears once, in its
        ' private position. A folder that does not exist is skipped.
        For Each Folder In {Project.PrivateDir(DirType), Project.SharedDir(DirType)}
            If Not Directory.Exists(Folder) Then Continue For
            For Each f In Directory.GetFiles(Folder, Ext).OrderBy(Function(s) s)
                Dim ItemName As String = Path.GetFileNameWithoutExtension(f)
                If Not Names.Contains(ItemName) Then Names.Add(ItemName)
            Next
        Next
        Return Names
    End Function

    Private Async Sub mnuSaved_DropDownItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles mnuSelectSaved.DropDownItemClicked, mnuRptSaved.DropDownItemClicked, mnuRptRB.DropDownItemClicked,
                                                                                                           mnuRptPython.DropDownItemClicked, mnuGraphSaved.DropDownItemClicked, mnuSavedMaps.DropDownItemClicked,
                                                                                                           mnuExportSaved.DropDownItemClicked, mnuImportSaved.DropDownItemClicked, mnuSaveView.DropDownItemClicked, mnuMacro.DropDownItemClicked
        ' Fixed commands carry no "Saved" tag and leave here, so their own Click handlers do the
        ' work. Calling Equals on the literal also copes with a Nothing tag.
        If Not "Saved".Equals(e.ClickedItem.Tag) Then Exit Sub
        If sender Is mnuMacro Then SavedMacroClicked(e.ClickedItem.Text.Replace("&&", "&")) : Exit Sub   ' its playback clicks items of mnuMain
        ' The main menu strip is hidden while the chosen item is dispatched and shown again after
        ' the Select.
        mnuMain.Hide()
        Select Case True
            Case sender Is mnuSelectSaved : SavedSelectClicked(e.ClickedItem, e)
            Case sender Is mnuRptSaved, sender Is mnuExportSaved : SavedReportClicked(e.ClickedItem, e)
            Case sender Is mnuRptRB : SavedRBReportClicked(e.ClickedItem, e)
            Case sender Is mnuRptPython : SavedPyReportClicked(e.ClickedItem, e)
            Case sender Is mnuSavedMaps : SavedMapClicked(e.ClickedItem, e)
            Case sender Is mnuImportSaved : SavedImportClicked(e.ClickedItem, e)
            Case sender Is mnuSaveView : SavedViewClicked(e.ClickedItem, e)
            Case sender Is mnuGraphSaved
                ' A saved graph runs only after the user confirms the current selection.
                If Await ConfirmSelectionAsync() Then Await SavedPyClicked(e.ClickedItem.Text, clsAIAssistant.enumAIType.PythonGraph)
        End Select
        mnuMain.Show()
    End Sub

    ''' <summary>Refills a saved-item combo of the toolbar: private items, then shared ones.</summary>
    Private Sub tbSaved_DropDown(sender As Object, e As EventArgs) Handles tbRptSaved.DropDown, tbSavedRBRpt.DropDown, tbSelectSaved.DropDown
        If Project Is Nothing Then Exit Sub
        Dim cbo As ToolStripComboBox = DirectCast(sender, ToolStripComboBox)
        ' Any combo other than tbSelectSaved and tbRptSaved is treated as the Report Builder list,
        ' with .rdl files.
        Dim DirType As clsAIAssistant.enumAIType = If(cbo Is tbSelectSaved, clsAIAssistant.enumAIType.SavedQuery, If(cbo Is tbRptSaved, clsAIAssistant.enumAIType.SQLReport, clsAIAssistant.enumAIType.ReportBuilder))
        Dim Ext As String = If(cbo Is tbSelectSaved, "*.sql", If(cbo Is tbRptSaved, "*.rpt", "*.rdl"))
        cbo.Items.Clear()
        ' Pass 1 reads the private folder and pass 2 the shared one. A header line is added only
        ' for a folder that exists, and unlike the menus a name found in both folders is listed
        ' twice.
        For i As Integer = 1 To 2
            Dim Folder As String = If(i = 1, Project.PrivateDir(DirType), Project.SharedDir(DirType))
            If Not Directory.Exists(Folder) Then Continue For
            cbo.Items.Add(If(i = 1, "--- Private ---", "--- Shared ---"))
            For Each f In Directory.GetFiles(Folder, Ext).OrderBy(Function(s) s)
                cbo.Items.Add(Path.GetFileNameWithoutExtension(f))
            Next
        Next
    End Sub

#End Region

#Region " Macros, Toolbar and Other Items "

    Private Sub mnuMacroRecord_Click(sender As Object, e As EventArgs) Handles mnuMacroRecord.Click, tbMacroRecord.Click
        ' A single recorder window is reused. A new one is made only if none exists yet or the
        ' last one was closed and disposed.
        If MacroForm Is Nothing OrElse MacroForm.IsDisposed Then MacroForm = New frmMacro
        MacroForm.Show(Me)
        MacroForm.Activate()
    End Sub

    ''' <summary>A saved macro (WRDBPath()\name.macro) is loaded in the recorder window and played from its start.</summary>
    Private Sub SavedMacroClicked(MacroName As String)
        ' Going through the record handler makes sure the recorder window exists before its list
        ' is filled. Blank lines in the file are dropped before Play is clicked.
        mnuMacroRecord_Click(mnuMacroRecord, EventArgs.Empty)
        MacroForm.lstMacro.Items.Clear()
        MacroForm.lstMacro.Items.AddRange(File.ReadAllLines(Path.Combine(WRDBPath(), MacroName & ".macro")).Where(Function(s) s.Trim <> "").ToArray)
        MacroForm.btnPlay.PerformClick()
    End Sub

    ''' <summary>
    ''' While a macro is recorded, the main window's commands are recorded as "frmMain::strip==item"
    ''' (frmMain is not hooked by ShowEx); playback finds the item by name in that menu or toolbar.
    ''' </summary>
    Private Sub RecordMainItem(sender As Object, e As ToolStripItemClickedEventArgs) Handles tbMain.ItemClicked, mnuFile.DropDownItemClicked, mnuEdit.DropDownItemClicked,
                                                                                           mnuEditBrowser.DropDownItemClicked, mnuEditImport.DropDownItemClicked, mnuCalc.DropDownItemClicked,
                                                                                           mnuFileDisplayTools.DropDownItemClicked, mnuFileMgmt.DropDownItemClicked, mnuFileUser.DropDownItemClicked,
                                                                                           mnuSelect.DropDownItemClicked, mnuReport.DropDownItemClicked, mnuRptSummarize.DropDownItemClicked,
                                                                                           mnuRptSort.DropDownItemClicked, mnuRptScreen.DropDownItemClicked, mnuGraph.DropDownItemClicked,
                                                                                           mnuGIS.DropDownItemClicked, mnuSave.DropDownItemClicked, mnuSaveExport.DropDownItemClicked,
                                                                                           mnuAI.DropDownItemClicked
        ' Clicks are ignored unless a recorder window is open and in Recording mode.
        If MacroForm Is Nothing OrElse MacroForm.IsDisposed OrElse MacroForm.Mode <> frmMacro.enumMode.Recording Then Exit Sub
        Dim Item As ToolStripItem = e.ClickedItem
        ' Items that open a submenu are not recorded; only the leaf command the user finally
        ' chooses is.
        If TypeOf Item Is ToolStripDropDownItem AndAlso DirectCast(Item, ToolStripDropDownItem).DropDownItems.Count > 0 Then Exit Sub
        ' The record commands themselves are excluded so that starting a recording does not write
        ' its own step.
        If TypeOf Item Is ToolStripSeparator OrElse TypeOf Item Is ToolStripComboBox OrElse Item Is tbMacroRecord OrElse Item Is mnuMacroRecord Then Exit Sub
        ' Name is the form's own name. Every menu event, even one raised by a submenu, records
        ' mnuMain as the strip, and a toolbar click records tbMain.
        MacroForm.lstMacro.Items.Add($"{Name}::{If(sender Is tbMain, tbMain, mnuMain).Name}=={Item.Name}")
    End Sub

    Private Sub mnuCustomize_Click(sender As Object, e As EventArgs) Handles mnuCustomize.Click
        Using f As New frmToolbar(tbMain, False)
            f.ShowDialog(Me)
        End Using
    End Sub

    ''' <summary>Repeats the map last chosen from the drop-down (points by default).</summary>
    Private Async Sub tbGIS_ButtonClick(sender As Object, e As EventArgs) Handles tbGIS.ButtonClick
        Dim Item As ToolStripItem = If(tbGIS_LastClicked, tbGISPnts)
        ' The remembered item decides the mode: the grid item gives Grid, the both item gives
        ' Both, and anything else gives points.
        Await ShowGIS(If(Item Is tbGISGrid, clsApplicationSettings.enumGisOutputOption.Grid, If(Item Is tbGISBoth, clsApplicationSettings.enumGisOutputOption.Both, clsApplicationSettings.enumGisOutputOption.Pnts)))
    End Sub

    Private Async Sub mnuGraphEmpty_Click(sender As Object, e As EventArgs) Handles mnuGraphEmpty.Click
        Await ShowGraph("")
    End Sub

    Private Sub mnuRptPowerBI_Click(sender As Object, e As EventArgs) Handles mnuRptPowerBI.Click
        'Power BI reads the project's saved views (Save > Views) from the database
        Try
            ' Only a Win32Exception from starting the process is caught, and it is reported as
            ' Power BI Desktop not being installed.
            StartProcess("PBIDesktop.exe")
        Catch ex As ComponentModel.Win32Exception
            WarningMsg("Power BI Desktop (PBIDesktop.exe) is not installed on this computer, so it cannot be launched.")
        End Try
    End Sub

#End Region

#Region " Messages Between Users "

    Private Sub mnuUserProject_Click(sender As Object, e As EventArgs) Handles mnuUserProject.Click
        Using f As New frmProject
            ' The project dialog is reused as a plain picker. Its management buttons and link are
            ' hidden, and Open becomes Select.
            f.Text = "Select Shared Project"
            f.btnWorkspace.Visible = False
            f.btnCreate.Visible = False
            f.btnDelete.Visible = False
            f.btnEdit.Visible = False
            f.btnRename.Visible = False
            f.lnkSharedProject.Visible = False
            f.btnOpen.Text = "&Select"
            ' Cancelling leaves the shared project and the message timer as they were.
            If f.ShowDialogEx(Me) <> DialogResult.OK Then Exit Sub
            SetSharedProject(f.lvwProjects.SelectedItems(0).Text)
        End Using
        Project?.SaveUserInfo(clsUserInfo.enumStatus.Active)     ' as when a project opens
        MessageTimerEnabled = True
    End Sub

    Private Sub mnuUserDisable_Click(sender As Object, e As EventArgs) Handles mnuUserDisable.Click
        If MessageBox.Show("Are you sure you want to turn off messages between users of this workspace?", "Disable Messaging", MessageBoxButtons.OKCancel, MessageBoxIcon.Question) <> DialogResult.OK Then Exit Sub
        ' An empty shared project name turns messaging off. The check handler then keeps the timer
        ' off, because it re-enables the timer only for a non-empty name.
        SetSharedProject("")
        MessageTimerEnabled = False
    End Sub

    Private Sub SetSharedProject(ProjectName As String)
        ' The in-memory name is set first, and then the General section of the settings file is
        ' written so that the choice persists.
        clsConnections.SharedProjectName = ProjectName
        Dim ini As New clsIniFile(clsConnections.GetIniFileName(), True)
        ini.SetKeyText(modSettings.SectionName(modSettings.enumSection._General), modSettings.enumKey.SharedProjectName.ToString, ProjectName, "alwayscreate")
        ini.Save("")
    End Sub

    Private Sub mnuUserReport_Click(sender As Object, e As EventArgs) Handles mnuUserReport.Click
        If Project Is Nothing Then Exit Sub
        ' One row per user entry, with the key as the user name and the value supplying status,
        ' project and time stamp.
        Dim dt As New DataTable("Users")
        dt.Columns.Add("User")
        dt.Columns.Add("Status")
        dt.Columns.Add("Project")
        dt.Columns.Add("Time Stamp")
        For Each kv In Project.GetUserInfo()
            dt.Rows.Add(kv.Key, kv.Value.Status.ToString, kv.Value.ProjectName, kv.Value.TimeStamp)
        Next
        Using f As New frmTableViewer
            f.Text = "WRDB User Status"
            f.dgTable.DataSource = dt
            f.ShowDialogEx(Me)
        End Using
    End Sub

    Private Sub mnuUserMsg_Click(sender As Object, e As EventArgs) Handles mnuUserMsg.Click
        If Project Is Nothing Then Exit Sub
        Dim Recipient As String = InputBox("Enter the user name of the recipient:", "Send Message")
        ' InputBox returns an empty string on Cancel, so cancelling either prompt, or entering
        ' only spaces, sends nothing.
        If Recipient.Trim = "" Then Exit Sub
        Dim Message As String = InputBox("Enter the message:", "Send Message")
        If Message.Trim = "" Then Exit Sub
        Project.SendMessage(Recipient, clsUserMsg.enumPriority.Standard, Message)
    End Sub

    ''' <summary>
    ''' The menu command and the timer tick share this handler. The timer is stopped first so that
    ''' more ticks do not pile up message boxes while these modal boxes are open.
    ''' </summary>
    Private Sub mnuUserCheck_Click(sender As Object, e As EventArgs) Handles mnuUserCheck.Click, tmrMessages.Tick
        If Project Is Nothing Then Exit Sub
        MessageTimerEnabled = False
        Dim Messages = Project.GetMessages()
        For Each kv In Messages
            MessageBox.Show(kv.Value.Message, $"WRDB Message ({kv.Value.Priority})", MessageBoxButtons.OK, If(kv.Value.Priority = clsUserMsg.enumPriority.Urgent, MessageBoxIcon.Warning, MessageBoxIcon.Information))
            ' Each message is deleted right after it is shown, so it is displayed only once.
            Project.DeleteMessage(kv.Key)
        Next
        ' The "no new messages" notice appears only for the menu command; a timer tick with
        ' nothing to show stays silent.
        If sender Is mnuUserCheck AndAlso Messages.Count = 0 Then MessageBox.Show("There are no new messages.", "WRDB Messages", MessageBoxButtons.OK, MessageBoxIcon.Information)
        ' The timer restarts only when a shared project name is set, so after messaging is
        ' disabled the check runs only on demand.
        MessageTimerEnabled = clsConnections.SharedProjectName <> ""
    End Sub

    Private Sub mnuUserClear_Click(sender As Object, e As EventArgs) Handles mnuUserClear.Click
        If Project Is Nothing Then Exit Sub
        If MessageBox.Show("Are you sure you want to clear all user information and messages?", "Clear Messages", MessageBoxButtons.OKCancel, MessageBoxIcon.Question) <> DialogResult.OK Then Exit Sub
        Project.ClearUserInfo_Msgs(True)
    End Sub

#End Region

End Class
