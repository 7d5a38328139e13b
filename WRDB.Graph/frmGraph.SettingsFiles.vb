' Keeps the graph window's tabs, side panel and menus in step with the selected graph tab, writes
' the .graph settings file, reads axis and font sections back, sends toolbar clicks to the
' matching menu items, and drives animation playback and movie export. Each tab page carries its
' graph in its Tag, and ActiveGraphTab is the lookup nearly every method goes through; the
' "New..." tab has no graph, so callers return early when it is selected. SaveSettings writes a
' General section, then Layouts, Tables and one Graph{g} section per graph tab, with sub-sections
' for series, axes and drawn objects. Numbers are written in the invariant culture, and the
' readers here parse in the invariant or the current culture as their IsInvariant argument says.
' Playback and movie export both step trkAnim by SmallChange and await trkAnim_ValueChanged to
' redraw each step.
Imports System.Threading
Imports System.Globalization
Imports WRDB.Data
Imports WRDB.Controls

Partial Public Class frmGraph

    ''' <summary>
    ''' Written as the General/Creator key of every saved .graph file.
    ''' </summary>
    Friend Creator As String = "WRDB.GRAPH"
    Friend _GraphType As enumGraphType = enumGraphType.TimeSeries

#Region "Tabs and lists"

    ''' <summary>The graph of tab Index, or of the selected tab when Index is -1; Nothing for the "New..." tab.</summary>
    Friend Function ActiveGraphTab(Optional Index As Integer = -1) As clsGraphTab
        ' A form with no tab control yet, or with no pages, has no graph to return.
        If TabGraph Is Nothing OrElse TabGraph.TabCount = 0 Then Return Nothing
        ' When nothing is selected, SelectedIndex is -1, and the range check below then returns
        ' Nothing.
        If Index = -1 Then Index = TabGraph.SelectedIndex
        If Index < 0 OrElse Index >= TabGraph.TabCount Then Return Nothing
        ' TryCast gives Nothing for any page whose Tag is not a clsGraphTab, which is how the
        ' "New..." tab is told apart. Each call repeats this lookup, so callers that call it
        ' several times always get the tab selected at that moment.
        Return TryCast(TabGraph.TabPages(Index).Tag, clsGraphTab)
    End Function

    ''' <summary>Opens Manage Series for the selected tab (ShowOpen: start with the open-table dialog).</summary>
    Friend Sub ManageSeries(ShowOpen As Boolean)
        ' An open Manage Series window is reused: it lists the tables again.
        Dim open As frmSeries = OwnedForms.OfType(Of frmSeries).FirstOrDefault
        If open IsNot Nothing Then
            open.FillFileList()
            open.BringToFront()
            Return
        End If
        Dim f As New frmSeries
        ' ShowOpen is set before the window is shown.
        f.ShowOpen = ShowOpen
        f.Show(Me)
    End Sub

    ''' <summary>Fills the series list of the side panel from the selected tab.</summary>
    Friend Sub FillSeriesList()
        ' The list is cleared first, so no series of the previously selected tab remains, even
        ' when there is no graph tab now.
        lstSeries.Items.Clear()
        ' With no graph tab the list stays empty, and the menus are not re-enabled here.
        If ActiveGraphTab() Is Nothing Then Return
        For Each s As clsSeries In ActiveGraphTab.Series
            ' The items are the series objects themselves, so selecting an item gives the
            ' clsSeries directly. The list box shows each one's ToString text.
            lstSeries.Items.Add(s)
        Next
        ' Setting SelectedIndex raises the list's SelectedIndexChanged, so the first series
        ' becomes the current one.
        If lstSeries.Items.Count > 0 Then lstSeries.SelectedIndex = 0
        EnableMenus()
    End Sub

    ''' <summary>Shows the axis chosen in cboAxis/cboAxisIndex in the Axes property grid.</summary>
    Friend Sub SetAxisProperties()
        If ActiveGraphTab() Is Nothing Then Return
        Dim ax As clsAxis.enumAxis
        ' The combo positions map as 0=X, 1=X2, 2=Y, 3=Y2. No selection (-1) or any other index
        ' falls back to the X axis.
        Select Case cboAxis.SelectedIndex
            Case 1 : ax = clsAxis.enumAxis.X2Axis
            Case 2 : ax = clsAxis.enumAxis.YAxis
            Case 3 : ax = clsAxis.enumAxis.Y2Axis
            Case Else : ax = clsAxis.enumAxis.XAxis
        End Select
        ' Math.Max turns an unselected index combo (-1) into axis 0. The wrapper is kept in _Axis
        ' and bound to the grid, so edits in pgAxes act on this tab's Zed axis using the tab's
        ' font scale.
        _Axis = New clsAxis(ActiveGraphTab.Zed, ax, Math.Max(0, cboAxisIndex.SelectedIndex), ActiveGraphTab.GraphOptions.FontScaleFactor)
        pgAxes.SelectedObject = _Axis
        pgGraphOptions.SelectedObject = ActiveGraphTab.GraphOptions
    End Sub

    ''' <summary>Shows or hides the side panel of series and properties.</summary>
    Public Sub ShowGraphControls(Visible As Boolean)
        ' The split is toggled only when its collapsed state equals the requested visibility. For
        ' example, Visible=True while collapsed toggles it open, and Visible=True while already
        ' open does nothing, so repeated calls are harmless.
        If splitMain.IsCollapsed = Visible Then splitMain.ToggleState()
    End Sub

    ''' <summary>Enables the menus and toolbar buttons that need series or tables.</summary>
    Friend Sub EnableMenus()
        Dim HasTab As Boolean = ActiveGraphTab() IsNot Nothing
        ' These buttons look only at the selected tab's series. A group whose other tabs have
        ' series still disables them while an empty tab is selected.
        Dim HasSeries As Boolean = HasTab AndAlso ActiveGraphTab.Series.Count > 0
        Dim HasTables As Boolean = OpenTables.Count > 0
        For Each item As ToolStripItem In {mnuFileSaveGroup, mnuFileSaveGroupAs, mnuFileExcel, mnuFileImage, mnuFilePrint, mnuViewRefresh, tbSave, tbSaveAs, tbExcel, tbImage, tbPrint}
            item.Enabled = HasSeries
        Next
        ' These depend only on whether any table is open, whatever tab is selected.
        For Each item As ToolStripItem In {mnuFileClose, mnuFileReplace, mnuToolsManage, tbClose, tbReplace, tbSeries}
            item.Enabled = HasTables
        Next
        EnableGraphMenus()
    End Sub

    ''' <summary>Checks the graph type and shows the settings that apply to it.</summary>
    Friend Sub EnableGraphMenus()
        If ActiveGraphTab() Is Nothing Then Return
        Dim gt As enumGraphType = ActiveGraphTab.GraphType
        ' Profile, Width and Depth are treated as one profile-like family when enabling the time
        ' window.
        Dim IsProfile As Boolean = gt = enumGraphType.Profile OrElse gt = enumGraphType.Width OrElse gt = enumGraphType.Depth
        ' Plot Versus applies to the Profile type alone, not to Width or Depth.
        mnuGraphPlotVersus.Enabled = gt = enumGraphType.Profile
        tbPlotVersus.Enabled = mnuGraphPlotVersus.Enabled
        mnuGraphTimeWindow.Enabled = IsProfile OrElse gt = enumGraphType.Scatter
        tbTimeWindow.Enabled = mnuGraphTimeWindow.Enabled
        ' The enum value is used as the item index, so the Graph Type drop-downs must keep their
        ' items in the order of enumGraphType's values. A graph type with value 2 checks the third
        ' item.
        CheckDropDownItem(mnuGraphType, gt)
        CheckDropDownItem(tbGraphType, gt)
    End Sub

    ''' <summary>Checks item Index of a drop-down and unchecks the others.</summary>
    Friend Sub CheckDropDownItem(DropDown As ToolStripDropDownItem, Index As Integer)
        ' Index counts every drop-down item, separators included, but only menu items get a check.
        ' For items [A, separator, B], Index 2 checks B. An Index outside the list unchecks them
        ' all.
        For i As Integer = 0 To DropDown.DropDownItems.Count - 1
            If TypeOf DropDown.DropDownItems(i) Is ToolStripMenuItem Then CType(DropDown.DropDownItems(i), ToolStripMenuItem).Checked = (i = Index)
        Next
    End Sub

#End Region

#Region "Settings files"

    ''' <summary>Applies the default graph settings (DefaultFile, or the given file) to the selected tab.</summary>
    Public Async Function LoadSettings(Optional ini As clsIniFile = Nothing) As Task(Of Boolean)
        ' A supplied ini object is read directly, so the file name passed on is empty.
        If ini IsNot Nothing Then Return Await LoadSettings("", True, False, ini)
        ' The default settings file is applied only when it exists on disk.
        If IO.File.Exists(DefaultFile) Then Return Await LoadSettings(DefaultFile, True, False, Nothing)
        ' A missing default file is not an error: the tab keeps its current settings and the
        ' result is still True.
        Return True
    End Function

    ''' <summary>Asks to save a modified graph; False when the user cancels.</summary>
    Friend Function PromptSave() As Boolean
        ' There is nothing to ask when the graph is unmodified, when there is no graph tab, or
        ' when the selected tab has no series. Only the selected tab's series are checked.
        If Not _IsModified OrElse ActiveGraphTab() Is Nothing OrElse ActiveGraphTab.Series.Count = 0 Then Return True
        Select Case MessageBox.Show(Me, "Do you want to save the changes to this graph?", "WRDB Graph", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
            Case DialogResult.Cancel : Return False
            ' Yes without a file name goes through the Save As dialog. Cancelling that dialog
            ' returns False, so the caller's action (such as New) is abandoned too.
            Case DialogResult.Yes : Return If(GroupFileName = "", SaveAs(), SaveSettings(GroupFileName, False, False))
            ' No, or any other answer, lets the caller go on without saving.
            Case Else : Return True
        End Select
    End Function

    Friend Function SaveAs() As Boolean
        ' The dialog opens on the current group file name and adds .graph when the user types no
        ' extension.
        Using dlg As New SaveFileDialog With {.Filter = "Graph Files (*.graph)|*.graph", .DefaultExt = ".graph", .FileName = GroupFileName}
            ' On cancel, GroupFileName keeps its old value and nothing is written.
            If dlg.ShowDialog(Me) <> DialogResult.OK Then Return False
            ' The new name is kept even if the save below fails.
            GroupFileName = dlg.FileName
        End Using
        Dim ok As Boolean = SaveSettings(GroupFileName, False, False)
        ' In this single-line If, all three colon-separated statements run only when the save
        ' succeeded. The ?. calls are skipped when there is no recent-files list, but the title
        ' bar is still reset.
        If ok Then mru?.AddFile(GroupFileName) : mru?.SaveToRegistry() : ResetTitleBar()
        Return ok
    End Function

    ''' <summary>
    ''' Writes the .graph file that LoadSettings reads: layouts, tables, and for every graph tab its
    ''' options, series, axes and drawn objects. Numbers and dates are written in the invariant
    ''' culture. FormatOnly leaves out tables and series.
    ''' </summary>
    Friend Function SaveSettings(FileName As String, FormatOnly As Boolean, IsDefault As Boolean) As Boolean
        Try
            ' Deleting any existing file first means the new file starts empty, so no sections
            ' from an earlier save (for example, from a tab since removed) survive.
            If IO.File.Exists(FileName) Then IO.File.Delete(FileName)
            Dim ini As New clsIniFile(FileName, True)
            ' Only doubles and singles are formatted with inv. Booleans and integers are written
            ' with their plain ToString.
            Dim inv As CultureInfo = CultureInfo.InvariantCulture
            ini.SetKeyText("General", "Creator", Creator, "")
            ' Marks the file as written in the invariant culture, which corresponds to the
            ' IsInvariant flag the readers take.
            ini.SetKeyText("General", "InvariantFormat", "True", "")
            ' The selected tab's ProfileXPlot is written here as well as in each Graph{g} section.
            If ActiveGraphTab() IsNot Nothing Then ini.SetKeyText("General", "ProfileXPlot", CInt(ActiveGraphTab.ProfileXPlot).ToString, "")

            ini.SetKeyText("Layouts", "ActiveLayoutName", ActiveLayoutName, "")
            ini.SetKeyText("Layouts", "NumLayouts", Layouts.Count.ToString, "")
            ' Layouts are numbered Layout0, Layout1, … in the order Layouts.Values enumerates
            ' them, which is why a separate counter is kept.
            Dim li As Integer = 0
            For Each lay As clsLayout In Layouts.Values
                Dim sec As String = $"Layout{li}"
                With lay
                    ini.SetKeyText(sec, "Name", .Name, "")
                    ini.SetKeyText(sec, "NumRows", .NumRows.ToString, "")
                    ini.SetKeyText(sec, "NumCols", .NumCols.ToString, "")
                    ini.SetKeyText(sec, "AutoAssign", .AutoAssign.ToString, "")
                    ini.SetKeyText(sec, "Landscape", .Landscape.ToString, "")
                    ini.SetKeyText(sec, "Margin_Left", .Margins.Left.ToString, "")
                    ini.SetKeyText(sec, "Margin_Right", .Margins.Right.ToString, "")
                    ini.SetKeyText(sec, "Margin_Top", .Margins.Top.ToString, "")
                    ini.SetKeyText(sec, "Margin_Bottom", .Margins.Bottom.ToString, "")
                    ini.SetKeyText(sec, "Margin_RowCol", .RowColMargin.ToString, "")
                    ini.SetKeyText(sec, "DrawBorders", .DrawBorders.ToString, "")
                    ini.SetKeyText(sec, "NumPages", .PageContents.Count.ToString, "")
                    For p As Integer = 0 To .PageContents.Count - 1
                        ' Every page is stored as a fixed grid of 3 rows by 2 columns. Page 1,
                        ' column 0, row 2 becomes the key Page1_Pane_C0R2 in that layout's
                        ' section.
                        For r As Integer = 0 To 2
                            For c As Integer = 0 To 1
                                ini.SetKeyText(sec, $"Page{p}_Pane_C{c}R{r}", .PageContents(p)(c, r), "None")
                            Next
                        Next
                    Next
                End With
                li += 1
            Next

            ' ApplyToAll is written even for format-only files.
            ini.SetKeyText("Graphs", "ApplyToAll", ApplyToAllTabs.ToString, "")
            ' Format-only files leave out the workspace and every table section.
            If Not FormatOnly Then
                ini.SetKeyText("Tables", "WorkspacePath", ApplicationSettings.WorkspacePath, "")
                ini.SetKeyText("Tables", "NumTables", OpenTables.Count.ToString, "")
                For i As Integer = 0 To OpenTables.Count - 1
                    Dim sec As String = $"Table{i}"
                    With OpenTables(i)
                        ini.SetKeyText(sec, "TableType", CInt(.TableType).ToString, "")
                        ini.SetKeyText(sec, "DataSource", .DataSource, "")
                        ' The folder of a rooted DataSource is stored as RelativePath, but only
                        ' when a file name is given and the source is not empty.
                        If FileName <> "" AndAlso .DataSource <> "" AndAlso IO.Path.IsPathRooted(.DataSource) Then
                            ini.SetKeyText(sec, "RelativePath", IO.Path.GetDirectoryName(.DataSource), "")
                        End If
                        ini.SetKeyText(sec, "TableName", .TableName, "")
                        ini.SetKeyText(sec, "TableFile", .TableFile, "")
                        ' A Nothing SqlString is written as an empty value.
                        ini.SetKeyText(sec, "SqlString", If(.SqlString, "").ToString, "")
                        ini.SetKeyText(sec, "ResultCheckSum", .ResultCheckSum.ToString(inv), "")
                        ini.SetKeyText(sec, "ProjectName", .ProjectName, "")
                        ' Calibration settings go into the same Table{i} section as the table's
                        ' own keys.
                        If .Calibration IsNot Nothing Then .Calibration.SaveSettings(ini, sec)
                    End With
                Next
            End If

            ' The last page is the "New..." tab, so it is not counted. With 4 tab pages there are
            ' 3 graphs, saved as Graph0 to Graph2.
            Dim NumGraphs As Integer = TabGraph.TabCount - 1
            ini.SetKeyText("Graphs", "NumGraphs", NumGraphs.ToString, "")
            For g As Integer = 0 To NumGraphs - 1
                Dim tab As clsGraphTab = ActiveGraphTab(g)
                ' A page without a graph is skipped, but NumGraphs still counts it, and its
                ' Graph{g} number is left unused.
                If tab Is Nothing Then Continue For
                Dim sec As String = $"Graph{g}"
                With tab
                    ini.SetKeyText(sec, "Name", .Name, "")
                    ini.SetKeyText(sec, "GraphType", CInt(.GraphType).ToString, "")
                    ini.SetKeyText(sec, "ShowPointValues", .Zed.IsShowPointValues.ToString, "")
                    ini.SetKeyText(sec, "ProfileXPlot", CInt(.ProfileXPlot).ToString, "")
                    ini.SetKeyText(sec, "TimeStep", .AnimationInfo.TimeStep.ToString, "")
                    ini.SetKeyText(sec, "AnimToolbar", .AnimationInfo.ToolbarVisible.ToString, "")
                    ini.SetKeyText(sec, "AnimSpeed", .AnimationInfo.Speed.ToString, "")
                    With .GraphOptions
                        ini.SetKeyText(sec, "Title", .GraphTitle, "")
                        ini.SetKeyText(sec, "AutoTitle", .AutoGraphTitle.ToString, "")
                        SaveFont(.TitleFont, ini, sec, "Title")
                        ini.SetKeyText(sec, "UseFontScaleFactor", .UseFontScaleFactor.ToString, "")
                        ini.SetKeyText(sec, "LegendPosition", CInt(.LegendPos).ToString, "")
                        ini.SetKeyText(sec, "LegendVisible", .LegendVisible.ToString, "")
                        ini.SetKeyText(sec, "LegendReversed", .LegendReversed.ToString, "")
                        ini.SetKeyText(sec, "LegendBorder", .LegendBorder.ToString, "")
                        SaveFont(.LegendFont, ini, sec, "Legend")
                        ini.SetKeyText(sec, "Notes", .NoteText, "")
                        ini.SetKeyText(sec, "NoteVisible", .NoteVisible.ToString, "")
                        ini.SetKeyText(sec, "NotePosition", CInt(.NotePosition).ToString, "")
                        ini.SetKeyText(sec, "NoteAlignment", CInt(.NoteAlignment).ToString, "")
                        ini.SetKeyText(sec, "NoteBorder", .NoteBorder.ToString, "")
                        SaveFont(.NoteFont, ini, sec, "Note")
                        ' Color.Name gives a known color's name, or a hex ARGB string for any
                        ' other color.
                        ini.SetKeyText(sec, "BackgroundColor", .FillColor.Name, "")
                        ini.SetKeyText(sec, "ZoomOption", CInt(.ZoomOption).ToString, "")
                        ini.SetKeyText(sec, "ScrollBars", .ScrollBars.ToString, "")
                        ini.SetKeyText(sec, "ShowPoints", .ShowPoints.ToString, "")
                        ini.SetKeyText(sec, "LineType", CInt(.LineType).ToString, "")
                        ini.SetKeyText(sec, "LineWidth", .LineWidth.ToString(inv), "")
                        ini.SetKeyText(sec, "SymbolSize", .SymbolSize.ToString(inv), "")
                        ini.SetKeyText(sec, "SymbolFill", .SymbolFill.ToString, "")
                    End With
                    ' Format-only files store the tab's default series formats in place of its
                    ' real series, so the styles are kept without any data.
                    Dim series As List(Of clsSeries) = If(FormatOnly, .GraphOptions.DefaultSeriesFormats, .Series)
                    ini.SetKeyText(sec, "NumSeries", series.Count.ToString, "")
                    For s As Integer = 0 To series.Count - 1
                        SaveSeries(ini, $"Graph{g}-Series{s}", series(s))
                    Next
                    For i As Integer = 1 To 2
                        ' Choose is 1-based: i=1 saves XAxis and YAxis, and i=2 saves X2Axis and
                        ' Y2Axis. Only axis index 0 is saved on the X sides, and the font scale is
                        ' 1.
                        SaveAxis(New clsAxis(.Zed, Choose(i, clsAxis.enumAxis.XAxis, clsAxis.enumAxis.X2Axis), 0, 1), ini, $"Graph{g}-XAxis{i}")
                        For j As Integer = 0 To clsGraphTab.NumYAxes - 1
                            ' Every Y side writes NumYAxes sections. Graph0-YAxis2_1 is the second
                            ' Y2 axis of the first graph.
                            SaveAxis(New clsAxis(.Zed, Choose(i, clsAxis.enumAxis.YAxis, clsAxis.enumAxis.Y2Axis), j, 1), ini, $"Graph{g}-YAxis{i}_{j}")
                        Next
                    Next
                    Dim n As Integer = 0
                    For Each o As ZedGraph.GraphObj In .Zed.GraphPane.GraphObjList
                        ' Only objects with no Tag that are placed in chart-fraction coordinates
                        ' are written. Anything else on the pane is left out.
                        If o.Tag IsNot Nothing OrElse o.Location.CoordinateFrame <> ZedGraph.CoordType.ChartFraction Then Continue For
                        Dim osec As String = $"Graph{g}-GraphObj{n}"
                        Dim loc = o.Location
                        Dim type As String = "", col As Color = Color.Black, width As Single = 1
                        ' With Select Case True the first matching Case wins. In ZedGraph,
                        ' ArrowObj derives from LineObj and EllipseObj from BoxObj, so the derived
                        ' types must be tested first or they would be saved as plain lines and
                        ' boxes.
                        Select Case True
                            Case TypeOf o Is ZedGraph.ArrowObj : type = "Arrow" : col = CType(o, ZedGraph.ArrowObj).Line.Color : width = CType(o, ZedGraph.ArrowObj).Line.Width
                            Case TypeOf o Is ZedGraph.LineObj : type = "Line" : col = CType(o, ZedGraph.LineObj).Line.Color : width = CType(o, ZedGraph.LineObj).Line.Width
                            Case TypeOf o Is ZedGraph.EllipseObj : type = "Ellipse" : col = CType(o, ZedGraph.EllipseObj).Border.Color : width = CType(o, ZedGraph.EllipseObj).Border.Width
                            Case TypeOf o Is ZedGraph.BoxObj : type = "Box" : col = CType(o, ZedGraph.BoxObj).Border.Color : width = CType(o, ZedGraph.BoxObj).Border.Width
                            ' Line breaks become a literal \n, CRLF before lone LF, so the text
                            ' stays on a single key line. A text box keeps the black colour and
                            ' width 1 set above.
                            Case TypeOf o Is ZedGraph.TextObj : type = "Textbox" : ini.SetKeyText(osec, "Text", CType(o, ZedGraph.TextObj).Text.Replace(vbCrLf, "\n").Replace(vbLf, "\n"), "")
                        End Select
                        ' Objects of any other type write nothing and do not advance n, so the
                        ' GraphObj sections stay numbered without gaps.
                        If type = "" Then Continue For
                        ini.SetKeyText(osec, "Type", type, "")
                        ini.SetKeyText(osec, "X1", loc.X1.ToString(inv), "")
                        ini.SetKeyText(osec, "Y1", loc.Y1.ToString(inv), "")
                        ini.SetKeyText(osec, "X2", loc.X2.ToString(inv), "")
                        ini.SetKeyText(osec, "Y2", loc.Y2.ToString(inv), "")
                        ' Drawn objects store colour as a signed ARGB integer, unlike series and
                        ' background colours, which store Color.Name.
                        ini.SetKeyText(osec, "Color", col.ToArgb.ToString, "")
                        ' CInt rounds the width to a whole number, so a width of 1.5 is stored as
                        ' 2 (banker's rounding).
                        ini.SetKeyText(osec, "Width", CInt(width).ToString, "")
                        n += 1
                    Next
                    ' Only objects actually written are counted, so a reader can loop GraphObj0 to
                    ' GraphObj{n-1}.
                    ini.SetKeyText(sec, "NumGraphObjects", n.ToString, "")
                End With
            Next
            ' Nothing reaches disk until this Save, after every section has been set.
            ini.Save()
            ' Saving the default settings file does not count as saving the user's graph, so the
            ' modified flag stays set.
            If Not IsDefault Then _IsModified = False
            Return True
        Catch ex As Exception
            ' Any failure is reported to the user and turns into a False result, which SaveAs and
            ' PromptSave pass on.
            frmError.ErrorMsg("An error occurred while trying to save the .Graph file.", ex, Nothing)
            Return False
        End Try
    End Function

    ''' <summary>Writes one series section (the keys LoadSettings reads back).</summary>
    Friend Sub SaveSeries(ini As clsIniFile, Section As String, s As clsSeries)
        Dim inv As CultureInfo = CultureInfo.InvariantCulture
        With s
            ' The table's project and name are written only for a series that has a table.
            If .Table IsNot Nothing Then
                ini.SetKeyText(Section, "ProjectName", .Table.ProjectName, "")
                ini.SetKeyText(Section, "TableName", .Table.TableName, "")
            End If
            ini.SetKeyText(Section, "StationID", .StationID, "")
            ini.SetKeyText(Section, "PCode", .PCode, "")
            ' The "o" round-trip format keeps the full date and time independent of the culture.
            ini.SetKeyText(Section, "DateTime", .DateTime.ToString("o", inv), "")
            ' A series without MoreCriteria is saved as if it had default criteria, so only empty
            ' code lists are written.
            Dim mc As clsMoreCriteria = If(.MoreCriteria, New clsMoreCriteria)
            ' Each date or depth/width limit is written only when it differs from its default
            ' value. A missing key therefore stands for no limit.
            If mc.MinDate <> clsMoreCriteria.MinDateValue Then ini.SetKeyText(Section, "MinDate", mc.MinDate.ToString("o", inv), "")
            If mc.MaxDate <> clsMoreCriteria.MaxDateValue Then ini.SetKeyText(Section, "MaxDate", mc.MaxDate.ToString("o", inv), "")
            If mc.MinDepth <> clsMoreCriteria.MinValue Then ini.SetKeyText(Section, "MinDepth", mc.MinDepth.ToString(inv), "")
            If mc.MaxDepth <> clsMoreCriteria.MaxValue Then ini.SetKeyText(Section, "MaxDepth", mc.MaxDepth.ToString(inv), "")
            If mc.MinWidth <> clsMoreCriteria.MinValue Then ini.SetKeyText(Section, "MinWidth", mc.MinWidth.ToString(inv), "")
            If mc.MaxWidth <> clsMoreCriteria.MaxValue Then ini.SetKeyText(Section, "MaxWidth", mc.MaxWidth.ToString(inv), "")
            ' Each code list is stored as one comma-joined string.
            ini.SetKeyText(Section, "CCodes", String.Join(",", mc.lstCCodes), "")
            ini.SetKeyText(Section, "LCodes", String.Join(",", mc.lstLCodes), "")
            ini.SetKeyText(Section, "QCodes", String.Join(",", mc.lstQCodes), "")
            ini.SetKeyText(Section, "SCodes", String.Join(",", mc.lstSCodes), "")
            ini.SetKeyText(Section, "TimeWindow", CInt(.TimeWindow).ToString, "")
            ini.SetKeyText(Section, "AggregationPeriod", CInt(.AggregationPeriod).ToString, "")
            ini.SetKeyText(Section, "StationList", .StationList, "")
            ini.SetKeyText(Section, "PCodeList", .PCodeList, "")
            ini.SetKeyText(Section, "DateList", .DateList, "")
            ini.SetKeyText(Section, "IsCalc", .IsCalc.ToString, "")
            ' Calculated series store their points. With the "R" format, points (1, 2.5) and (2,
            ' 3) give CalcPointsX "1;2" and CalcPointsY "2.5;3".
            If .IsCalc Then
                Dim xs As New List(Of String), ys As New List(Of String)
                For i As Integer = 0 To .ZedCurve.NPts - 1
                    xs.Add(.ZedCurve.Points(i).X.ToString("R", inv))
                    ys.Add(.ZedCurve.Points(i).Y.ToString("R", inv))
                Next
                ini.SetKeyText(Section, "CalcPointsX", String.Join(";", xs), "")
                ini.SetKeyText(Section, "CalcPointsY", String.Join(";", ys), "")
            End If
            ini.SetKeyText(Section, "YAxis", CInt(.YAxis).ToString, "")
            ini.SetKeyText(Section, "YAxisIndex", CInt(.YAxisIndex).ToString, "")
            ini.SetKeyText(Section, "XAxis", CInt(.XAxis).ToString, "")
            ini.SetKeyText(Section, "StatsText", .StatsText, "")
            ini.SetKeyText(Section, "StatsPosition", CInt(.StatsPosition).ToString, "")
            ini.SetKeyText(Section, "StatsAlignment", CInt(.StatsAlignment).ToString, "")
            ini.SetKeyText(Section, "StatsVisible", .StatsVisible.ToString, "")
            ini.SetKeyText(Section, "StatsBorder", .StatsBorder.ToString, "")
            SaveFont(.StatsFont, ini, Section, "Stats")
            ini.SetKeyText(Section, "Label", .Label, "")
            ini.SetKeyText(Section, "AutoLabel", .AutoLabel.ToString, "")
            ini.SetKeyText(Section, "SmoothCurve", .SmoothCurve.ToString, "")
            ini.SetKeyText(Section, "LineColor", .LineColor.Name, "")
            ini.SetKeyText(Section, "LineType", CInt(.LineType).ToString, "")
            ini.SetKeyText(Section, "LineWidth", .LineWidth.ToString(inv), "")
            ini.SetKeyText(Section, "SymbolFill", .SymbolFill.ToString, "")
            ini.SetKeyText(Section, "SymbolType", CInt(.SymbolType).ToString, "")
            ini.SetKeyText(Section, "SymbolBorderColor", .SymbolBorderColor.Name, "")
            ini.SetKeyText(Section, "SymbolFillColor", .SymbolFillColor.Name, "")
            ini.SetKeyText(Section, "SymbolSize", .SymbolSize.ToString(inv), "")
            ini.SetKeyText(Section, "Visible", .Visible.ToString, "")
            ' Only the first matching series type writes its own extra keys. Any other series type
            ' writes none.
            Select Case True
                Case TypeOf s Is clsSeriesTimeSeries : ini.SetKeyText(Section, "MissingDataInterval", CType(s, clsSeriesTimeSeries).MissingDataInterval.ToString(inv), "")
                Case TypeOf s Is clsSeriesLongProfile : ini.SetKeyText(Section, "ProfXPlot", CInt(CType(s, clsSeriesLongProfile).ProfXPlot).ToString, "")
                Case TypeOf s Is clsSeriesProbability : ini.SetKeyText(Section, "ProbOption", CInt(CType(s, clsSeriesProbability).ProbOption).ToString, "")
                Case TypeOf s Is clsSeriesScatter
                    With CType(s, clsSeriesScatter)
                        ' Scatter series also save the station and parameter used on the X side.
                        ini.SetKeyText(Section, "StationIDX", .StationIDX, "")
                        ini.SetKeyText(Section, "PCodeX", .PCodeX, "")
                        ini.SetKeyText(Section, "PCodeListX", .PCodeListX, "")
                    End With
            End Select
        End With
    End Sub

    Private Sub SaveAxis(a As clsAxis, ini As clsIniFile, Section As String)
        Dim inv As CultureInfo = CultureInfo.InvariantCulture
        ' The axis's current title text is saved along with the AutoTitle flag.
        ini.SetKeyText(Section, "Title", a.Axis.Title.Text, "")
        ini.SetKeyText(Section, "AutoTitle", a.AutoTitle.ToString, "")
        ini.SetKeyText(Section, "ScaleType", CInt(a.AxisScaleType).ToString, "")
        ini.SetKeyText(Section, "AutoScaleMin", a.AutoScaleMin.ToString, "")
        ini.SetKeyText(Section, "AutoScaleMax", a.AutoScaleMax.ToString, "")
        ' Min and Max are taken from the live scale with "R" even while auto-scaled. LoadAxis only
        ' applies them when the matching AutoScale flag is False.
        ini.SetKeyText(Section, "Min", a.Axis.Scale.Min.ToString("R", inv), "")
        ini.SetKeyText(Section, "Max", a.Axis.Scale.Max.ToString("R", inv), "")
        ini.SetKeyText(Section, "Reverse", a.Reverse.ToString, "")
        ini.SetKeyText(Section, "Visible", a.Visible.ToString, "")
        ini.SetKeyText(Section, "MajorGrid", a.MajorGrid.ToString, "")
        ini.SetKeyText(Section, "MinorGrid", a.MinorGrid.ToString, "")
    End Sub

    ''' <summary>Reads an axis section written by SaveAxis; with FormatOnly the scale limits are left alone.</summary>
    Friend Sub LoadAxis(a As clsAxis, ini As clsIniFile, Section As String, FormatOnly As Boolean, ApplyScaleType As Boolean, IsInvariant As Boolean)
        ' A file without this axis section leaves the axis untouched.
        If Not ini.GetSectionNames.Contains(Section) Then Return
        ' When IsInvariant is False, numbers are parsed in the current culture.
        Dim cul As CultureInfo = If(IsInvariant, CultureInfo.InvariantCulture, CultureInfo.CurrentCulture)
        ' The current scale type is the default, so a missing key changes nothing. Val reads only
        ' the leading number of the text.
        If ApplyScaleType Then a.AxisScaleType = CInt(Val(ini.GetKeyText(Section, "ScaleType", CStr(CInt(a.AxisScaleType)))))
        a.Axis.Title.Text = ini.GetKeyText(Section, "Title", a.Axis.Title.Text)
        ' Each key defaults to the axis's current value, so missing keys keep the setting. CBool
        ' accepts "True"/"False" text and throws on other text.
        a.AutoTitle = CBool(ini.GetKeyText(Section, "AutoTitle", CStr(a.AutoTitle)))
        a.Reverse = CBool(ini.GetKeyText(Section, "Reverse", CStr(a.Reverse)))
        a.Visible = CBool(ini.GetKeyText(Section, "Visible", CStr(a.Visible)))
        a.MajorGrid = CBool(ini.GetKeyText(Section, "MajorGrid", CStr(a.MajorGrid)))
        a.MinorGrid = CBool(ini.GetKeyText(Section, "MinorGrid", CStr(a.MinorGrid)))
        ' Format-only loads stop here, so the axis keeps its scale limits.
        If FormatOnly Then Return
        Dim v As Double
        ' A limit is applied only when AutoScaleMin is False and Min parses. A missing
        ' AutoScaleMin counts as True. For example, AutoScaleMin=False with Min=0.5 sets a.Min to
        ' 0.5.
        If Not CBool(ini.GetKeyText(Section, "AutoScaleMin", "True")) AndAlso Double.TryParse(ini.GetKeyText(Section, "Min", ""), NumberStyles.Any, cul, v) Then a.Min = v
        If Not CBool(ini.GetKeyText(Section, "AutoScaleMax", "True")) AndAlso Double.TryParse(ini.GetKeyText(Section, "Max", ""), NumberStyles.Any, cul, v) Then a.Max = v
    End Sub

    ''' <summary>Reads a font written by SaveFont; the font is left as it is when the keys are missing.</summary>
    Friend Sub LoadFont(ByRef f As Font, ini As clsIniFile, Section As String, Prefix As String, IsInvariant As Boolean)
        Dim name As String = ini.GetKeyText(Section, Prefix & "FontFamily", "")
        ' With no family name stored, the caller's font is kept as it is.
        If name = "" Then Return
        Dim size As Single
        ' A missing or unparsable size keeps the current font's size.
        If Not Single.TryParse(ini.GetKeyText(Section, Prefix & "FontSize", ""), NumberStyles.Any, If(IsInvariant, CultureInfo.InvariantCulture, CultureInfo.CurrentCulture), size) Then size = f.Size
        Dim style As FontStyle = FontStyle.Regular
        ' Style flags are combined with Or, so stored bold and italic give Bold Or Italic. Missing
        ' flags count as False.
        If CBool(ini.GetKeyText(Section, Prefix & "FontIsBold", "False")) Then style = style Or FontStyle.Bold
        If CBool(ini.GetKeyText(Section, Prefix & "FontIsItalic", "False")) Then style = style Or FontStyle.Italic
        If CBool(ini.GetKeyText(Section, Prefix & "FontIsUnderline", "False")) Then style = style Or FontStyle.Underline
        ' The new font replaces the caller's variable through ByRef.
        f = New Font(name, size, style)
    End Sub

#End Region

#Region "Events without handlers"

    ''' <summary>Main toolbar: each button does what its menu item does.</summary>
    Private Sub tbMain_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles tbMain.ItemClicked
        ' The maps are rebuilt on each click. PerformClick raises the menu item's own Click, so
        ' each button does exactly what its menu item does.
        Dim map As New Dictionary(Of ToolStripItem, ToolStripItem) From {
            {tbNewGroup, mnuFileNew}, {tbOpenGroup, mnuFileOpenGroup}, {tbSave, mnuFileSaveGroup}, {tbSaveAs, mnuFileSaveGroupAs},
            {tbOpenLast, mnuFileOpenLast}, {tbOpen, mnuFileOpen}, {tbClose, mnuFileClose}, {tbReplace, mnuFileReplace},
            {tbExtData, mnuFileOpenExternal}, {tbCalib, mnuFileCalibration}, {tbExcel, mnuFileExcel}, {tbImage, mnuFileImage},
            {tbMovie, mnuFileMovie}, {tbArchive, mnuFileArchive}, {tbPageSetup, mnuFilePrintSetup}, {tbPrint, mnuFilePrint},
            {tbSeries, mnuToolsManage}, {tbOptions, mnuToolsOptions}, {tbGIS, mnuToolsGIS}, {tbPaste, mnuToolsPaste},
            {tbDateTime, mnuGraphDateTime}, {tbIntervals, mnuGraphIntervals}, {tbHelp, mnuHelpContents}}
        ' View buttons go to the View menu's own handler, as a click on its item would.
        Dim viewMap As New Dictionary(Of ToolStripItem, ToolStripItem) From {
            {tbCopy, mnuViewCopy}, {tbStats, mnuViewStats}, {tbZoomPrev, mnuViewZoomPrev}, {tbZoomLimits, mnuViewZoomLimits}, {tbZoomAll, mnuViewZoomAll},
            {tbGridlines, mnuViewGridlines}, {tbLegend, mnuViewLegend}, {tbTable, mnuViewData}}
        ' A clicked item found in neither map does nothing here.
        If map.ContainsKey(e.ClickedItem) Then
            map(e.ClickedItem).PerformClick()
        ElseIf viewMap.ContainsKey(e.ClickedItem) Then
            ' The View menu handler is called directly with arguments built for the menu item, as
            ' if that item had been clicked.
            Dim item As ToolStripMenuItem = CType(viewMap(e.ClickedItem), ToolStripMenuItem)
            mnuView_DropDownItemClicked(mnuView, New ToolStripItemClickedEventArgs(item))
            ' The handler reads the check mark before a click toggles it.
            If item.CheckOnClick Then item.Checked = Not item.Checked
        End If
    End Sub

    Private Sub mnuViewAnimateSpeed_DropDownItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles mnuViewAnimateSpeed.DropDownItemClicked, tbAnimSpeed.DropDownItemClicked
        ' The sender tells which of the two drop-downs was used: the View menu's or the toolbar's.
        Dim dd As ToolStripDropDownItem = CType(sender, ToolStripDropDownItem)
        Dim i As Integer = dd.DropDownItems.IndexOf(e.ClickedItem)
        If ActiveGraphTab() Is Nothing OrElse i < 0 Then Return
        ' An item's position becomes the 1-based speed, so the first item sets speed 1.
        ActiveGraphTab.AnimationInfo.Speed = i + 1
        ' The new speed takes effect on the next tick, even during playback.
        AnimTimer.Interval = AnimationInterval(ActiveGraphTab.AnimationInfo.Speed)
        ' Both drop-downs are checked at the same position, which keeps them in agreement as long
        ' as they list the speeds in the same order.
        CheckDropDownItem(mnuViewAnimateSpeed, i)
        CheckDropDownItem(tbAnimSpeed, i)
    End Sub

    ''' <summary>Timer interval (ms) of animation speed 1 (slowest) to 7 (fastest).</summary>
    Friend Shared Function AnimationInterval(Speed As Integer) As Integer
        ' The interval halves with each speed step, after clamping to 1 through 7. Speed 1 gives
        ' 2000 ms, speed 4 gives 250 ms, and speed 7 gives 2000/64 = 31.25, which CInt rounds to
        ' 31. Speeds 0 and 9 act as 1 and 7.
        Return CInt(2000 / 2 ^ (Math.Max(1, Math.Min(7, Speed)) - 1))
    End Function

    ''' <summary>Play: each tick steps the animation to the next time, as Next does (from the end to the start) but without Next's pause.</summary>
    Private Async Sub AnimTimer_Tick(sender As Object, e As EventArgs) Handles AnimTimer.Tick
        Try
            ' From the maximum the slider wraps to the minimum; otherwise it moves one
            ' SmallChange, capped at the maximum. With range 0 to 10 and SmallChange 3, the values
            ' run 9 → 10 → 0.
            trkAnim.Value = If(trkAnim.Value = trkAnim.Maximum, trkAnim.Minimum, Math.Min(trkAnim.Value + trkAnim.SmallChange, trkAnim.Maximum))
            ' The redraw is awaited inside the Try, so its exceptions are reported here instead of
            ' escaping this Async Sub.
            Await trkAnim_ValueChanged()
        Catch ex As Exception
            frmError.ErrorMsg("", ex, Nothing)
        End Try
    End Sub

    Private Sub trkAnim_MouseDown(sender As Object, e As MouseEventArgs) Handles trkAnim.MouseDown
        ' Grabbing the slider stops playback, so timer ticks do not move it away from the user's
        ' drag.
        AnimTimer.Stop()
    End Sub

    Private Sub tbRefresh_DropDownItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles tbRefresh.DropDownItemClicked
        ' The first drop-down item maps to Refresh; any other item maps to the Refresh-and-save
        ' menu item. Both are handled by the View menu's handler.
        mnuView_DropDownItemClicked(mnuView, New ToolStripItemClickedEventArgs(If(tbRefresh.DropDownItems.IndexOf(e.ClickedItem) = 0, mnuViewRefresh, mnuViewRefreshSave)))
    End Sub

    Private Sub tbDraw_Click(sender As Object, e As EventArgs) Handles tbDrawArrow.Click, tbDrawLine.Click, tbDrawBox.Click, tbDrawEllipse.Click, tbDrawTextbox.Click, tbDrawDeleteAll.Click, tbDrawHideAll.Click, tbDrawShowAll.Click
        ' The keys are typed Object because sender is. Every control in the Handles list has an
        ' entry here, so the lookup below finds one for each click.
        Dim map As New Dictionary(Of Object, ToolStripItem) From {
            {tbDrawArrow, mnuDrawArrow}, {tbDrawLine, mnuDrawLine}, {tbDrawBox, mnuDrawBox}, {tbDrawEllipse, mnuDrawEllipse}, {tbDrawTextbox, mnuDrawTextbox},
            {tbDrawDeleteAll, mnuDrawDeleteAll}, {tbDrawHideAll, mnuDrawHideAll}, {tbDrawShowAll, mnuDrawShowAll}}
        map(sender).PerformClick()
    End Sub

    Private Async Sub mnuFileNew_Click(sender As Object, e As EventArgs) Handles mnuFileNew.Click
        ' Cancelling the save prompt leaves the tables and tabs untouched.
        If Not PromptSave() Then Return
        ' Tables are disposed before the list is cleared, so none stays open.
        For Each t As clsTable In OpenTables
            t.Dispose()
        Next
        OpenTables.Clear()
        ' Pages are removed from the front until one remains: the "New..." tab. Each graph is
        ' disposed before its page is removed.
        Do While TabGraph.TabCount > 1
            ActiveGraphTab(0)?.Dispose()
            TabGraph.TabPages.RemoveAt(0)
        Loop
        ' A blank page is inserted in front of the "New..." tab to hold the new empty graph.
        TabGraph.TabPages.Insert(0, "")
        ' LoadingSettings is True only while the new graph tab is being built.
        LoadingSettings = True
        Await AddGraphTab(TabGraph.TabPages(0), Nothing)
        LoadingSettings = False
        TabGraph.SelectedIndex = 0
        ' With no group file name, the next Save goes through the Save As dialog.
        GroupFileName = ""
        _IsModified = False
        ResetTitleBar()
        FillSeriesList()
    End Sub

    Private Sub TabGraph_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabGraph.SelectedIndexChanged
        ' Selecting the "New..." tab returns here without refreshing the panel or the menus.
        If ActiveGraphTab() Is Nothing Then Return
        FillSeriesList()
        SetAxisProperties()
        EnableMenus()
        ResetAnimationLimits()
        ' An open table window is switched to the newly selected graph.
        If TableForm IsNot Nothing AndAlso Not TableForm.IsDisposed Then TableForm.SetGraphTab(ActiveGraphTab)
    End Sub

    ''' <summary>Save Movie: the animation is stepped from start to end and each snapshot of the graph becomes a frame of the movie file.</summary>
    Private Async Sub mnuFileMovie_Click(sender As Object, e As EventArgs) Handles mnuFileMovie.Click
        Try
            ' Nothing happens unless there is a graph tab and CheckAnimationBMDSeries returns
            ' True.
            If ActiveGraphTab() Is Nothing OrElse Not CheckAnimationBMDSeries() Then Exit Sub
            ' The movie type is chosen in the dialog; .avi is added when no extension is typed.
            Using dlg As New SaveFileDialog With {.Filter = "AVI Files (*.avi)|*.avi|MP4 Files (*.mp4)|*.mp4|M4V Files (*.m4v)|*.m4v|WebM Files (*.webm)|*.webm|ASF Files (*.asf)|*.asf", .DefaultExt = ".avi", .Title = "Save Movie"}
                If dlg.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
                ' The movie is made while the dialog object is still in its Using block, and any
                ' error is reported by the Catch below.
                Await SaveMovie(dlg.FileName)
            End Using
        Catch ex As Exception
            frmError.ErrorMsg("", ex, Nothing)
        End Try
    End Sub

    ''' <summary>Makes movie FileName of the active graph's animation, one frame per time step, played at the animation's speed.</summary>
    Friend Async Function SaveMovie(FileName As String) As Task
        ' Playback is paused and the animation reset first, so timer ticks cannot move the slider
        ' while frames are captured.
        tbAnimPauseClick()
        ResetAnimation()
        Try
            Using cts As New CancellationTokenSourceEx(Cancellation), TempPath As New clsTempPath
                ' Frames are written to a Frames folder under the temporary path, which is
                ' disposed with TempPath when the export ends.
                Dim Frames As String = IO.Path.Combine(TempPath.Path, "Frames")
                ' The maker reports its progress as "Making movie..." with a value p, and it stops
                ' when the token is cancelled.
                Using Maker As New clsMovieMaker(Frames, New Progress(Of Integer)(Sub(p) WriteProgress("Making movie...", p, True)), cts.Token)
                    Dim Frame As Integer = 0
                    trkAnim.Value = trkAnim.Minimum
                    Do
                        ' Each step's redraw is awaited before the pane's image is taken, so every
                        ' frame shows its own time.
                        Await trkAnim_ValueChanged()
                        Using bmp As Image = ActiveGraphTab.Zed.MasterPane.GetImage
                            ' Frame names are zero-padded to five digits (frame00000.png,
                            ' frame00001.png, …), so they sort in capture order.
                            bmp.Save(IO.Path.Combine(Frames, $"frame{Frame:00000}.png"), Imaging.ImageFormat.Png)
                        End Using
                        Frame += 1
                        WriteProgress($"Saving movie frame {Frame}...", True)
                        ' The window repaints and takes a click on Cancel between frames.
                        Await Task.Delay(1)
                        ' The loop ends after the frame at the maximum has been saved, or on
                        ' cancel. With range 0 to 10 and SmallChange 4, frames are taken at 0, 4,
                        ' 8 and 10.
                        If trkAnim.Value >= trkAnim.Maximum OrElse cts.Token.IsCancellationRequested Then Exit Do
                        trkAnim.Value = Math.Min(trkAnim.Maximum, trkAnim.Value + trkAnim.SmallChange)
                    Loop
                    ' The frame rate is 1000 ms divided by the timer interval, so speed 4 (250 ms)
                    ' plays the movie at 4 frames per second.
                    Await Maker.CreateVideoFromImages(FileName, 1000 / AnimTimer.Interval)
                End Using
            End Using
        Finally
            ' The progress display is cleared whether the export finished, was cancelled or
            ' failed.
            WriteProgress()
        End Try
    End Function

#End Region

End Class
