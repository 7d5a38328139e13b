' Hosts the graph window's menu, toolbar and series-list handlers; every handler works on the tab
' returned by ActiveGraphTab and on the shared OpenTables collection of clsTable objects. Handlers
' that add or remove series follow the same order: change the Series list, call ResetAxes, then
' AxisChange and Refresh on the ZedGraph control, then rebuild the list box with FillSeriesList.
' Edits set _IsModified, which FormClosing checks before asking to save. SaveData writes each
' tab's series to an ini file, and the archive command zips the saved .Graph file together with
' the data files of every open table. Closing saves window and toolbar settings to the WRDB6
' settings area and disposes the open tables and child forms.
Imports ICSharpCode.SharpZipLib
Imports Microsoft.Win32
Imports System.IO
Imports System.IO.MemoryMappedFiles
Imports System.Runtime.InteropServices
Imports System.Windows.Forms
Imports WRDB.Controls
Imports WRDB.Data
Imports ZedGraph
Imports ICSharpCode


Partial Public Class frmGraph
    Inherits System.Windows.Forms.Form

    'This form is the host for the graphing window, which appears as an embedded user control

    Public Sub SaveData(FileName As String)
        'Saves the current project data to the file
        Try
            ' Progress text stays on screen until the Finally block calls WriteProgress with no
            ' arguments, which runs even when saving fails.
            WriteProgress($"Saving data to {FileName}...")
            ' Keys build up in the clsIniFile object and reach disk only when Save is called after
            ' every tab has been written.
            Dim ff As New clsIniFile(FileName, True)
            Dim SectionName As String
            ' The loop stops one short of the last tab page; with three tab pages, only tabs 0 and
            ' 1 are saved.
            For TabNum = 0 To TabGraph.TabCount - 2
                Dim ActiveGraph = ActiveGraphTab(TabNum)

                '----graph options
                SectionName = $"Graph{TabNum}"

                '----series and other objects
                For SerNum = 0 To ActiveGraph.Series.Count - 1
                    ' Each series gets its own section named from tab and series index; the third
                    ' series of the second tab is written to "Graph1-Series2".
                    SectionName = $"Graph{TabNum}-Series{SerNum}"
                    ' Progress runs from 0 to Count - 1, so the final series reports the maximum
                    ' value.
                    WriteProgress("Saving series...", SerNum, ActiveGraph.Series.Count - 1)
                    SaveSeries(ff, SectionName, ActiveGraph.Series(SerNum))
                Next
            Next
            ff.Save()
            ff = Nothing
        Catch ex As Exception
            ' Errors are shown to the user and not rethrown; if they happen before Save, nothing
            ' is written.
            frmError.ErrorMsg(, ex)
        Finally
            WriteProgress()
        End Try
    End Sub


    ''' <summary>
    ''' Each font property goes to a key built from KeyPrefix plus a fixed suffix, so a prefix of
    ''' "Title" gives keys like "TitleFontSize". The last argument of each call passes a default
    ''' value (Segoe UI, 9 points, no bold, italic or underline) alongside the actual value.
    ''' </summary>
    Private Sub SaveFont(fnt As Font, ini As clsIniFile, Section As String,
                          KeyPrefix As String)
        'Saves values of all font properties to key with prefix

        With fnt
            ini.SetKeyText(Section, KeyPrefix & "FontFamily", .FontFamily.Name, "Segoe UI")
            ini.SetKeyText(Section, KeyPrefix & "FontSize", .Size, 9)
            ini.SetKeyText(Section, KeyPrefix & "FontIsBold", .Bold, False)
            ini.SetKeyText(Section, KeyPrefix & "FontIsItalic", .Italic, False)
            ini.SetKeyText(Section, KeyPrefix & "FontIsUnderline", .Underline, False)
        End With
    End Sub

    ''' <summary>
    ''' Clicks the menu item rather than repeating its code, so the button and the menu share one
    ''' code path.
    ''' </summary>
    Private Sub btnManage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnManage.Click
        'Open the Manage Series menu
        mnuToolsManage.PerformClick()
    End Sub

    Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        'Removes the currently selected series from the graph and deletes it
        Try
            ' SelectedIndex is -1 when nothing is selected, and then nothing is removed.
            If lstSeries.SelectedIndex = -1 Then Exit Sub
            With ActiveGraphTab()
                'Remove from list
                Dim ser As clsSeries = .Series(lstSeries.SelectedIndex)
                ' The list box index is used directly as the Series index, which holds because
                ' FillSeriesList rebuilds the list in Series order. The ZedGraph curve is removed
                ' before the series leaves the list, while the series can still reach its curve.
                ser.RemoveZedCurve()
                .Series.Remove(ser)


                ' The title is recalculated because it can depend on which series remain.
                .SetGraphTitle()

                'Reset axes
                .ResetAxes()
                ' AxisChange recalculates scale ranges after ResetAxes; Refresh then redraws the
                ' control.
                .Zed.AxisChange()
                .Zed.Refresh()
            End With

            ' Rebuilding the list keeps list indices aligned with the Series collection after the
            ' removal.
            FillSeriesList()
        Catch ex As Exception
            frmError.ErrorMsg(, ex)
        End Try
    End Sub

    Private Sub cboAxisIndex_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboAxisIndex.SelectedIndexChanged
        'Populates properties on form with the properties of the currently selected axis

        SetAxisProperties()

    End Sub

    Private Sub cboAxis_SelectionChangeCommitted(ByVal sender As Object, ByVal e As EventArgs) Handles cboAxis.SelectionChangeCommitted
        'Configures index control based on selected axis type
        Try
            With cboAxisIndex
                .Items.Clear()

                ' Combo entries 0 and 1 map to the X axis, which has a single index; entries 2 and
                ' 3 map to the Y axis, which offers indices 1 to 5. Any other selection leaves the
                ' index list empty and the axis type unchanged.
                Select Case cboAxis.SelectedIndex
                    Case 0, 1
                        .Items.Add("1")
                        ' CurrentAxisType is set through the class name, so it is shared by all
                        ' graph tabs and not stored per tab.
                        clsGraphTab.CurrentAxisType = modGraph.enumAxisType.XAxis
                    Case 2, 3
                        .Items.AddRange(New Object() {"1", "2", "3", "4", "5"})
                        clsGraphTab.CurrentAxisType = modGraph.enumAxisType.YAxis
                End Select

                ' Setting SelectedIndex raises SelectedIndexChanged, so SetAxisProperties runs and
                ' loads the chosen axis into the form.
                .SelectedIndex = 0
            End With
        Catch ex As Exception
            frmError.ErrorMsg(, ex)
        End Try
    End Sub

    Private Sub frmGraph_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated

        Static HasSetGraphForm As Boolean = True

        ' Pointing GraphForm and OpenTables at this window on every activation makes code that
        ' reads those variables work with whichever graph window was activated last.
        GraphForm = Me
        OpenTables = _OpenTables

        ' The graph controls are forced visible whenever the border style is anything other than
        ' Sizable.
        If FormBorderStyle <> FormBorderStyle.Sizable Then
            ShowGraphControls(True)
        End If
    End Sub

    Private Sub frmGraph_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Me.DragOver
        'Validates data type for drop

        e.Effect = DragDropEffects.None
        ' The effect stays None unless at least one dropped file has a listed extension.
        ' Extensions are upper-cased first, so "data.csv" matches, and dropping "a.csv" with
        ' "b.xls" still allows Copy.
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            Dim fileList As String() = e.Data.GetData(DataFormats.FileDrop)
            For n = 0 To fileList.Length - 1
                Dim Ext As String = Path.GetExtension(fileList(n)).ToUpper
                Select Case Ext
                    Case ".GRAPH", ".DB", ".DBF", ".CSV", ".TXT", ".BMD", ".BMD2"
                        e.Effect = DragDropEffects.Copy
                End Select
            Next
        End If

    End Sub

    Private Sub frmGraph_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        'Prompts users for save
        If Not Cancellation.IsOKtoCancel Then
            e.Cancel = True
            Exit Sub
        Else
            _IsLoadCancelled = True
        End If

        If _IsModified Then
            ' PromptSave returning False keeps the form open.
            e.Cancel = Not PromptSave()
        End If

        If e.Cancel = False Then

            'Stop animation timer
            AnimTimer.Stop()

            'Save last settings
            If OpenTables IsNot Nothing AndAlso OpenTables.Count > 0 Then
                ' The last-graph settings are written before the tables are disposed below, and
                ' only when at least one table is open.
                SaveSettings(Path.Combine(My.Computer.FileSystem.SpecialDirectories.CurrentUserApplicationData, "LastGraph.Graph"), False, False)
            End If

            For Each tbl As clsTable In _OpenTables
                tbl.Dispose()
            Next
            _OpenTables.Clear()

            'Save MRU list
            mru.SaveToRegistry()

            'Save window information
            SaveWindowPos("WRDB6", Me)

            ' Toolbar and splitter states are stored under a section named after the form's Name,
            ' so they come back on the next start.
            SaveSetting("WRDB6", Name, "tbMainVisible", mnuToolbarMain.Checked)
            SaveSetting("WRDB6", Name, "tbMainText", mnuToolbarText.Checked)
            SaveSetting("WRDB6", Name, "tbStatusVisible", mnuToolbarStatus.Checked)
            SaveSetting("WRDB6", Name, "tbAnimVisible", mnuToolbarAnim.Checked)
            SaveSetting("WRDB6", Name, "tbTabsVisible", mnuToolbarTabs.Checked)

            SaveSetting("WRDB6", Name, "splitMainCollapsed", splitMain.IsCollapsed)
            SaveSetting("WRDB6", Name, "splitMainDistance", splitMain.ExpandedDistance)
            SaveSetting("WRDB6", Name, "splitPropDistance", splitProperties.SplitterDistance)

            If OpenTables IsNot Nothing Then
                For Each tbl As clsTable In OpenTables
                    tbl.Dispose()
                Next
                OpenTables.Clear()
            End If
            OpenTables = Nothing

            If TableForm IsNot Nothing Then
                TableForm.Close()
                TableForm = Nothing
            End If

            If StatsForm IsNot Nothing Then
                StatsForm.Close()
                StatsForm = Nothing
            End If

            ' GraphForm refers to the window that was activated last, which is not always the
            ' window now closing.
            If GraphForm IsNot Nothing Then
                GraphForm.Dispose()
                GraphForm = Nothing
            End If

            GC.Collect()
            ' A command line set for shutdown is started after cleanup, and only if it is not
            ' empty.
            If ShutdownCommandline <> "" Then
                StartProcess(ShutdownCommandline)
            End If

            ' The global exception handlers are removed only when this form has no owner, i.e.
            ' when it runs as the top-level window.
            If Owner Is Nothing Then
                RemoveHandler Application.ThreadException, AddressOf ThreadExceptionHandler
            End If
            If Owner Is Nothing Then
                RemoveHandler AppDomain.CurrentDomain.UnhandledException, AddressOf UnhandledExceptionHandler
            End If
        End If
    End Sub

    Private Sub lstSeries_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles lstSeries.ItemCheck
        'Turns series on or off
        Try
            If lstSeries.SelectedIndex = -1 Then Exit Sub
            ' The CheckState is converted to Boolean: Unchecked gives False, and Checked or
            ' Indeterminate give True. The row used is the selected one, not e.Index.
            ActiveGraphTab.Series(lstSeries.SelectedIndex).Visible = e.NewValue

            With ActiveGraphTab.Zed
                ' Axes are recalculated because hiding a series can change the data range.
                .AxisChange()
                .Refresh()
            End With

        Catch ex As Exception
            frmError.ErrorMsg(, ex)
        End Try
    End Sub

    Private Sub lstSeries_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstSeries.SelectedIndexChanged
        'Sets the selected object in the properties grid
        If lstSeries.SelectedIndex = -1 Then Exit Sub
        ' Both property grids are updated together, so the series grid and the options grid always
        ' show the same tab.
        pgSeries.SelectedObject = ActiveGraphTab.Series(lstSeries.SelectedIndex)
        pgGraphOptions.SelectedObject = ActiveGraphTab.GraphOptions
    End Sub

    Private Sub mnuCustomize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCustomize.Click
        'Customize toolbar

        Dim frm As New frmToolbar(tbMain, False)
        frm.ShowDialog(Me)
        frm.Dispose()
        ' Menu enabled states are refreshed because the toolbar items may have changed.
        EnableGraphMenus()
    End Sub


    Private Sub mnuDraw2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDrawDeleteAll.Click, mnuDrawHideAll.Click, mnuDrawShowAll.Click
        'Delete or show drawing objects
        With ActiveGraphTab.Zed.GraphPane
            ' Delete All removes only objects whose Tag is Nothing, so tagged objects survive;
            ' Show and Hide act on every object.
            If sender Is mnuDrawDeleteAll Then
                'Delete anchored objects
                Dim n As Integer
                ' The loop runs backwards so that RemoveAt does not shift items not yet visited;
                ' with three objects, removing index 2 and then 1 leaves index 0 untouched.
                For n = .GraphObjList.Count - 1 To 0 Step -1
                    If .GraphObjList(n).Tag Is Nothing Then .GraphObjList.RemoveAt(n)
                Next
            Else
                'Show/hide anchored objects
                For Each obj In .GraphObjList
                    obj.IsVisible = sender Is mnuDrawShowAll
                Next
            End If
        End With

        'Redraw
        ActiveGraphTab.Zed.Refresh()

    End Sub

    Private Sub mnuDrawColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDrawColor.Click, tbDrawColor.Click
        'Sets the color for drawing new objects

        Dim dlg As New ColorDialog
        ' The dialog opens with the tab's current draw color, and the color changes only when the
        ' user clicks OK.
        dlg.Color = ActiveGraphTab.DrawColor

        If dlg.ShowDialog(Me) = DialogResult.OK Then
            ActiveGraphTab.DrawColor = dlg.Color
        End If
        dlg.Dispose()
    End Sub

    Private Sub mnuDrawWidth_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDrawWidth.Click, tbDrawWidth.Click
        ' Cancel returns an empty string, which fails IsNumeric and leaves the width unchanged.
        ' CInt rounds the value from Val, so "3.6" becomes 4 and "2.5" becomes 2.
        Dim s As String = InputBox("Enter desired width of lines in points:", "Set Line Width", CStr(ActiveGraphTab.DrawWidth))
        If IsNumeric(s) Then ActiveGraphTab.DrawWidth = CInt(Val(s))
    End Sub

    Private Sub mnuDraw_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDrawArrow.Click, mnuDrawLine.Click, mnuDrawBox.Click, mnuDrawEllipse.Click, mnuDrawTextbox.Click
        'Draws a new box on the graph

        Call frmInfoMsg.ShowInfoMsg("Draw Object", "These menu items are used to place drawing objects on your graph using the most recent color and line width specified. These objects are anchored to the position on the screen and do not move as you zoom and pan. If you want to delete or edit an existing drawing object, hover over the desired object, right click, and select Edit Drawing Object.")

        With ActiveGraphTab
            ' Switches the tab to FirstPoint draw mode with a move cursor and zooming turned off,
            ' and records which shape the sender asked for.
            .DrawMode = clsGraphTab.enumDrawMode.FirstPoint
            .Zed.Cursor = Cursors.SizeAll
            .Zed.IsEnableZoom = False
            If sender Is mnuDrawArrow Then
                .DrawType = clsGraphTab.enumDrawType.Arrow
            ElseIf sender Is mnuDrawLine Then
                .DrawType = clsGraphTab.enumDrawType.Line
            ElseIf sender Is mnuDrawBox Then
                .DrawType = clsGraphTab.enumDrawType.Box
            ElseIf sender Is mnuDrawEllipse Then
                .DrawType = clsGraphTab.enumDrawType.Ellipse
            ElseIf sender Is mnuDrawTextbox Then
                .DrawType = clsGraphTab.enumDrawType.Textbox
            End If
        End With

        ' Choosing a drawing tool marks the graph as modified even before any object is placed.
        _IsModified = True

    End Sub

    Private Sub mnuFileArchive_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFileArchive.Click
        'Send data tables associated with the open graph to a Zip archive file
        Dim z As ICSharpCode.SharpZipLib.Zip.ZipFile = Nothing
        Try
            ' GroupFileName must be set, because the saved .Graph file is added to the archive and
            ' gives the default zip name.
            If GroupFileName = "" Then
                WarningMsg("You cannot archive a graph until you have saved the graph file.")
                Exit Sub
            End If

            'Get name of file
            Dim dlg As New SaveFileDialog
            With dlg
                .AddExtension = True
                .CreatePrompt = False
                .DefaultExt = ".zip"
                .InitialDirectory = WorkspacePath
                .FileName = Path.ChangeExtension(GroupFileName, ".zip")
                .Filter = "Archive Files (*.zip)|*.zip"
                .OverwritePrompt = True
                .Title = "Select Archive"

                If .ShowDialog(Me) = DialogResult.Cancel Then Exit Sub
                Dim FileName As String = .FileName

                ' Any existing file is deleted first because ZipFile.Create makes a new archive at
                ' that path.
                DeleteFileIfExists(FileName)
                z = ICSharpCode.SharpZipLib.Zip.ZipFile.Create(FileName)
                Dim ClientServer As Boolean = False 'Will be set to True if a file cannot be archived because it is from a database

                ' The form stays disabled during the loop, and the Finally block enables it again
                ' even after an error.
                Me.Enabled = False
                For Each tbl As clsTable In OpenTables
                    'Determine folder/file to archive
                    Dim s As String = ""
                    ' The archive path depends on the table type. BMD tables add their source
                    ' file, folder tables add DataSource joined directly to TableFile, and
                    ' database files add their source file. WRDBData tables add files from the
                    ' source's directory. Client/server WRDB tables add nothing and only set the
                    ' warning flag. Any other type leaves s empty and is skipped.
                    Select Case tbl.TableType
                        Case clsTable.enumTableType.BMD, clsTable.enumTableType.BMD2
                            s = tbl.DataSource
                        Case clsTable.enumTableType.WRDBData
                            s = Path.GetDirectoryName(tbl.DataSource)
                        Case clsTable.enumTableType.Folder
                            s = tbl.DataSource & tbl.TableFile
                        Case clsTable.enumTableType.DatabaseFile
                            s = tbl.DataSource   'In this case, datasource is the file location
                        Case clsTable.enumTableType.WRDB5, clsTable.enumTableType.WRDB4, clsTable.enumTableType.WRDB6
                            ClientServer = True
                            'Cannot archive WRDB database files
                    End Select

                    If s <> "" Then
                        'Add file or entire data folder to archive
                        If tbl.TableType = clsTable.enumTableType.WRDBData Then
                            ' Only top-level files with the same extension as DataSource are
                            ' added; a source ending in ".dbf" adds every .dbf file in that
                            ' folder.
                            For Each fi As String In My.Computer.FileSystem.GetFiles(s, FileIO.SearchOption.SearchTopLevelOnly, "*" & Path.GetExtension(tbl.DataSource))
                                WriteProgress($"Updating archive file with {fi}...")
                                ' Each file is added in its own BeginUpdate/CommitUpdate pair, so
                                ' each is committed to the zip separately.
                                z.BeginUpdate()
                                z.Add(fi)
                                z.CommitUpdate()
                            Next

                        Else
                            WriteProgress($"Updating archive file with {tbl.ToString}...")
                            z.BeginUpdate()

                            z.Add(s)
                            z.CommitUpdate()
                        End If
                    End If

                Next

                z.BeginUpdate()
                ' The .Graph file is added last, after all data files.
                z.Add(GroupFileName)
                z.CommitUpdate()

                z.Close()
                ' The note about client/server tables is added only when at least one such table
                ' was found.
                frmInfoMsg.ShowInfoMsg("Send to Archive", $"Archive file {FileName} has been created containing the .Graph file and all the data files referenced by it." &
                        IIf(ClientServer = True, " Note that one or more referenced tables were contained in " &
                                                "client/server databases for which the data could not be archived.", ""))
            End With

        Catch ex As Exception
            frmError.ErrorMsg("Unable to create archive file.", ex)
        Finally
            If z IsNot Nothing Then z.Close()
            WriteProgress()
            Me.Enabled = True
        End Try
    End Sub

    Private Sub mnuFileCalibration_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuFileCalibration.Click

        ' Calibration needs two tables. The open-table menu is clicked so the user can add more,
        ' and the count is checked again afterwards.
        If OpenTables.Count < 2 Then
            WarningMsg("You must have at least two data tables open before you can configure calibration datasets. The Manage Series " &
                                "form will now appear so that you can open the tables; when you have done so, close the Manage Series form and " &
                                "you will be able to configure your calibration dataset.")
            mnuFileOpenTable.PerformClick()
            If OpenTables.Count < 2 Then
                Exit Sub
            End If
        End If

        Dim frm As New frmCalibrationMgr
        frm.ShowDialog(Me)
        frm.Dispose()

        ' The view is refreshed and the graph marked modified only if the calibration form reports
        ' a change.
        If frm.HasChanged Then
            mnuViewRefresh.PerformClick()
            _IsModified = True
        End If

    End Sub

    Private Sub mnuFileClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileClose.Click
        'Closes the selected table
        Try
            Dim frm As New frmClose
            For Each tbl As clsTable In OpenTables
                ' Tables are listed by their ToString text, and selected items are matched back to
                ' tables by that same text.
                frm.lstTables.Items.Add(tbl.ToString)
            Next

            If frm.ShowDialog(Me) = DialogResult.OK Then

                For n = 0 To frm.lstTables.SelectedItems.Count - 1
                    For Each tbl As clsTable In OpenTables
                        If tbl.ToString = frm.lstTables.SelectedItems(n) Then
                            For TabNum = 0 To TabGraph.TabCount - 2
                                With ActiveGraphTab(TabNum)
                                    'Delete any series associated with this table
                                    Dim n1 As Integer
                                    ' Series are removed from the end backwards so removals do not
                                    ' shift indices still to be checked; series with no table are
                                    ' skipped.
                                    For n1 = .Series.Count - 1 To 0 Step -1
                                        If .Series(n1).Table IsNot Nothing AndAlso .Series(n1).Table.Equals(tbl) Then
                                            .Series(n1).RemoveZedCurve()
                                            .Series.RemoveAt(n1)
                                        End If
                                    Next

                                    'Reset axes
                                    .ResetAxes()
                                    .Zed.AxisChange()
                                    .Zed.Refresh()
                                End With
                            Next
                            ' Exit For is needed because removing from OpenTables while still
                            ' looping over it with For Each would fail on the next step. Only the
                            ' first table whose text matches is closed for each selection.
                            tbl.Dispose()
                            OpenTables.Remove(tbl)
                            Exit For
                        End If
                    Next
                Next

                ' Menus are re-enabled after closing because their availability depends on which
                ' tables remain open.
                EnableMenus()
            End If

            frm = Nothing
        Catch ex As Exception
            frmError.ErrorMsg(, ex)
        End Try
    End Sub

    Private Sub mnuFileExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileExit.Click
        'Exit program
        Me.Close()
    End Sub

    Private Sub mnuFileLoadData_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuFileLoadData.Click
        ' Data is reloaded from the current group file name.
        LoadData(GroupFileName)
    End Sub

    Private Sub mnuFileOpenExternal_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuFileOpenExternal.Click
        'Manage connections to external client-server databases
        Try
            Call frmInfoMsg.ShowInfoMsg("Open External Database",
                             "This tool is used to manage connections to non-WRDB databases for the purpose of graphing the data. To create " &
                             "this connection, you must know the database type, location, name, and username and password. This is only available " &
                             "for client-server databases like SQL Server, Oracle, and Postgre SQL.\n\nAfter configuring the connection to the " &
                             "database, you can create a new or edit an existing table mapping using the Field Mapping Form to map fields in the " &
                             "external database table to standard WRDB fields.\n\nNote that data from the external database are imported to a " &
                             "temporary table for graphing and the source data will not be altered in any way.")


            Dim Project As clsProject = Nothing
            ' The connection manager is created with no project.
            Dim Ext As New clsExternalData(Project)
            Ext.ShowManageConnections(Me, "")

        Catch ex As Exception
            frmError.ErrorMsg(, ex)
        End Try

    End Sub

    Private Sub mnuFileOpenLast_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFileOpenLast.Click
        ' Opens the first entry of the recent-files submenu by clicking it; nothing happens when
        ' the list is empty.
        If mnuFileRecent.DropDownItems.Count > 0 Then mnuFileRecent.DropDownItems(0).PerformClick()
    End Sub

    Private Sub mnuFileOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileOpen.Click, mnuFileOpenTable.Click
        'Open a file and create a blank form that will receive the data
        SaveSetting("WRDB6", "General", "LastOpenType", IIf(sender Is mnuFileOpen, "File", "Table"))
        ' The chosen open type is saved first, so the series manager can tell which menu started
        ' it.
        ManageSeries(True)
    End Sub

    Private Sub mnuFilePrintSetup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFilePrintSetup.Click
        Dim frm As New frmLayout
        frm.DefaultLayoutName = ActiveLayoutName
        ' The hide checkbox is hidden because this form is opened here only for print setup.
        frm.chkHide.Visible = False
        frm.ShowDialog(Me)
        frm.Dispose()
    End Sub

End Class
