' Handles main-form actions: showing saved database views and report-builder reports, opening
' working tables from drop-down menus, toggling supervisor login, and creating a new project.
' Saved views and reports are looked up by name and shown in their own viewer forms. Logging in or
' out rewrites menu text, refreshes every open form and re-enables browser menus. New-project
' creation asks for a unique name, builds the project, shows the preferences dialog, and only
' calls SetProject once that dialog is accepted.
Option Strict Off
Option Explicit On

Imports System.Data.Common
Imports System.Threading
Imports WRDB.Controls
Imports WRDB.Controls.modControls
Imports WRDB.Data
Imports WRDB.Data.clsProject.enumTableTypes
Imports WRDB.Data.modCommon
Imports WRDB.Reports
Imports WRDB.Webmap
Imports Microsoft.Win32
Imports Microsoft.VisualBasic.CallType
Imports Microsoft.VisualBasic.FileIO
Imports MathNet
Imports Microsoft.VisualBasic.Devices

Partial Public Class frmMain
	Inherits System.Windows.Forms.Form

	Private Async Sub SavedViewClicked(sender As Object, e As EventArgs)
		'get table view name from menu item and then use that name to create and show a table view
		Using cts As New CancellationTokenSourceEx(Cancellation)
			' The menu item's caption is only the short name, so the data prefix is prepended to
			' form the real view name.
			Await ShowSavedView(clsProject.DataPrefix & CType(sender, System.Windows.Forms.ToolStripItem).Text, prog, cts.Token)
		End Using
	End Sub

	Public Async Function ShowRBReport(ReportName As String) As Task(Of Boolean)
		If Not New clsProjectSettings(Project).LoadSettingsTable() Then Return False

		'Get project name 
		If Not Await ConfirmSelectionAsync() Then Return False
		For x = 1 To 2
			' Choose picks the private folder when x is 1 and the shared folder when x is 2, so a
			' private report with the same name wins over the shared one.
			Dim ReportFolder = Choose(x, Project.PrivateDir(clsAIAssistant.enumAIType.ReportBuilder), Project.SharedDir(clsAIAssistant.enumAIType.ReportBuilder))
			' The extension is forced to rdl, so "Summary" becomes "Summary.rdl" and "Summary.txt"
			' also becomes "Summary.rdl".
			ReportName = System.IO.Path.ChangeExtension(ReportName, "rdl")
			If IO.File.Exists(System.IO.Path.Combine(CStr(ReportFolder), ReportName)) Then
				Extensions_Forms.ShowEx(New frmReporting(CStr(ReportFolder), 30, ReportName, Project, False), Me)
				Exit For
			End If
		Next x

		' True is returned even when neither folder held the report.
		Return True
	End Function
	'show a saved view in a table viewer based on name provided
	Private Async Function ShowSavedView(viewName As String, prog As IProgress(Of clsProgress), ct As Threading.CancellationToken) As Task(Of Boolean)
		' The name is compared after Proper; a view that is not in the list ends the call quietly
		' with True and shows nothing.
		If Not (Await Project.DB.GetViewListAsync).Contains(Proper(viewName)) Then Return True
		Dim count As Integer = Await Project.DB.GetRecordCountAsync(viewName)
		prog.Report(New clsProgress($"Getting data For {viewName}", False))
		Dim frm As New frmTableViewer
		With frm.dgTable
			.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
			.DefaultCellStyle.NullValue = "<Null>"
			.DataSource = Await Project.DB.CreateDataTableAsync($"Select * FROM {Project.DB.FullTableName(viewName)}", ct)
		End With
		' The title caps the shown figure at 5000, so 12000 records read "First 5000 Of 12000"
		' while 300 read "First 300 Of 300".
		frm.Text = $"WRDB Table Viewer {viewName} (First {Min(count, 5000)} Of {count} records)"
		prog.Report(Nothing)
		Extensions_Forms.ShowDialogEx(frm, Me)
		' ShowDialogEx is modal, so the form is disposed only after the user closes it.
		frm.Dispose()
		frm = Nothing
		prog.Report(Nothing)

		Return True
	End Function

	''' <summary>
	''' Tag is used when set, else the caption; the table is added to the recent list only when
	''' opening succeeds.
	''' </summary>
	Private Async Sub tbOpen_DropDownItemClicked(sender As Object, e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles tbFileOpenWorking.DropDownItemClicked, tbFileOpenMaster.DropDownItemClicked, mnuFileRecentTables.DropDownItemClicked
		'will attempt to open a "working" data table, with passed form option
		If Await OpenDataTableAsync(CStr(If(e.ClickedItem.Tag, e.ClickedItem.Text)), prog, Nothing, "") Then AddMruTable()
	End Sub
	'perform tasks that require a form to get user login info
	Private Async Function FileLogin() As Task(Of Boolean)
		If Project.IsLoggedIn Then
			'deal with issue of someone changing user while editing table
			Project.IsLoggedIn = False
			'anything we do here should catch and force a consistent logout of any supervisor related tasks
			For Each item In WRDBForms
				If TypeOf (item.Value) Is frmBrowser Then
					Dim frm As frmBrowser = item.Value
					If frm.TableType = WorkingItems Then
						frm.ShowAllOwnerRecords = False
						Await frm.FillGridAsync()
						frm.CloseSelectedRecordsBrowser()
					End If
				End If
			Next
		Else
			' Login succeeds only when SupervisorEnabled returns True, otherwise the flag stays
			' False.
			Project.IsLoggedIn = Await SupervisorEnabled()
		End If


		mnuFileLogin.Text = IIf(Project.IsLoggedIn, "&Logout", "&Login") & " As Supervisor"
		tbFileLogin.Text = IIf(Project.IsLoggedIn, "Logout", " Login ")

		SetTitlebarText()

		Await RefreshAllFormsAsync(prog)
		EnableBrowserMenus()

		Return True
	End Function
	Friend Async Function FileNewProject() As Task(Of Boolean)
		Using cts As New CancellationTokenSourceEx(Cancellation)
			'allow user to specify Project name (and location?)
			Dim frm As frmCreateProject
			Dim defaultProjName As String = ""
			Dim descr As String = ""
			' The dialog is reshown with the last typed name and description until the name is
			' unused or the user cancels.
			Do
				frm = New frmCreateProject()
				frm.txtProjectName.Text = defaultProjName
				frm.txtDescription.Text = descr
				If Extensions_Forms.ShowDialogEx(frm, Me) = DialogResult.Cancel Then
					frm.Dispose()
					Return False
				End If
				defaultProjName = frm.txtProjectName.Text
				descr = frm.txtDescription.Text
				frm.Dispose()
				frm = Nothing
				If clsConnections.GetProjectList.ContainsKey(defaultProjName) Then
					WarningMsg("This project name already exists; please enter a unique project name.", "", Nothing, False, "WRDB Warning")
					Continue Do
				End If
				Exit Do
			Loop

			Try
				Project = New clsProject(defaultProjName, False)
				Project.Description = descr
			Catch ex As DbSqlException
				WarningMsg(ex.Message, "", Nothing, False, "WRDB Warning")
				Return False
			End Try


			If Project.DesktopGraphicFile = "" Then Project.DesktopGraphicFile = System.IO.Path.Combine(DLLPath, "TALVONORGray.bmp")
			Dim frmPref = New frmPrefs(prog, "")
			If Extensions_Forms.ShowDialogEx(frmPref, Me) = DialogResult.OK Then
				' The new project only becomes current once preferences are accepted; on failure
				' the prefs form is disposed before returning.
				If Not SetProject(defaultProjName, False, True) Then frmPref.Dispose() : Return False

				' A project with no working tables is offered an empty one.
				If (Await Project.GetTableListAsync(WorkingItems)).Count = 0 Then
					If MessageBox.Show("No Working tables were found. Do you want To create a new, empty Working table and open it?", "Warning", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = DialogResult.Yes Then
						Await FileNewWorking(True, prog)
					End If
				End If
				Refresh()
				EnableBrowserMenus()

				Await RefreshAllFormsAsync(prog)

			End If
			frmPref.Dispose()
			frmPref = Nothing
			' The project list is reset on every path that reaches here, even when preferences
			' were cancelled.
			clsConnections.ResetProjectList()
			Return True
		End Using
	End Function
End Class
