' Implements the main form's management menu actions, plus a zip-extraction helper and a low-flow
' calculation procedure. One click handler routes each menu item to an awaited management routine,
' or starts the separate WRDB.Tasks executable with an Import or Dashboard argument.
' RestoreToFolder extracts an archive on a worker thread and reports progress. CalcFlow checks the
' current selection and asks the user for options. It then reselects matching records from a table
' and plots a low-flow probability graph for them.
Imports WRDB.Data.modSettings
Imports WRDB.Data.clsDBO
Imports WRDB.Data.clsProject
Imports ICSharpCode.SharpZipLib.Core
Imports ICSharpCode.SharpZipLib.Zip
Imports WRDB.Data.modCommon
Imports System.IO
Imports WRDB.Data
Imports WRDB.Gis
Imports WRDB.Graph
Imports WRDB.Webmap

Partial Public Class frmMain
    Inherits Form

#Region " Management "

    Private Async Sub mnuMgmt_Click(sender As Object, e As EventArgs) _
        Handles mnuMgmtProjectBackup.Click,
                mnuMgmtProjectCopy.Click,
                mnuMgmtProjectRestore.Click,
                mnuMgmtProjectRestoreSelected.Click,
                mnuMgmtScheduleImports.Click,
                mnuMgmtProjectStatus.Click,
                mnuMgmtChangeSchema.Click,
                mnuMgmtSupportCopy.Click,
                mnuMgmtSupportImport.Click,
                mnuMgmtDashboard.Click

        ' Routing compares the sender's Name with each item's Name, so an item added to Handles
        ' without a matching Case does nothing.
        Select Case DirectCast(sender, ToolStripMenuItem).Name
            Case mnuMgmtProjectBackup.Name
                Await MgmtProjectBackup(frmArchive.enumArchiveOption.None, Me.prog)
                EnableMenus(True)   ' the backup disables the menus
            Case mnuMgmtChangeSchema.Name
                Await MgmtChangeSchema(Me.prog)
            Case mnuMgmtProjectCopy.Name
                Await MgmtProjectCopy(Me.prog, progAll)
                EnableMenus(True)   ' the copy disables the menus, on every return
            Case mnuMgmtProjectRestore.Name
                Await MgmtProjectRestore(Me.prog, progAll, False)
            Case mnuMgmtProjectRestoreSelected.Name
                Await MgmtProjectRestore(Me.prog, progAll, True)
            Case mnuMgmtProjectStatus.Name
                Await MgmtProjectStatus(Me.prog)
            Case mnuMgmtScheduleImports.Name
                ' The executable is started only when the count of processes named WRDB.Tasks is
                ' not exactly one; with one running, the user is told to use the tray icon
                ' instead.
                If Process.GetProcessesByName("WRDB.Tasks").Length = 1 Then
                    WarningMsg("WRDB Tasks is already running; configure scheduled imports by clicking on the tray icon.", "", Nothing, False, "WRDB Warning")
                Else
                    StartProcess(System.IO.Path.Combine(My.Application.Info.DirectoryPath, "WRDB.Tasks.exe"), "Import")
                End If
            Case mnuMgmtDashboard.Name
                If Process.GetProcessesByName("WRDB.Tasks").Length = 1 Then
                    WarningMsg("WRDB Tasks is already running; open dashboard by clicking on the tray icon.", "", Nothing, False, "WRDB Warning")
                Else
                    StartProcess(System.IO.Path.Combine(My.Application.Info.DirectoryPath, "WRDB.Tasks.exe"), "Dashboard")
                End If
            Case mnuMgmtSupportCopy.Name
                Await MgmtSupportCopy()
            Case mnuMgmtSupportImport.Name
                Await MgmtSupportImport()
        End Select

    End Sub

    Private Async Function RestoreToFolder(ZipFile As String, FolderName As String, prog As IProgress(Of clsProgress), ct As System.Threading.CancellationToken) As Task(Of Boolean)

        prog.Report(New clsProgress($"Opening archive {Path.GetFileName(ZipFile)}", True))

        ' Extraction runs inside Task.Run to keep the UI thread free, and progress is reported
        ' through prog from inside the worker.
        Await Task.Run(Function()

                           Using s As New ZipInputStream(File.OpenRead(ZipFile)) : Dim theEntry As ZipEntry

                               Dim fileNum As Integer = 0
                               Do

                                   theEntry = s.GetNextEntry()

                                   ' GetNextEntry returns Nothing after the last entry, which ends
                                   ' the outer loop.
                                   If theEntry Is Nothing Then Exit Do

                                   ' Only the entry's file name is kept, so archive folders are
                                   ' flattened into FolderName. Two entries with the same name in
                                   ' different folders overwrite each other, since File.Create
                                   ' replaces existing files.
                                   Dim fileName As String = Path.Combine(FolderName, Path.GetFileName(theEntry.Name))

                                   fileNum += 1
                                   prog.Report(New clsProgress($"Extracting {Path.GetFileName(fileName)} from archive", True))
                                   ' The percentage is 100 times the running entry count divided
                                   ' by the entry's ZipFileIndex, e.g. the third file with index
                                   ' 12 gives 25.
                                   prog.Report(New clsProgress() With {.Pct = 100 * fileNum / theEntry.ZipFileIndex})

                                   Using streamWriter As FileStream = System.IO.File.Create(fileName)

                                       Dim data = New Byte(0 To 4095) {}

                                       ' Copies the current entry in 4096-byte chunks; a Read of 0
                                       ' ends only this entry's data, not the archive.
                                       Do
                                           Dim size As Integer = s.Read(data, 0, data.Length)
                                           If size > 0 Then
                                               streamWriter.Write(data, 0, size)
                                           Else
                                               Exit Do
                                           End If
                                       Loop

                                   End Using

                               Loop

                           End Using

                           Return True

                       End Function)

        ' Nothing is reported once extraction finishes. The function returns True whenever no
        ' exception escapes.
        prog.Report(Nothing)

        Return True

    End Function

#End Region

#Region " Procedures "

    Private Async Function CalcFlow() As Task(Of Boolean)

        ' The Using block disposes the token source on every exit, including the early False
        ' return.
        Using CT As New CancellationTokenSourceEx(Cancellation)

            ' The selected data must yield exactly one Station_ID, so the graph can be labelled
            ' with a single station.
            If Project.DB.GetRecordList(clsProject.SelectedData, "Station_ID", "").Count <> 1 Then
                WarningMsg("You must select records associated with exactly one Station ID.", "", Nothing, False, "WRDB Warning")
                Return False
            End If

            ' MIN collapses the rows to that one station, and a NULL result becomes an empty name
            ' through TestNull.
            Dim StationID As Object = Await Project.DB.ExecuteScalarAsync(String.Format("SELECT MIN(Dta.Station_ID) FROM {0} Dta", Project.FullTableName(clsProject.SelectedData)))

            Dim StationName As String = TestNull(StationID, "")

            Dim ToCalc As New frmCalcFlow(prog)

            If ToCalc.ShowDialogEx(Me) = DialogResult.OK Then

                Dim PCode As String = Project.GetPickList(ToCalc.cboPCodeOut.Text)
                Dim CCode As String = Project.GetPickList(ToCalc.cboCCodeOut.Text)
                Dim CCodeSQL As String
                ' A pick-list value containing <NULL> (in any case) becomes IS NULL. Otherwise it
                ' is quoted with single quotes doubled, e.g. O'Neil gives = 'O''Neil'.
                If CCode.ToUpper.Contains("<NULL>") Then
                    CCodeSQL = "IS NULL"
                Else
                    CCodeSQL = $"= '{CCode.Replace("'", "''")}'"
                End If

                Dim TableName = ToCalc.cboTableName.Text
                ' The "(Current Table)" entry is a marker meaning the table of the active browser.
                If TableName = "(Current Table)" Then TableName = ActiveTableName()

                ' The table's tracking record and owner field are updated before its rows are
                ' reselected.
                Project.UpdateTrackingRecord(TableName, Project.GetRecordCount(TableName, ""), True, Integer.MinValue)
                Await Project.UpdateOwnerFieldAsync(TableName)

                ' Replaces the selection with every row of the chosen table matching PCode and
                ' CCode; CT's token lets the user cancel.
                Await SelectDataAsync($"SELECT Dta.* FROM {Project.FullTableName(TableName)} Dta WHERE Dta.PCode='{PCode.Replace("'", "''")}' AND Dta.CCode {CCodeSQL}",
                                      clsApplicationSettings.enumSelectOption.SelectAllCreate,
                                      prog,
                                      CT.Token)

                ' The \n markers are converted to vbNewLine afterwards, and the title ends with
                ' "Q10 = ".
                Dim PlotTitle As String = $"*Low-Flow Analysis*\nConsecutive Days Averaged: {ToCalc.cboNumDays.Text}\nExtracted for: {ToCalc.cboExtractFor.Text}\nMonths: {ToCalc.cboFirstMonth.Text}-{ToCalc.cboLastMonth.Text}\nSelected Extremes: {ToCalc.cboExtractType.Text}\nComputed {ToCalc.cboNumDays.Text}Q10 = ".Replace("\n", vbNewLine)
                ' Choose is 1-based, so dropdown index 0 gives UpperTail and index 1 gives
                ' LowerTail.
                Dim ProbOption As modGraph.enumProbOption = Choose(ToCalc.cboExtractType.SelectedIndex + 1, modGraph.enumProbOption.UpperTail, modGraph.enumProbOption.LowerTail)

                Dim Graph As New clsGraph
                Await Graph.ShowGraph(Project.Name, clsProject.SelectedData, modGraph.enumGraphType.LowFlowCalc, True, ApplicationSettings.GetKey(enumKey.Download_AutoSaveGraphsFolder, ""))
                Await Graph.AddSeries(StationName, PCode, ProbOption, modGraph.enumProbFit.ConfidenceInterval, PlotTitle)

                ApplicationSettings.ResetEditTime()

            End If

            ' The dialog is disposed whether or not OK was pressed. Forms are then refreshed and
            ' the selected-records browser closed in either case.
            ToCalc.Dispose()
            ToCalc = Nothing

            Await RefreshAllFormsAsync(prog)

            If Not ActiveBrowser Is Nothing Then ActiveBrowser.CloseSelectedRecordsBrowser()

            Return True

        End Using

    End Function

#End Region

End Class
