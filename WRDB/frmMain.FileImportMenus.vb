' Routes the main form's File and Import menu and toolbar clicks to their action methods. Each
' handler switches on the Name of the clicked ToolStripItem, so a menu entry and its toolbar twin
' share one case. Most actions are awaited and are passed the form's shared prog progress object.
' After a project is created or opened successfully, it is added to the recent-projects list.
Imports System.IO
Imports WRDB.Download
Imports WRDB.Gis
Imports WRDB.Data
Imports WRDB.Data.Utility
Imports WRDB.Graph
Imports WRDB.Reports

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " File Menu Handlers "

	''' <summary>
	''' One handler serves every File item. The sender is cast to ToolStripItem, so any sender of
	''' another type would throw InvalidCastException. An unmatched name does nothing.
	''' </summary>
	Private Async Sub mnuFile_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbFileOpenMaster.Click, tbFileNewProject.Click, _
																								 tbFileOpenSupport.Click, tbFileNewWorking.Click, _
																								 tbFileOpenProject.Click, mnuFileNewWorking.Click, _
																								 mnuFileNewProject.Click, mnuFileOpenWorking.Click, _
																								 mnuFileOpenProject.Click, mnuFileOpenSupport.Click, _
																								 mnuFileOpenMaster.Click, mnuFileOpenAlternate.Click, _
																								 mnuFilePrefs.Click, mnuFileExplore.Click, _
																								 mnuFilePrint.Click, mnuFilePrintSetup.Click, _
																								 mnuFileGraph.Click, mnuFileExit.Click, _
																								 tbFileOpenAlternate.Click, tbFileLogin.Click, _
																								 mnuFileLogin.Click, tbFilePrefs.Click, _
																								 mnuFileOpenExternal.Click, mnuFileGIS.Click, _
																							   tbFileOpenWorking.Click, tbFileOpenExternal.Click, _
																							   tbFileExplore.Click, mnuFileBMDUtil.Click, tbFileGraph.Click, _
																							   tbFilePrint.Click, tbFilePrintSetup.Click, mnuFileWorkspace.Click, mnuFileGISAnimate.Click

		'-------------------------------------------------------------------------------
		' History: 2008-10-13 - new function
		'-------------------------------------------------------------------------------
		Select Case DirectCast(sender, ToolStripItem).Name
			Case mnuFileBMDUtil.Name
				' Launches the utility executable that sits beside the application, with no
				' arguments.
				StartProcess(Path.Combine(My.Application.Info.DirectoryPath, "BMDUtil.exe"), Nothing)

			Case mnuFileExit.Name
				Close()

			Case mnuFileExplore.Name, tbFileExplore.Name
				Dim dbe As New frmDBExplorer
				' The explorer dialog is only shown when the support-table check passes. After it
				' closes, all forms are refreshed so they show the current state. The dialog is
				' disposed whether or not it was shown.
				If Await CheckSupportTablesExistAsync(prog) Then Extensions_Forms.ShowDialogEx(dbe, Me) : Await RefreshAllFormsAsync(prog)
				dbe.Dispose()
				dbe = Nothing

			Case mnuFileGIS.Name
				' The GIS data check is awaited before the GIS form is built, so the form opens
				' only after the check has finished.
				Await CheckGisData(prog)
				Extensions_Forms.ShowEx(New frmGIS(Project, ActiveTableName, clsProject.SelectedData, Gis.frmGIS.enumMode.DefaultMode,
													  MainWRDB.WRDBStationTypes, CStr(TestNull(Project.GisBasemapStations, Project.GISBasemap)),
													  clsApplicationSettings.enumGisOutputOption.Pnts), Me)

			Case mnuFileGISAnimate.Name
				Await CheckGisData(prog)
				Extensions_Forms.ShowEx(New frmGIS(frmGIS.enumMode.Animate, Nothing, ""), Me)

			Case mnuFileGraph.Name, tbFileGraph.Name
				Await ShowGraph("")

			Case mnuFileLogin.Name, tbFileLogin.Name
				Await FileLogin()

			Case mnuFileNewProject.Name, tbFileNewProject.Name
				' The project goes into the recent list only when FileNewProject reports success,
				' so a cancelled creation leaves the list unchanged.
				If Await FileNewProject() Then AddMruProject()

			Case mnuFileNewWorking.Name, tbFileNewWorking.Name
				Await FileNewWorking(True, prog)

			Case mnuFileOpenAlternate.Name, tbFileOpenAlternate.Name
				Await FileOpenAlternate(prog)

			Case mnuFileOpenExternal.Name, tbFileOpenExternal.Name
				Await FileOpenExternal(prog)

			Case mnuFileOpenMaster.Name
				Await FileOpenMasterAsync(prog, "")

			Case mnuFileOpenProject.Name, tbFileOpenProject.Name
				' FileOpenProject runs synchronously and returns a Boolean. On False the handler
				' exits before AddMruProject, so a failed or cancelled open is never recorded.
				If FileOpenProject(prog) = False Then Exit Sub

				AddMruProject()

			Case mnuFileOpenSupport.Name, tbFileOpenSupport.Name
				Await FileOpenSupport(prog)

			Case mnuFileOpenWorking.Name
				Await FileOpenWorkingAsync(prog)

			Case mnuFilePrefs.Name, tbFilePrefs.Name
				Await FilePrefs()

			Case mnuFilePrint.Name, tbFilePrint.Name
				FilePrint()

			Case mnuFilePrintSetup.Name, tbFilePrintSetup.Name
				FilePrintSetup()

			Case mnuFileWorkspace.Name
				FileWorkspace()

			Case tbFileOpenMaster.Name
				' On this toolbar button the file opens only when ButtonPressed is true, meaning
				' the main part of the button was pressed. A click on the drop-down part does
				' nothing.
				If tbFileOpenMaster.ButtonPressed Then Await FileOpenMasterAsync(prog, "")

			Case tbFileOpenWorking.Name
				' Same ButtonPressed guard as the master button above.
				If tbFileOpenWorking.ButtonPressed Then Await FileOpenWorkingAsync(prog)

		End Select
	End Sub

#End Region

#Region " Import Menu Handlers "

	Private Async Sub mnuImport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuImportData.Click, _
																							   tbImportData.Click, _
																							   tbImportFile.Click, _
																							   mnuImportFile.Click, _
																							   mnuImportLSPC.Click, _
																							   mnuImportDown.Click, tbImportDown.Click

		' Dispatches the same way as the File handler, so the menu and toolbar versions of an
		' import share one case.
		Select Case DirectCast(sender, ToolStripItem).Name
			Case mnuImportData.Name, tbImportData.Name
				' ImportData is called without Await, so it returns before any later import case
				' could run.
				ImportData(prog)

			Case mnuImportFile.Name, tbImportFile.Name
				Await ImportFile("", prog)

			Case mnuImportDown.Name, tbImportDown.Name
				Await ImportDownload()

			Case mnuImportLSPC.Name
				' LSPC import receives both progAll and prog, unlike the other actions, which
				' receive only prog.
				Await EditImportLSPCAsync(False, progAll, prog)
		End Select
	End Sub

#End Region


End Class
