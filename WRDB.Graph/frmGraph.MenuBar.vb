' Handles the graph form's menus, toolbars, property grids, status bar and tab strip, turning each
' user action into changes on the active graph tab, its ZedGraph pane or the tab collection. Most
' handlers that change the graph follow the same order: adjust ActiveGraphTab's pane or options,
' call AxisChange so ZedGraph recomputes scales, then Refresh to redraw. Menu and toolbar copies
' of a command share one handler, and each copy's checked state is mirrored into the other.
' Throughout, the final tab page is kept as a fixed trailing tab, so page counts, move limits and
' drag targets all stop one short of TabCount.
Imports System.Drawing.Printing
Imports System.IO
Imports WRDB.Controls
Imports WRDB.Data
Imports System.Reflection
Imports ZedGraph

Partial Public Class frmGraph
    Inherits System.Windows.Forms.Form

#Region " MENU BAR "

#Region " File Menu "

    ''' <summary>
    ''' Prints the active layout in three steps: an optional layout dialog, then a print dialog
    ''' whose page range depends on how pages are assigned, and finally the chosen range stored in
    ''' MinPageNum, MaxPageNum and CurrentPageNum before Print is called.
    ''' </summary>
    Private Sub mnuFilePrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFilePrint.Click
        Try
            Dim frmLayout As frmLayout
            ' The layout dialog appears unless the stored "Page Setup" value under InfoMsgHidden
            ' is true. Its close button is relabeled Print, and any result other than OK cancels
            ' the whole print.
            If CBool(GetSetting("WRDB6", "InfoMsgHidden", "Page Setup", "False")) = False Then
                frmLayout = New frmLayout
                frmLayout.DefaultLayoutName = ActiveLayoutName
                frmLayout.chkHide.Visible = True
                frmLayout.btnClose.Text = "  Print  "
                If frmLayout.ShowDialog(Me) <> System.Windows.Forms.DialogResult.OK Then frmLayout.Dispose() : Exit Sub
                frmLayout.Dispose()
                frmLayout = Nothing
            End If

            Dim dlg As PrintDialog = New PrintDialog
            Dim layout As clsLayout = Layouts(ActiveLayoutName)

            ' Page choices are offered only when there can be more than one page. With AutoAssign
            ' each graph tab becomes a page; otherwise the layout's PageContents count gives the
            ' number of pages.
            dlg.AllowCurrentPage = layout.AutoAssign Or (layout.PageContents.Count > 1)
            dlg.AllowSomePages = dlg.AllowCurrentPage
            dlg.AllowSelection = False
            dlg.UseEXDialog = True

            dlg.Document = PrintDoc

            With dlg.Document.PrinterSettings
                .FromPage = 1
                If layout.AutoAssign Then
                    ' One is subtracted for the trailing tab; e.g. four graph tabs plus the
                    ' trailing tab give TabCount 5 and ToPage 4.
                    .ToPage = GraphForm.TabGraph.TabCount - 1
                    .PrintRange = CType(IIf(ApplyToAllTabs, PrintRange.AllPages, PrintRange.CurrentPage), PrintRange)
                Else
                    .ToPage = layout.PageContents.Count
                    ' A single-page manual layout defaults to CurrentPage, and a multi-page one
                    ' defaults to AllPages.
                    .PrintRange = CType(IIf(.ToPage > 1, PrintRange.AllPages, PrintRange.CurrentPage), PrintRange)
                End If
            End With

            If dlg.ShowDialog(Me) = DialogResult.OK Then
                PrintDoc = dlg.Document
                With PrintDoc.PrinterSettings
                    Select Case .PrintRange
                        Case PrintRange.AllPages
                            MinPageNum = 1
                            MaxPageNum = CInt(IIf(layout.AutoAssign, TabGraph.TabCount - 1, layout.PageContents.Count))
                        Case PrintRange.CurrentPage
                            ' Tab indexes are zero-based while page numbers start at 1, so the
                            ' selected tab at index 2 prints as page 3.
                            MinPageNum = TabGraph.SelectedIndex + 1
                            MaxPageNum = MinPageNum
                        Case PrintRange.SomePages
                            MinPageNum = .FromPage
                            MaxPageNum = .ToPage
                    End Select
                End With

                ' The range is stored in form fields before Print is called, so it is in place
                ' once printing starts; CurrentPageNum restarts at the first page of the range on
                ' every print.
                CurrentPageNum = MinPageNum
                PrintDoc.DocumentName = GroupFileName
                PrintDoc.Print()
            End If

            dlg.Dispose()
            dlg = Nothing

        Catch ex As Exception
            frmError.ErrorMsg("", ex, Nothing)
        End Try
    End Sub

    Private Sub mnuFileSaveData_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFileSaveData.Click
        SaveData(GroupFileName)
    End Sub

    Private Sub mnuFileSaveGroupAs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFileSaveGroupAs.Click
        SaveAs()
    End Sub

    Private Sub mnuFileSaveGroup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFileSaveGroup.Click
        ' With no group file yet, saving goes through the Save As handler by simulating its click,
        ' so both paths share one route.
        If String.IsNullOrEmpty(GroupFileName) Then
            mnuFileSaveGroupAs.PerformClick()
        Else
            SaveSettings(GroupFileName, False, False)
        End If
    End Sub



#End Region

#Region " Graph Menu "

    Private Sub mnuGraphRMileRange_DropDownItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles mnuGraphRMileRange.DropDownItemClicked, tbRMileRange.DropDownItemClicked
        ' One handler serves both the menu and the toolbar drop-down. The clicked item's position
        ' in whichever list raised the event selects the RMRange entry, so both lists must keep
        ' the same order as that array.
        Dim intIndex As Integer = CType(sender, ToolStripDropDownItem).DropDownItems.IndexOf(e.ClickedItem)
        With ActiveGraphTab.Zed.GraphPane.XAxis.Scale
            ' Turning off automatic limits keeps AxisChange from recomputing the range just set.
            .MinAuto = False
            .MaxAuto = False
            ' The right edge stays put and the left edge moves; e.g. Max 50 with an RMRange entry
            ' of 10 gives a visible span from 40 to 50.
            .Min = .Max - RMRange(intIndex)
        End With
        ' Both drop-downs are checked at the same index so the menu and toolbar show the same
        ' selection.
        CheckDropDownItem(mnuGraphRMileRange, intIndex)
        CheckDropDownItem(tbRMileRange, intIndex)
        ActiveGraphTab.Zed.GraphPane.AxisChange()
        ActiveGraphTab.Zed.Refresh()
    End Sub

    Private Sub mnuGraphTimeRange_DropDownItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles mnuGraphTimeRange.DropDownItemClicked, tbTimeRange.DropDownItemClicked
        Dim intIndex As Integer = CType(sender, ToolStripDropDownItem).DropDownItems.IndexOf(e.ClickedItem)
        With ActiveGraphTab.Zed.GraphPane.XAxis.Scale
            .MinAuto = False
            .MaxAuto = False
            ' Unlike the river-mile range, here the left edge is fixed and the right edge is moved
            ' by the TimeRange entry, in the axis's own units.
            .Max = .Min + TimeRange(intIndex)
        End With
        CheckDropDownItem(mnuGraphTimeRange, intIndex)
        CheckDropDownItem(tbTimeRange, intIndex)
        ActiveGraphTab.Zed.GraphPane.AxisChange()
        ActiveGraphTab.Zed.Refresh()
    End Sub

    Private Sub mnuHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuHelpContents.Click, mnuHelpWhatsThis.Click _
        , mnuHelpAbout.Click, mnuHelpWeb.Click, mnuHelpEMail.Click, mnuHelpUpdates.Click
        Try
            ' The action is chosen by the sender's position in the Help drop-down, not by the item
            ' itself, so reordering or inserting items in that menu changes which branch runs.
            Dim intIndex As Integer = CType(mnuHelp, ToolStripDropDownItem).DropDownItems.IndexOf(CType(sender, ToolStripItem))
            Select Case intIndex
                Case 0
                    WRDB.Controls.modHelp.ShowHelp(WRDB.Controls.modHelp.enumHelpManuals.GraphUser, WRDB.Controls.modHelp.enumHelpTopics.UserDefault)
                Case 1
                    ' Toggles What's This mode from the item's current check. WinForms shows the
                    ' title-bar help button only when the minimize and maximize boxes are hidden,
                    ' so those are set opposite to it. The check is flipped here by hand and
                    ' mirrored on the toolbar button.
                    Dim bln As Boolean = CType(sender, ToolStripMenuItem).Checked
                    Me.MinimizeBox = bln
                    Me.MaximizeBox = bln
                    Me.HelpButton = Not bln
                    CType(sender, ToolStripMenuItem).Checked = Not bln
                    tbWhatsThis.Checked = Not bln
                Case 3
                    StartProcess("http://www.hydrostats.example", Nothing)
                Case 4
                    StartProcess("mailto:support@hydrostats.example", Nothing)
                Case 6
                    ' Checks for installed updates against the repository location taken from the
                    ' application settings.
                    Call New clsUpdates("WRDB Graph", "", prog).UpdatesInstalled(modSettings.ApplicationSettings.GetRepositoryLocation(), True)
                Case 7
                    Dim frmAbout As frmAbout = New frmAbout
                    frmAbout.ShowDialog(Me)
                    frmAbout.Dispose()
                Case Else
                    WarningMsg("This is not yet implemented.", "", Nothing, False, "WRDB Warning")
            End Select
        Catch ex As Exception
            frmError.ErrorMsg("", ex, Nothing)
        End Try
    End Sub

#End Region

#Region " Tab Menu "

    ''' <summary>
    ''' Moves the selected graph tab to the first, previous, next or last position, chosen by index
    ''' in whichever drop-down raised the event. The page object itself is not moved: a new page
    ''' with the same text is inserted, the old page's first child control and Tag are moved onto
    ''' it, and the old page is removed by reference.
    ''' </summary>
    Private Sub mnuTabGraphMove_DropDownItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles mnuTabGraphMove.DropDownItemClicked, mnuTabMove.DropDownItemClicked
        Try
            With TabGraph
                Dim intOldIndex As Integer = .SelectedIndex
                Dim tpOld As TabPage = .SelectedTab
                Dim intIndex As Integer
                If sender Is mnuTabGraphMove Then
                    intIndex = CType(mnuTabGraphMove, ToolStripDropDownItem).DropDownItems.IndexOf(e.ClickedItem)
                Else
                    intIndex = CType(mnuTabMove, ToolStripDropDownItem).DropDownItems.IndexOf(e.ClickedItem)
                End If
                Select Case intIndex
                    Case 0
                        ' The new page is inserted before the old one is removed. Inserting at 0
                        ' shifts the old page to intOldIndex + 1, but Remove(tpOld) still finds it
                        ' by reference.
                        If intOldIndex > 0 Then
                            .TabPages.Insert(0, tpOld.Text)
                            With .TabPages(0)
                                .ImageIndex = 0
                                ' Adding the control to the new page reparents it, taking it off
                                ' the old page; only the first child control is carried over.
                                .Controls.Add(tpOld.Controls(0))
                                .Tag = tpOld.Tag
                            End With
                            .TabPages.Remove(tpOld)
                            .SelectedIndex = 0
                        End If
                    Case 1
                        If intOldIndex > 0 Then
                            .TabPages.Insert(intOldIndex - 1, tpOld.Text)
                            With .TabPages(intOldIndex - 1)
                                .ImageIndex = 0
                                .Controls.Add(tpOld.Controls(0))
                                .Tag = tpOld.Tag
                            End With
                            .TabPages.Remove(tpOld)
                            .SelectedIndex = intOldIndex - 1
                        End If
                    Case 2
                        ' The last graph tab sits at Count - 2 because the final page is the
                        ' trailing tab, so that graph tab cannot move down.
                        If intOldIndex < .TabPages.Count - 2 Then
                            ' The copy goes two places ahead because the old page still occupies
                            ' its slot, and it ends up one place down after the removal. E.g. old
                            ' index 1 with five pages: the copy is inserted at 3, the old page is
                            ' removed, and the copy ends at 2.
                            .TabPages.Insert(intOldIndex + 2, tpOld.Text)
                            With .TabPages(intOldIndex + 2)
                                .ImageIndex = 0
                                .Controls.Add(tpOld.Controls(0))
                                .Tag = tpOld.Tag
                            End With
                            .TabPages.Remove(tpOld)
                            .SelectedIndex = intOldIndex + 1
                        End If
                    Case 3
                        If intOldIndex < .TabPages.Count - 2 Then
                            ' Inserting just before the trailing tab puts the copy at the new
                            ' Count - 2. After the old page is removed, that is again Count - 2,
                            ' the last graph position.
                            .TabPages.Insert(.TabPages.Count - 1, tpOld.Text)
                            With .TabPages(.TabPages.Count - 2)
                                .ImageIndex = 0
                                .Controls.Add(tpOld.Controls(0))
                                .Tag = tpOld.Tag
                            End With
                            .TabPages.Remove(tpOld)
                            .SelectedIndex = .TabPages.Count - 2
                        End If
                End Select
            End With
        Catch ex As Exception
            frmError.ErrorMsg("", ex, Nothing)
        End Try
    End Sub

    Private Sub mnuTabGraph_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mnuTabGraph.Opening
        ' turn off animation if it's on
        tbAnimPause.PerformClick()
    End Sub

#End Region

#Region " View Menu "

    ''' <summary>
    ''' Setting Checked on the twin item raises this handler again, but CheckedChanged fires only
    ''' when the value actually changes, so the second pass ends without a loop. The toolbar's
    ''' visibility is also saved on the active tab's AnimationInfo.
    ''' </summary>
    Private Sub mnuToolbarAnim_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuToolbarAnim.CheckedChanged, mnuTbAnim.CheckedChanged
        mnuToolbarAnim.Checked = CType(sender, ToolStripMenuItem).Checked
        mnuTbAnim.Checked = CType(sender, ToolStripMenuItem).Checked
        tblAnim.Visible = mnuToolbarAnim.Checked
        If ActiveGraphTab IsNot Nothing Then ActiveGraphTab.AnimationInfo.ToolbarVisible = mnuToolbarAnim.Checked
        ' The BMD series check runs only when the animation toolbar becomes visible.
        If tblAnim.Visible Then CheckAnimationBMDSeries()
    End Sub

    Private Sub mnuToolbarMain_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuToolbarMain.CheckedChanged, mnuTbMain.CheckedChanged
        mnuToolbarMain.Checked = CType(sender, ToolStripMenuItem).Checked
        mnuTbMain.Checked = CType(sender, ToolStripMenuItem).Checked
        tbMain.Visible = mnuToolbarMain.Checked
    End Sub

    Private Sub mnuToolbarStatus_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuToolbarStatus.CheckedChanged, mnuTbStatus.CheckedChanged
        mnuToolbarStatus.Checked = CType(sender, ToolStripMenuItem).Checked
        mnuTbStatus.Checked = CType(sender, ToolStripMenuItem).Checked
        statusMain.Visible = mnuToolbarStatus.Checked
    End Sub

    Private Sub mnuToolbarTabs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuToolbarTabs.CheckedChanged, mnuTbTabs.CheckedChanged
        mnuToolbarTabs.Checked = CType(sender, ToolStripMenuItem).Checked
        mnuTbTabs.Checked = CType(sender, ToolStripMenuItem).Checked
        ' Tabs are hidden when the menu item is unchecked, so a check means the tabs are shown.
        TabGraph.HideTabs = Not mnuToolbarTabs.Checked
    End Sub

    Private Sub mnuToolbarText_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuToolbarText.CheckedChanged, mnuTbText.CheckedChanged
        mnuToolbarText.Checked = CType(sender, ToolStripMenuItem).Checked
        mnuTbText.Checked = CType(sender, ToolStripMenuItem).Checked
        ' this is a bit of a hack...
        For Each Control As ToolStripItem In tbMain.Items
            If Not TypeOf Control Is ToolStripSeparator Then
                ' CObj makes the property calls late-bound, resolved at run time on each item's
                ' actual type, so one block can set size and display style on every non-separator
                ' toolbar item.
                With CObj(Control)
                    If mnuToolbarText.Checked Then
                        ' A fixed 44 by 33 size gives every button room for its image and caption;
                        ' turning text off restores auto-sizing.
                        .AutoSize = False
                        .height = 33
                        .Width = 44
                        .DisplayStyle = ToolStripItemDisplayStyle.ImageAndText
                    Else
                        .AutoSize = True
                        .DisplayStyle = ToolStripItemDisplayStyle.Image
                    End If
                End With
            End If
        Next Control
    End Sub

#End Region

#Region " Tools Menu "

    Private Sub mnuToolsBMDUtil_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuToolsBMDUtil.Click
        Try
            ' Starts BMDUtil.exe from the application folder, and any failure to start is reported
            ' through the error form.
            StartProcess(IO.Path.Combine(My.Application.Info.DirectoryPath, "BMDUtil.exe"), Nothing)
        Catch ex As Exception
            frmError.ErrorMsg("", ex, Nothing)
        End Try

    End Sub

    Private Sub mnuToolsGIS_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuToolsGIS.Click
        ' The map part is built as WRDBGis (an .exe once it is the GIS program, a .dll until then).
        Dim fileName As String = IO.Path.Combine(My.Application.Info.DirectoryPath, "WRDBGis.exe")
        ' Falls back to the .dll only if the .exe is missing; if neither exists, only a warning is
        ' shown.
        If Not IO.File.Exists(fileName) Then fileName = IO.Path.ChangeExtension(fileName, ".dll")
        If My.Computer.FileSystem.FileExists(fileName) = False Then
            WarningMsg("The WRDB GIS libraries were not found in the application folder. You need to use the WRDB application version of Graph to display GIS maps.", "", Nothing, False, "WRDB Warning")
        Else
            ' The GIS form is created through reflection from the loaded assembly. The type name
            ' is matched case-insensitively, an empty string and True are passed to its
            ' constructor, and the form is shown modeless and owned by this form.
            Dim bin As Assembly = Assembly.LoadFrom(fileName)
            Dim anyArgs() As Object = New Object() {"", True}
            Dim frmGIS As System.Windows.Forms.Form = CType(bin.CreateInstance("WRDB.GIS.frmGIS", True, BindingFlags.CreateInstance, Nothing, anyArgs, Nothing, Nothing), Form)
            frmGIS.Show(Me)
        End If
    End Sub

    Private Sub mnuToolsManage_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuToolsManage.Click
        ManageSeries(False)
    End Sub

    Private Sub mnuToolsOptions_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuToolsOptions.Click
        Dim frm As frmOptions = New frmOptions
        frm.ShowDialog(Me)
        frm.Dispose()
    End Sub

    Private Sub mnuToolsPaste_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuToolsPaste.Click
        ' Reads tab-delimited X-Y rows from the clipboard into a new line series on the active
        ' tab. Rows with a non-numeric Y or an unusable X are skipped, so a heading row passes
        ' silently. Any non-blank row without exactly two columns aborts the whole paste.
        frmInfoMsg.ShowInfoMsg("Paste Series", "This feature allows you to quickly add a new series to this graph using X-Y values found in the clipboard. The values should be tab-delimited and columnar (such as you get when copying two columns of data out of a spreadsheet) and may or may not contain column headings. This operation is similar to adding a variable calculated series using the Calculate button on the Manage Series form.")
        Dim str As String = My.Computer.Clipboard.GetText
        If String.IsNullOrEmpty(str) Then
            WarningMsg("The clipboard was empty; please copy two columns of X and Y values before invoking this command.", "", Nothing, False, "WRDB Warning")
        Else
            ' CRLF pairs become a single CR so that splitting on CR yields one element per row;
            ' the element count is only an upper bound used to size the arrays.
            str = str.Replace(vbCr & vbLf, vbCr)
            Dim num As Integer = str.Split(vbCr).Length
            Dim xPts(num - 1) As Double, yPts(num - 1) As Double
            ' num is reused from here on as the count of accepted points.
            num = 0
            For Each line As String In str.Split(vbCr)
                If Not String.IsNullOrEmpty(line) Then
                    Dim values As String() = line.Split(vbTab)
                    If values.Length <> 2 Then
                        WarningMsg(String.Format("A row of data in the clipboard was found to have other than two columns: {0}", line.Replace(vbTab, "<TAB>")), "", Nothing, False, "WRDB Warning")
                        Exit Sub
                    ElseIf IsNumeric(values(1)) Then
                        yPts(num) = Val(values(1))
                        ' A true GraphType takes X as a plain number. Otherwise X must be a date,
                        ' and it is stored as an OLE Automation date, the day-based value that
                        ' ZedGraph date axes use.
                        If ActiveGraphTab.GraphType Then
                            If IsNumeric(values(0)) Then
                                xPts(num) = Val(values(0))
                                num += 1
                            End If
                        ElseIf IsDate(values(0)) Then
                            xPts(num) = CDate(values(0)).ToOADate
                            num += 1
                        End If
                    End If
                End If
            Next line
            ' Trims the arrays to the accepted points. E.g. "X<TAB>Y", "1<TAB>2", "3<TAB>4" with a
            ' trailing line break splits into four elements; the heading and the empty element are
            ' skipped, so num is 2 and both arrays shrink to two entries. With no accepted rows
            ' the arrays become empty.
            ReDim Preserve xPts(num - 1)
            ReDim Preserve yPts(num - 1)
            Dim seriesName As String = InputBox(String.Format("A total of {0} points were found on the clipboard; what name do you want to assign to this series?", num), "Name of Pasted Series", "New Series")
            ' An empty name, which is also what a cancelled input box returns, discards the parsed
            ' points.
            If seriesName <> "" Then
                ' The colour comes from the default series palette indexed by the current series
                ' count, so each new series takes the next colour.
                Dim ci As LineItem = New LineItem(seriesName, xPts, yPts, ActiveGraphTab.GraphOptions.DefaultSeriesColor(ActiveGraphTab.Series.Count), SymbolType.None, 1)
                With ActiveGraphTab.Zed.GraphPane
                    ' The axes are made visible when this is the first curve on the pane.
                    If .CurveList.Count = 0 Then
                        .XAxis.IsVisible = True
                        .YAxis.IsVisible = True
                    End If
                End With
                ActiveGraphTab.AddSeries(ci, "Num Pts = " & num)
                With ActiveGraphTab.Zed
                    .AxisChange()
                    .Refresh()
                End With
                ' Rebuilds the series list so the pasted series appears there.
                FillSeriesList()
            End If
        End If
    End Sub

#End Region

#Region " View Menu "

    Private Sub mnuViewProperties_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuViewProperties.Click
        splitMain.ToggleState()
    End Sub

    Private Sub mnuViewZoomMode_DropDownItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles mnuViewZoomMode.DropDownItemClicked
        ' The item's position plus one is cast to enumZoomOptions, so the drop-down must list the
        ' modes in the enum's order, starting at value 1.
        ActiveGraphTab.GraphOptions.ZoomOption = CType(mnuViewZoomMode.DropDownItems.IndexOf(e.ClickedItem) + 1, enumZoomOptions)
    End Sub

    Private Sub mnuViewZoomMode_DropDownOpening(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuViewZoomMode.DropDownOpening
        ' All items are cleared first so that only the item matching the current zoom option stays
        ' checked.
        For Each Item As ToolStripMenuItem In mnuViewZoomMode.DropDownItems
            Item.Checked = False
        Next Item
        Select Case ActiveGraphTab.GraphOptions.ZoomOption
            Case enumZoomOptions.Horizontal
                mnuZoomH.Checked = True
            Case enumZoomOptions.Vertical
                mnuZoomV.Checked = True
            Case enumZoomOptions.Both
                mnuZoomB.Checked = True
            Case enumZoomOptions.Auto
                mnuZoomA.Checked = True
        End Select
    End Sub

#End Region

    ' this enables menus
    Private Sub mnu_DropDownOpening(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
        mnuFile.DropDownOpening _
        , mnuGraph.DropDownOpening _
        , mnuDraw.DropDownOpening _
        , mnuView.DropDownOpening _
        , mnuTools.DropDownOpening _
        , mnuHelp.DropDownOpening
        ' Menu enabled states are recalculated each time a main menu opens, and any running
        ' animation is paused through the pause button.
        EnableMenus()
        tbAnimPause.PerformClick()
    End Sub


#End Region

#Region " PROPERTIES GRID "

#Region " Events "

    ' this is for the Axes, Series and Graph Options property grids
    Private Sub pg_PropertyValueChanged(ByVal s As Object, ByVal e As System.Windows.Forms.PropertyValueChangedEventArgs) Handles pgSeries.PropertyValueChanged, _
        pgAxes.PropertyValueChanged, pgGraphOptions.PropertyValueChanged
        ' Edits from the series and graph-options grids need the axes reset; edits from the axes
        ' grid do not.
        If s IsNot pgAxes Then
            ' the axes will already have been set to the new scale...
            ActiveGraphTab.ResetAxes()
        End If
        With ActiveGraphTab.Zed
            .AxisChange()
            .Refresh()
        End With
        ' The grid that raised the event is redrawn to show current values, and _IsModified marks
        ' the group as changed.
        CType(s, PropertyGrid).Refresh()
        _IsModified = True
        With e
            ' if we change the LineType, SymbolType, or Aggregation Period then force a refresh
            If .ChangedItem.PropertyDescriptor.Name.ContainsAny(StringComparison.CurrentCultureIgnoreCase, "LineType", "SymbolType", "AggregationPeriod_TS") Then
                mnuViewRefresh.PerformClick()
            End If
        End With

    End Sub

#End Region

#End Region

#Region " SPLITTER/STATUS BAR "

    Private Sub splitMain_SplitterMoved(ByVal sender As Object, ByVal e As System.Windows.Forms.SplitterEventArgs) Handles splitMain.SplitterMoved

        ' The Properties menu item is checked while the splitter panel is expanded.
        mnuViewProperties.Checked = Not splitMain.IsCollapsed

    End Sub

    Private Sub Statusbar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles StatusText.Click
        ' Clicking the status text sets both cancel flags at once, one for loading and one for
        ' building.
        _IsLoadCancelled = True
        _IsBuildCancelled = True
    End Sub

    Private Sub StatusCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles StatusCancel.Click
        ' The Cancel button goes through Cancellation.CancelAll, unlike the status text, which
        ' only sets the two form flags.
        Cancellation.CancelAll()
        WriteProgress()
    End Sub

#End Region


#Region " TABS "

    ' these are for general changes on all tabs
    Private Sub TabGraph_ControlAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.ControlEventArgs) Handles TabGraph.ControlAdded
        ' Whenever a page is added, every graph tab except the trailing one gets image 0 if it is
        ' selected and image 2 otherwise; the tab drop-down is then rebuilt.
        With TabGraph
            For i As Integer = 0 To .TabCount - 2

                .TabPages(i).ImageIndex = CType(IIf(i = .SelectedIndex, 0, 2), Integer)
            Next i
        End With
        UpdateTabDropdown()
    End Sub

    Private Sub TabGraph_ControlRemoved(ByVal sender As Object, ByVal e As System.Windows.Forms.ControlEventArgs) Handles TabGraph.ControlRemoved
        UpdateTabDropdown()
    End Sub

    Private Sub TabGraph_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles TabGraph.DragOver
        Try

            ' Drag coordinates arrive in screen space and must be converted to TabGraph's client
            ' space before the tabs are hit-tested.
            Dim pt As Point = New Point(e.X, e.Y)
            pt = TabGraph.PointToClient(pt)
            Dim tp As TabPage = GetTabPageByTab(pt)
            If tp IsNot Nothing Then
                If e.Data.GetDataPresent(GetType(TabPage)) Then
                    e.Effect = DragDropEffects.Move
                    Dim tpDrag As TabPage = CType(e.Data.GetData(GetType(TabPage)), TabPage)
                    Dim intWhere As Integer = TabGraph.TabPages.IndexOf(tpDrag)
                    Dim intTo As Integer = TabGraph.TabPages.IndexOf(tp)
                    ' Reorders live during the drag by rebuilding the page list: the dragged page
                    ' is taken out and reinserted at the target index. E.g. with pages A B C D and
                    ' the trailing tab, dragging A over C leaves B C D plus the trailing tab, and
                    ' inserting at 2 gives B C A D plus the trailing tab.
                    If (intWhere <> intTo) And (intTo <> TabGraph.TabCount - 1) Then ' not going on top of ourselves, not going past the last tab...
                        Dim al As ArrayList = New ArrayList
                        For i As Integer = 0 To TabGraph.TabPages.Count - 1
                            If i <> intWhere Then
                                al.Add(TabGraph.TabPages(i))
                            End If
                        Next i
                        al.Insert(intTo, tpDrag)
                        TabGraph.TabPages.Clear()
                        TabGraph.TabPages.AddRange(CType(al.ToArray(GetType(TabPage)), TabPage()))
                        ' Reselecting the dragged page keeps it active after the list is rebuilt.
                        TabGraph.SelectedTab = tpDrag
                    End If
                End If
            Else
                ' Outside any tab the drop is refused.
                e.Effect = DragDropEffects.None
            End If
        Catch ex As Exception
            frmError.ErrorMsg("", ex, Nothing)
        End Try
    End Sub

    Private Sub TabGraph_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TabGraph.MouseUp
        Try
            Dim tp As TabPage = GetTabPageByTab(e.Location)
            With TabGraph
                ' A right click on any tab except the "New..." tab selects that tab first, so the
                ' context menu's actions apply to it.
                If e.Button = Windows.Forms.MouseButtons.Right Then
                    If tp IsNot Nothing Then
                        If tp.Text <> "New..." Then
                            .SelectTab(tp)
                            mnuTabGraph.Show(TabGraph, e.Location)
                        End If
                    End If
                End If
            End With
        Catch ex As Exception
            frmError.ErrorMsg("", ex, Nothing)
        End Try
    End Sub

#End Region


End Class
