' Menu handlers for a graph form. They open a graph settings file or data file, swap one loaded
' data table for another across every series, change the aggregation period, and pick the
' displayed date-time. Loaded tables are shared through OpenTables, and the graph tabs are reached
' through ActiveGraphTab. Settings persisted with GetSetting and SaveSetting remember the last
' folder and the last file filter between sessions.
Imports System.Drawing.Printing
Imports System.IO
Imports BMD2Net
Imports WRDB.Controls
Imports WRDB.Data
Imports ZedGraph

Partial Public Class frmGraph
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Opens a file chosen by the user. A .graph file replaces the current graph settings. Any
    ''' other extension is turned into one or more clsTable objects, which are appended to
    ''' OpenTables unless an equal table is already loaded.
    ''' </summary>
    Private Async Sub mnuFileOpenGroup_Click(sender As Object, e As EventArgs) Handles mnuFileOpenGroup.Click

        Dim format As String = ""
        Dim file As String = ""
        ' Read from the stored setting, but forced to True below when the user picks the "Confirm
        ' Tables" filter entry.
        Dim ConfirmTables As Boolean = GetSetting("WRDB6", "General", "ConfirmTables", "False")

        Try
            Dim ofd As New OpenFileDialog

            With ofd
                .AddExtension = True
                .CheckFileExists = True
                .CheckPathExists = True
                .DefaultExt = ".graph"
                .Filter = "All Supported Formats|*.graph;*.bmd;*.bmd2;*.db;*.xls*;*.txt;*.csv;*.dbf;*.dss;*.wdm;*.hbn;*.ts;*.out;*.air;*.mdb;*.sdb;*.fdb;*.sdf" +
                            "|Graph Settings Files|*.graph" +
                            "|Graph Settings Files--Confirm Tables|*.graph" +
                            "|Binary Modeling Data Files|*.bmd" +
                            "|Binary Modeling Data Files Ver 2|*.bmd2" +
                            "|Paradox (WRDB) Tables|*.db" +
                            "|Excel Spreadsheet Files|*.xls*" +
                            "|Tab-delimited Text Files|*.txt" +
                            "|Comma-separated Text Files|*.csv" +
                            "|dBase Tables|*.dbf" +
                            "|COE Data Storage System Files|*.dss" +
                            "|Watershed Data Management Files|*.wdm" +
                            "|HSPF Binary Output Files|*.hbn" +
                            "|GSSHA Time Series Files|*.ts" +
                            "|LSPC/EFDC Output Files|*.out" +
                            "|LSPC Input Files|*.air" +
                            "|Access Database Files|*.mdb" +
                            "|Sqlite Database Files|*.sdb"
                ' FilterIndex is 1-based, so a stored value of 0 falls back to the dialog's first
                ' entry, "All Supported Formats".
                .FilterIndex = GetSetting("WRDB6", "General", "FileFilter", 0)
                .InitialDirectory = GetSetting("WRDB6", "General", "LastOpenDir", WorkspacePath)
                .Title = "Open Graph or Data File"

                If .ShowDialog(Me) = DialogResult.OK Then
                    SaveSetting("WRDB6", Me.Name, "FileFilter", .FilterIndex)
                    ' Checked again after the dialog returns, so a file that vanished in the
                    ' meantime ends the handler quietly instead of failing later.
                    If Not My.Computer.FileSystem.FileExists(.FileName) Then
                        .Dispose()
                        Exit Sub
                    End If
                    file = .FileName
                    ' Index 3 is the second "*.graph" entry, "Graph Settings Files--Confirm
                    ' Tables". It opens the same file type but asks for table confirmation while
                    ' loading.
                    If .FilterIndex = 3 Then ConfirmTables = True
                    ' Upper-casing makes the extension tests below case-insensitive; for example,
                    ' "Data.Bmd2" becomes ".BMD2".
                    format = Path.GetExtension(file).ToUpper()
                    SaveSetting("WRDB6", "General", "LastOpenDir", Path.GetDirectoryName(file))
                    SaveSetting("WRDB6", "General", "FileFilter", .FilterIndex)
                Else
                    .Dispose()
                    Exit Sub
                End If
            End With
            ofd = Nothing

            If format = ".GRAPH" Then
                ' Unsaved changes must be saved or discarded first; if PromptSave returns False,
                ' the open is abandoned.
                If _IsModified AndAlso Not PromptSave() Then Exit Sub
                ' The UI stays disabled during the awaited load so menus and tabs can't act on a
                ' half-loaded graph. The Finally block re-enables it on both success and failure.
                TabGraph.Enabled = False  'disable UI until loading completes
                splitMain.Enabled = False
                tbMain.Enabled = False
                mnuMain.Enabled = False
                Dim prevGroupFileName As String = GroupFileName
                ' GroupFileName is set before LoadSettings runs. The Catch restores the previous
                ' name, so a failed load doesn't leave the form pointing at the bad file.
                GroupFileName = file

                Try
                    ResetTitleBar()
                    Await LoadSettings(file, False, ConfirmTables, Nothing)
                Catch ex As Exception
                    GroupFileName = prevGroupFileName
                    frmError.ErrorMsg("", ex, Nothing)
                    Exit Sub
                Finally
                    TabGraph.Enabled = True
                    splitMain.Enabled = True
                    tbMain.Enabled = True
                    mnuMain.Enabled = True
                End Try

                ' The recently-used list and folders are only recorded after LoadSettings
                ' succeeded, because the Catch exits before reaching here.
                SaveSetting("WRDB6", Me.Name, "GroupDir", Path.GetDirectoryName(GroupFileName))
                mru.AddFile(GroupFileName)
                mru.SaveToRegistry()
                SaveSetting("WRDB6", "General", "LastOpenDir", Path.GetDirectoryName(file))
            Else
                SaveSetting("WRDB6", "General", "LastOpenDir", Path.GetDirectoryName(file))

                Dim tables As New List(Of clsTable)

                ' Single-table file types are built directly. Each Create call returning False
                ' ends the handler without adding anything.
                Select Case format
                    Case ".BMD"
                        tables.Add(New clsTable(file, ExpertMode))
                        If Not tables(0).CreateBMDTable(file, "") Then Exit Sub
                        tables(0).TableName = file
                    Case ".BMD2"
                        tables.Add(New clsTable(file, ExpertMode))
                        If Not tables(0).CreateBMD2Table(file, "") Then Exit Sub
                        tables(0).TableName = file
                    Case ".TXT", ".CSV", ".DBF", ".DB"
                        tables.Add(New clsTable(file, ExpertMode))
                        If Not tables(0).CreateDatabaseFileTable(Path.GetDirectoryName(file), Path.GetFileName(file), "") Then Exit Sub
                    Case ".OUT", ".AIR"
                        tables.Add(New clsTable(file, ExpertMode))
                        If Not tables(0).CreateWRDBDataTable(file, "") Then Exit Sub
                    ' Workbooks, databases and the other multi-table formats need frmSelectTable
                    ' so the user can choose which tables to load. A cancel clears the list so
                    ' nothing is added.
                    Case Else
                        Dim frm As New frmSelectTable(file, ExpertMode)
                        frm.InitialDatabaseFile = file
                        If frm.ShowDialog(Me) = DialogResult.OK Then
                            For Each tbl As clsTable In frm.SelectedTables
                                tables.Add(tbl)
                            Next
                        Else
                            tables.Clear()
                        End If
                        frm.Dispose()
                        If tables.Count = 0 Then Exit Sub
                        frm = Nothing
                End Select

                For Each tbl As clsTable In tables
                    Dim Found As Boolean = False
                    ' Duplicates are found with clsTable.Equals. Expert mode skips the warning but
                    ' still refuses the duplicate.
                    For Each ot As clsTable In OpenTables
                        If ot.Equals(tbl) Then
                            If Not ExpertMode Then WarningMsg("You cannot add a given data file more than once.", "", Nothing, False, "WRDB Warning")
                            Found = True
                            Exit For
                        End If
                    Next
                    If Not Found Then
                        OpenTables.Add(tbl)
                        tbl.CompileCriteria()
                        ' Opens the table management view once for each newly added table.
                        mnuToolsManage.PerformClick()
                    End If
                Next
            End If

        Catch ex As Exception
            frmError.ErrorMsg("", ex, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Swaps one loaded table for another in every series that uses it, then removes and disposes
    ''' the old table.
    ''' </summary>
    Private Async Sub mnuFileReplace_Click(sender As Object, e As EventArgs) Handles mnuFileReplace.Click

        Try
            Dim oldtab, newtab As clsTable
            Dim name As String

            If Not ExpertMode Then
                If WarningMsg("This routine will replace an loaded data table or file with a new one that you select. " & _
                    "Each series on all tabs will be examined and have its assigned data table or file replaced if appropriate, " & _
                    "the selected StationID and PCode will be retained if possible, however if they are not found in the new data " & _
                    "table or file, they will be reset without warning. Therefore, you should select a 'compatible' data file to " & _
                    "retain series assignments.\n\nDo you want to continue?", "", Nothing, False, "WRDB Warning") = DialogResult.Cancel Then Exit Sub
            End If

            oldtab = Nothing
            newtab = Nothing

            'select data table to be replaced

            Select Case OpenTables.Count
                ' With zero tables there is nothing to replace. With one table it is chosen
                ' automatically, and with more the user picks one from a single-selection list.
                Case 0 'what are you doing here?
                    WarningMsg("No tables have been loaded for this graph, so you cannot replace anything.", "", Nothing, False, "WRDB Warning")
                    Exit Sub
                Case 1
                    If Not ExpertMode Then WarningMsg(String.Format("The only loaded table ({0}) has been automatically selected for replacement.", OpenTables.Item(0)), "", Nothing, False, "WRDB Warning")
                    name = OpenTables.Item(0).ToString()
                Case Else
                    'if multiple then select one
                    Dim cf As New frmClose
                    cf.Text = "Replace Table or File"
                    cf.btnSelectAll.Enabled = False
                    cf.lstTables.SelectionMode = SelectionMode.One
                    For Each t As clsTable In OpenTables
                        cf.lstTables.Items.Add(t.ToString)
                    Next
                    If cf.ShowDialog(Me) = DialogResult.OK Then
                        name = cf.lstTables.Text
                    Else
                        cf.Dispose()
                        Exit Sub
                    End If
                    cf.Dispose()
                    cf = Nothing
            End Select

            ' The table is matched by its ToString text, the same text shown in the selection
            ' list.
            For Each table As clsTable In OpenTables
                If table.ToString() = name Then oldtab = table : Exit For
            Next

            'now get the table to replace it with

            Dim frm As New frmSelectTable("", ExpertMode)
            frm.Text = "Replace " & name & " With Table or File"
            If frm.ShowDialog(Me) = DialogResult.OK Then
                ' Only the first selected table is used, even if the dialog allowed several.
                newtab = frm.SelectedTables(0)
            Else
                frm.Dispose()
                Exit Sub
            End If
            frm.Dispose()
            frm = Nothing

            ' Comparison is by display text, so a new table with the same name as the old one is
            ' refused.
            If String.Equals(oldtab.ToString(), newtab.ToString()) Then
                WarningMsg("You cannot replace a table with itself.", "", Nothing, False, "WRDB Warning")
                Exit Sub
            End If

            ' If the new table is already loaded, the existing list entry is reused instead of
            ' added twice.
            If Not OpenTables.Contains(newtab) Then
                'Add to list of open tables
                OpenTables.Add(newtab)
            End If

            ' Visits every tab page except the last one (TabCount - 2).
            For row As Integer = 0 To TabGraph.TabCount - 2
                Dim tab As clsGraphTab = ActiveGraphTab(row)
                ' Series are walked from last to first, so indices not yet visited stay valid if
                ' the collection shrinks during a replacement.
                For seri As Integer = tab.Series.Count - 1 To 0 Step -1
                    If tab.Series(seri).Table IsNot Nothing AndAlso tab.Series(seri).Table.Equals(oldtab) Then
                        Await tab.Series(seri).ReplaceTable(newtab)
                    End If
                Next
                'recalc axes if needed
                tab.ResetAxes()
                ' ZedGraph's AxisChange recalculates scale ranges from the new data before the
                ' control is redrawn.
                tab.Zed.AxisChange()
                tab.Zed.Refresh()
                'zoom extents if empty
                If tab.Series.Count = 1 Then tab.ZoomExtents(Nothing, Nothing)
                tab = Nothing
            Next
            'remove old table
            OpenTables.Remove(oldtab)
            oldtab.Dispose()
            EnableMenus()

        Catch ex As Exception
            frmError.ErrorMsg("", ex, Nothing)
        End Try

    End Sub

    ''' <summary>
    ''' Shared by the menu and the toolbar drop-downs. The clicked item's position becomes the
    ''' period code; for example, clicking the third item sets AggregationPeriod to 2.
    ''' </summary>
    Private Async Sub mnuGraphAggPeriod_DropDownItemClicked(sender As Object, e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles mnuGraphAggregationPeriod.DropDownItemClicked, tbAggregationPeriod.DropDownItemClicked
        Dim anim As clsAnimationInfo = ActiveGraphTab.AnimationInfo

        anim.AggregationPeriod = CType(sender, ToolStripDropDownItem).DropDownItems.IndexOf(e.ClickedItem)
        Await ActiveGraphTab.SetSeriesAggregationPeriod(anim.AggregationPeriod)

        ' Both drop-downs are re-checked so the menu and the toolbar show the same selection
        ' whichever one was clicked.
        CheckDropDownItem(mnuGraphAggregationPeriod, anim.AggregationPeriod)
        CheckDropDownItem(tbAggregationPeriod, anim.AggregationPeriod)

        ActiveGraphTab.Zed.Refresh()
        pgSeries.Refresh()
        anim = Nothing
    End Sub

    ''' <summary>
    ''' Profile graphs take a single instant typed by the user. Other graph types use frmSelectDate,
    ''' after which the animation step is recomputed from the tab's TimeWindow.
    ''' </summary>
    Private Async Sub mnuGraphDateTime_Click(sender As Object, e As EventArgs) Handles mnuGraphDateTime.Click
        Using cts As New CancellationTokenSourceEx(Cancellation)
            Dim gt As clsGraphTab = ActiveGraphTab()
            Dim Anim As clsAnimationInfo = gt.AnimationInfo

            If gt.GraphType = enumGraphType.Profile Then
                Dim s As String = ""
                ' Repeats until the text parses as a date or is empty. An empty entry, as when the
                ' box is cancelled, keeps the current DateTime.
                Do
                    s = InputBox("Enter the date and time at which you wish to display the profile data:", _
                     "Profile Date-Time", Anim.DateTime.ToString(MyDateTimeFormat))
                Loop Until s = "" Or IsDate(s)
                If s <> "" Then Anim.DateTime = CDate(s)
                ' Runs even when the entry was empty, passing the date held in Anim.DateTime along
                ' with the token from the Using block.
                Await gt.SetSeriesDateTime(Anim.DateTime, -1, cts.Token)
            Else
                Dim Frm As New frmSelectDate()
                Frm.ShowDialog(Me)
                ' TimeWindow maps the tab's TimeWindow code to a value, which is converted to
                ' Integer before being applied as the animation time step.
                SetAnimationTimeStep(CInt(TimeWindow(Anim.TimeWindow)))
                Frm.Dispose()
            End If
            gt = Nothing
        End Using
    End Sub

End Class
