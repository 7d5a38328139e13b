Option Explicit On
Option Infer On

Imports WRDB.Controls
Imports WRDB.Data

''' <summary>
''' Welcome form; every action disables it, then closes it once the main form has taken over.
''' </summary>
Public Class frmStartup

    'IProgress for feedback to the user; passed to any code that needs to dispaly status in main form
    Private mProg As IProgress(Of clsProgress)

    ''' <summary>
    ''' Create an instance of this form; must pass in a progress indicator object
    ''' </summary>
    ''' <param name="prog"></param>
    ''' <remarks></remarks>
    Sub New(ByVal prog As IProgress(Of clsProgress))

        ' This call is required by the designer.
        Me.InitializeComponent()

        Me.mProg = prog

        ' Add any initialization after the InitializeComponent() call.
    End Sub

    ''' <summary>
    ''' Closes the form once an action has disabled it: it is enabled first, as a disabled form ignores closing under Mono.
    ''' </summary>
    Private Shadows Sub Close()
        Me.Enabled = True
        MyBase.Close()
    End Sub
	''' <summary>
	''' Add all recent projects to startup form list box
	''' </summary>
	Private Sub AddProjects()

		If MainForm IsNot Nothing Then
			With lstProjects.Items
				.Clear() 'make sure list is empty of existing projects

				'add recent projects to runtime list
				Dim sProjects() As String = MainForm.mruMenuProj.GetFiles
				If sProjects IsNot Nothing Then
					For Each prjFile As String In sProjects
                        'only add projects that exist; skip and ignore others on list
                        If clsConnections.GetProjectList().ContainsKey(prjFile) Then
                            lstProjects.Items.Add(prjFile)
                        End If
					Next
				End If

				' Selecting the first project raises SelectedIndexChanged, which fills the table
				' list.
				If .Count > 0 Then lstProjects.SelectedIndex = 0
			End With
		End If

	End Sub
	''' <summary>
	''' Add all recent tables to startup form list box for selected project
	''' </summary>
	Private Sub AddTables()

		Try

			With lstTables.Items
				.Clear()
				' mruMenuTable is shared, so it is reloaded from this project's registry key
				' before its files are listed.
				MainForm.mruMenuTable.LoadFromRegistry(MRUREGISTRY & "\" & lstProjects.Text)
				.AddRange(MainForm.mruMenuTable.GetFiles)

				If .Count > 0 Then lstTables.SelectedIndex = 0
			End With

		Catch ex As Exception
            ErrorMsg("", ex, Nothing)
		End Try

	End Sub

	Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
		ShowHelp(enumHelpManuals.WRDB, enumHelpTopics.Contents)
	End Sub
	Private Sub btnManage_Click(sender As Object, e As EventArgs) Handles btnManage.Click
		' Disabling first blocks further clicks while the form closes and the Open Project dialog
		' runs.
		Me.Enabled = False
		Me.Close()

		MainForm.FileOpenProject(mProg)
	End Sub
	Private Sub btnProject_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProject.Click

		Me.Enabled = False

		'open project
		If lstProjects.SelectedIndex = -1 Then 'user deleted or renamed entry in FileOpen dialog box
			' After the dialog, execution still falls through to AddMruProject and Close.
			MainForm.mnuFileOpenProject.PerformClick() 'invoke FileOpen Project dialog box for user
			'can't SetProject because of events--values entered in dialog are passed to form, but not Project object
		Else : If Not SetProject(lstProjects.Text, False, False) Then
				Project = Nothing
				Me.Enabled = True
				Return
			End If
		End If

		MainForm.AddMruProject()

		Me.Close()
	End Sub
	Private Sub frmStartup_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed

		' Must use the same key as GetWindowPos in Load so the saved position is found.
		SaveWindowPos("WRDB6", Me)
	End Sub
	Private Sub frmStartup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

		Try
			GetWindowPos("WRDB6", Me, ApplicationSettings.SingleScreen)
            ' ToString(2) keeps only major and minor version numbers.
            Me.Text = String.Format("Welcome to WRDB {0}", My.Application.Info.Version.ToString(2))

			AddProjects()

			'adjust for High DPI
            AdjustControlImagesDpiScale(Me)
		Catch ex As Exception
            ErrorMsg("", ex, Nothing)
		End Try

	End Sub
	Private Sub lnkClear_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkClear.LinkClicked

		Dim frm As frmMain = MainForm

		'clear project Mru listing
		With frm.mruMenuProj
			' RemoveAll clears the in-memory list and ClearRegistry the saved one; without both,
			' the next load restores the entries.
			.RemoveAll()
			.ClearRegistry()
		End With

		'clear table Mru listing
		With frm.mruMenuTable
			.RemoveAll()
			.ClearRegistry()
		End With

		' Cleared directly, so the list handlers do not refill them.
		lstProjects.Items.Clear()
		lstTables.Items.Clear()
	End Sub
	Private Sub lstProjects_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstProjects.DoubleClick
		' Double-click does the same as the matching button.
		btnProject.PerformClick()
	End Sub
	Private Sub lstProjects_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstProjects.SelectedIndexChanged
		AddTables()
	End Sub
	Private Sub lstTables_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstTables.DoubleClick
		btnTable.PerformClick()
	End Sub

	Private Async Sub btnExplore_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExplore.Click

		Dim dlg As frmDBExplorer

		Me.Enabled = False

		'open project
		If lstProjects.SelectedIndex = -1 Then 'user deleted or renamed entry in FileOpen dialog box
			MainForm.mnuFileOpenProject.PerformClick() 'invoke FileOpen Project dialog box for user
			'can't SetProject because of events--values entered in dialog are passed to form, but not Project object
		Else : If Not SetProject(lstProjects.Text, False, False) Then
				Me.Enabled = True
				Return
			End If
		End If

		' Hidden while the modal explorer runs, with the main form as owner.
		Me.Visible = False

		dlg = New frmDBExplorer

		If Await SupervisorEnabled() Then
			If Await MainForm.CheckSupportTablesExistAsync(mProg) Then
				dlg.ShowDialog(MainForm)
				' Refreshes the other forms because the explorer may have changed the database.
				Await RefreshAllFormsAsync(mProg)
			End If
		End If

		dlg.Dispose()
		dlg = Nothing

		Me.Close()
	End Sub
	Private Async Sub btnExport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExport.Click

		Me.Enabled = False

		If Not Await OpenTemp() Then
			Me.Enabled = True
			Me.Show()
			Return
		End If
		Dim ExpertMode = ApplicationSettings.ExpertMode
		' ExpertMode is forced on only for the export call, and the caller's setting is restored
		' afterwards.
		ApplicationSettings.ExpertMode = True
		Await MainForm.SelectAll(False)
		Await MainForm.ExportFileAsync(CStr(lstTables.SelectedItem), mProg, False, False, "", "")
		ApplicationSettings.ExpertMode = ExpertMode

		Me.Close()

	End Sub
	Private Async Sub btnImport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnImport.Click

		Me.Enabled = False

		If Not Await OpenTemp() Then
			Me.Enabled = True
			Me.Show()
			Return
		End If
		Await MainForm.ImportFile("", mProg)

		Me.Close()

	End Sub
	''' <summary>
	''' Open temp project, then open data or working table in lstTables
	''' </summary>
	Private Async Sub btnTable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTable.Click

		Me.Enabled = False

		If SetProject(lstProjects.Text, False, False) Then
			MainForm.AddMruProject()

			With Project
				' With no table selected, Working tables open only for Publisher-or-higher or
				' logged-in users.
				If lstTables.SelectedIndex = -1 Then
					'open Working tables
					If .IsMinUserRole(clsProject.enumRoles.Executor) OrElse .IsLoggedIn Then
						Await MainForm.FileOpenWorkingAsync(Me.mProg)
					End If

				Else
					' Users below Publisher who are not logged in may open data tables but not
					' Working tables.
					If .GetTableType(CStr(lstTables.SelectedItem)) = clsProject.enumTableTypes.Working AndAlso
								Not (.IsMinUserRole(clsProject.enumRoles.Executor) OrElse .IsLoggedIn) Then
                        WarningMsg("You do not have permission to open Working tables.", "", Nothing, False, "WRDB Warning")
					Else
						If Await MainForm.OpenDataTableAsync(CStr(lstTables.SelectedItem), Me.mProg, Nothing, "") Then
							'add to recent tables list
							MainForm.AddMruTable()
						Else
                            Me.Enabled = True
                            'remove current table from Mru list because it can't be opened; user may have already deleted it in MS Access
                            With lstTables
                                ' The unopenable table is removed and the list saved under the
                                ' same key, so AddTables reloads without it.
                                MainForm.mruMenuTable.RemoveFile(.SelectedItem)
                                MainForm.mruMenuTable.SaveToRegistry(MRUREGISTRY & "\" & lstProjects.Text)
                                AddTables()
                            End With
                            Return
						End If
					End If
				End If
			End With

			Me.Close()
		Else
			Me.Enabled = True
		End If

	End Sub

	''' <summary>
	''' Open temp project
	''' </summary>
	Private Async Function OpenTemp() As Task(Of Boolean)

		'open project
		Me.Hide()

		If SetProject(lstProjects.Text, False, False) Then
			If Await MainForm.OpenDataTableAsync(CStr(lstTables.SelectedItem), Me.mProg, Nothing, "") Then
                'add to recent tables list
                MainForm.AddMruTable()
			Else
                'remove current table from Mru list because it can't be opened; user may have already deleted it in MS Access
                With lstTables
                    MainForm.mruMenuTable.RemoveFile(.SelectedItem)
                    MainForm.mruMenuTable.SaveToRegistry(MRUREGISTRY & "\" & lstProjects.Text)
                    AddTables()
                End With
				Return False
			End If

			' Returns True only when the project was set and the table was opened; a table that
			' cannot be opened is dropped from the recent list and False is returned.
			Return True
		End If

		Return False
	End Function

End Class
