Option Explicit On
Imports DotSpatial.Controls
Imports DotSpatial.Controls.Header
Imports DotSpatial.Data
Imports DotSpatial.Symbology
Imports System.IO
Imports System.Threading
Imports WRDB.Controls
Imports WRDB.Data
Imports WRDB.Webmap

Partial Public Class frmGIS
    Inherits System.Windows.Forms.Form

#Region "EVENTS"
    Private Sub frmGIS_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Load runs on the UI thread, so this captures the UI synchronization context.
        SynchContext = SynchronizationContext.Current

        Application.EnableVisualStyles()
        ResetTitleBar()

        'Reposition the GIS form
        GetWindowPos("WRDB6", Me, ApplicationSettings.SingleScreen)
        ' Defaults to expanded with a 200 splitter distance when nothing is saved.
        splitMain.IsCollapsed = GetSetting("WRDB6", Name, "SplitMainCollapsed", False)
        splitMain.ExpandedDistance = GetSetting("WRDB6", Name, "SplitMainDistance", 200)

        'Assign the map control to the display panel control
        Try
            ' If the map control cannot be added, the form closes and none of the setup below
            ' runs.
            splitMain.Panel2.Controls.Add(GISMap)
        Catch ex As Exception
            frmError.ErrorMsg("Unable to display GIS form because the MapWindow control has not been installed. Please download and install it from the WRDB web site.", ex, Nothing)
            Me.Close()
            Exit Sub
        End Try

        'Initialize the GIS map control
        With GISMap
            .Dock = DockStyle.Fill
            .ProjectionModeDefine = ActionMode.Prompt
            .ProjectionModeReproject = ActionMode.Prompt
            .AllowDrop = True
            .ProgressHandler = New clsMapProgressHandler
        End With

        'Assign display settings for the GIS toolbar
        frmToolbar.GetToolbarSettings(tbMain)

        'Open the GIS MRU file
        mru = New clsMruStripMenu(mnuFileRecent, AddressOf RecentFileHandler, "Software\VB and VBA Program Settings\WRDBGRAPH\GIS Files", 9)
        With mru
            .MaxShortenPathLength = 30
            .LoadFromRegistry()
            'Remove the entry if the file has been deleted
            For i As Integer = .NumEntries - 1 To 0 Step -1
                If My.Computer.FileSystem.FileExists(.GetFileAt(i)) = False Then
                    .RemoveFile(i)
                End If
            Next i
            ' Write the pruned list back so deleted files stay out of the recent menu.
            .SaveToRegistry()
        End With

        'Create the application manager
        Dim objAppManager As New AppManager
        With objAppManager
            ' Cleared first so extensions are searched for only in these two folders.
            .Directories.Clear()
            .Directories.Add("Plugins")
            .Directories.Add("Application Extensions")
            .ShowExtensionsDialogMode = ShowExtensionsDialogMode.CheckedOnly
            .Map = GISForm.GISMap
            .Legend = GISForm.GISLegend
            .SerializationManager = New DotSpatial.Controls.SerializationManager(objAppManager)
            .DockManager = New GISDockManager
            .ProgressHandler = New GISStatusControl
            .HeaderControl = New GISHeaderControl
            ' Extensions load last, after the map, legend, docking, progress and header hosts are
            ' assigned.
            .LoadExtensions()
        End With

        'Assign legend to the map
        GISLegend.AddMapFrame(GISMap.MapFrame)

        'Get aggregation type
        Aggregate = CType(GetSetting("WRDB6", Name, "Aggregate", 1), enumAggregate)

        'Initialize Webmap control
        WebMap = New clsWebMap(GISMap)
        ' Opacity takes a Short; a saved value outside the Short range throws here. Default is
        ' 100.
        WebMap.Opacity = CShort(GetSetting("WRDB6", "WebMap", "Opacity", 100))
        'Create basemap menu
        For Each strElement In WebMap.GetDefaultServiceProviders
            ' These two providers are left out of both the menu and the combo box.
            If strElement <> "Google Satellite" And strElement <> "OpenStreetMap" Then
                mnuLayerBasemap.DropDownItems.Add(strElement)
                cboLayerBasemap.Items.Add(strElement)
            End If
        Next
        CType(mnuLayerBasemap.DropDownItems.Item(2), ToolStripMenuItem).Checked = True
        cboLayerBasemap.SelectedIndex = 0

        'Assign this as the global GIS form
        GISForm = Me

        'Reset the ProjectProjection object for loading layers
        ProjectProjection = New DotSpatial.Projections.ProjectionInfo
        ProjectProjection = DotSpatial.Projections.KnownCoordinateSystems.Geographic.World.WGS1984

        'Get the WRDB documents directory
        Dim sPath As String
        sPath = WRDBPath()

        'Get default locations of files
        LayerDirectory = Path.Combine(WRDBPath(), "GIS Layers")
        CacheDirectory = Path.Combine(WRDBPath(), "GIS Cache")

        'Get background color
        BackgroundColor = GetSetting("WRDB6", Me.Name, "BackgroundColor", Color.White.Name)
        ' Color.FromName gives a color with all-zero ARGB for a name it does not know.
        GISMap.BackColor = Color.FromName(BackgroundColor)

        'Reset variables
        If Not WRDBProject Is Nothing Then
            If WRDBProject.GisDirectory <> "" Then
                LayerDirectory = WRDBProject.GisDirectory

            End If
        End If

        Try
            CreateDirectoryIfNotExists(sPath)
        Catch ex As Exception
            WarningMsg("Unable to find or create this documents directory: " & sPath.Replace("\", "\\") & ".\n\nPlease reset the directory under Project Preferences.", "", Nothing, False, "WRDB Warning")
        End Try

        Try
            CreateDirectoryIfNotExists(LayerDirectory)
        Catch ex As Exception
            WarningMsg("Unable to find or create this GIS layer directory: " & LayerDirectory.Replace("\", "\\") & ".\n\nPlease reset the directory under Project Preferences.", "", Nothing, False, "WRDB Warning")
            LayerDirectory = sPath & "\GIS Layers"

        End Try

        Try
            CreateDirectoryIfNotExists(CacheDirectory)
        Catch ex As Exception
            WarningMsg("Unable to find or create this GIS cache directory: " & CacheDirectory.Replace("\", "\\") & ".\n\nPlease reset the directory under Project Preferences.", "", Nothing, False, "WRDB Warning")
            CacheDirectory = sPath & "\GIS Cache"

        End Try

        'Construct the default WRDB filenames
        WRDBStationsFileName = String.Format("{0}\{1}.shp", LayerDirectory, WRDBFileName)
        WRDBGridFileName = String.Format("{0}\{1}.shp", LayerDirectory, Path.GetFileNameWithoutExtension(WRDBGridFileName))
        WRDBContourFileName = String.Format("{0}\{1}.shp", LayerDirectory, Path.GetFileNameWithoutExtension(WRDBContourFileName))

        'Set default polygon colors for different layers
        For i = 0 To DefaultLayerColor.Length - 1
            ' Choose is 1-based, hence Mod 14 + 1; the 14 colors repeat, so index 14 is Red again
            ' and 15 is Blue.
            DefaultLayerColor(i) = CType(Choose(i Mod 14 + 1, Color.Red, Color.Blue, Color.Green, Color.DarkTurquoise, Color.Magenta, Color.Orange, Color.Gray, Color.Black, Color.DarkRed, Color.DarkBlue, Color.DarkGreen, Color.DarkCyan, Color.DarkMagenta, Color.SaddleBrown), Color)
        Next i

        'Set animation values
        With AnimationInfo
            'Set some default values
            ReDim .Colors(4)
            .Colors(0) = Color.LightGray
            .Colors(1) = Color.Green
            .Colors(2) = Color.Yellow
            .Colors(3) = Color.Red
            .Colors(4) = Color.White
            .MinThresholdValue = Double.NaN
            .MaxThresholdValue = Double.NaN
            .InvertColor = False
            .Speed = enumSpeed.Fastest
            .NumCategories = 50
            .CustomScheme = New List(Of Tuple(Of Double, Color))
            .OverrideScheme = False
            .LegendFontSize = 8
            .ScalingOption = enumScalingOption.DataRange

            'Retrieve saved parameters
            For i = 0 To 4
                ' Keys are "Colors(0)" to "Colors(4)"; the defaults above are used when nothing is
                ' saved.
                .Colors(i) = Color.FromName(GetSetting("WRDB6", Name, "Colors" & String.Format("({0})", i), .Colors(i).Name))
            Next
            .InvertColor = GetSetting("WRDB6", Name, "InvertColor", .InvertColor)
            .MinThresholdValue = GetSetting("WRDB6", Name, "MinThresholdValue", .MinThresholdValue)
            .MaxThresholdValue = GetSetting("WRDB6", Name, "MaxThresholdValue", .MaxThresholdValue)
            .NumCategories = GetSetting("WRDB6", Name, "NumCategories", .NumCategories)
            ' Stored as the enum's numeric text and converted back here.
            .ScalingOption = CType(GetSetting("WRDB6", Name, "ScalingOption", CStr(.ScalingOption)), enumScalingOption)
            .OverrideScheme = GetSetting("WRDB6", Name, "OverrideScheme", .OverrideScheme)
            .LegendFontSize = GetSetting("WRDB6", Name, "LegendFontSize", .LegendFontSize)

        End With

        IsModified = False
        Dim blnAnimate As Boolean

        'Initialize mode settings
        ModeSettings.Initialize(LayerDirectory, Me.Mode)
        blnAnimate = ModeSettings.AllowAnimation

        'Init other settings
        mnuData.Visible = blnAnimate
        mnuFileExport.Visible = blnAnimate
        mnuFileMovie.Visible = blnAnimate
        mnuFileSepMovie.Visible = blnAnimate
        mnuViewSepAnimate.Visible = blnAnimate
        mnuViewAnimate.Visible = blnAnimate
        mnuViewAnimateSpeed.Visible = blnAnimate
        mnuDataDateTime.Visible = blnAnimate
        mnuDataAggregation.Visible = blnAnimate
        mnuDataVariable.Visible = blnAnimate
        mnuDataStatistic.Visible = blnAnimate
        mnuViewOptions.Visible = blnAnimate
        ' The data table shows only in OutputData mode, and animation needs both that mode and
        ' AllowAnimation.
        tblData.Visible = (Mode = enumMode.OutputData)
        tblAnim.Enabled = (blnAnimate And (Mode = enumMode.OutputData))

        'Initialize the graph menu
        mnuGraph.Visible = blnAnimate
        tbGraphTS.Visible = blnAnimate

        'Init view menu
        mnuViewLabels.Checked = ApplicationSettings.GisPointLabelShow
        tbLabels.Checked = mnuViewLabels.Checked

        'Init the more criteria control
        chkMoreCriteria.Visible = (Mode = enumMode.OutputData)
        If chkMoreCriteria.Visible = True Then
            ' Only set up in OutputData mode, where the control is visible.
            ctlMoreCriteria.Initialize(WRDBProject, clsProject.SelectedData, MoreCriteria, True, ApplicationSettings.GisQuickList, "", "")
        End If
        'Refresh the criteria check buttons
        RefreshCriteriaCheckButton()

        'Init data menu
        blnAnimate = (Mode = enumMode.Animate)
        ' From here blnAnimate means Animate mode, not ModeSettings.AllowAnimation as above.
        mnuDataOpen.Visible = blnAnimate
        mnuDataClose.Visible = blnAnimate
        mnuDataConfig.Visible = blnAnimate
        mnuDataSepOpen.Visible = blnAnimate
        mnuDataLayer.Visible = blnAnimate
        mnuViewData.Visible = blnAnimate

        'Make sure view legend is visible
        mnuViewLegend.Visible = True

        'Make cursor location show up
        lblLocation.Visible = Not blnAnimate
        ' The cursor location controls show only outside Animate mode.
        txtLocation.Visible = Not blnAnimate
        btnLocation.Visible = Not blnAnimate
        sepLocation.Visible = Not blnAnimate

        'Refresh the map toolbar
        tbMain.Refresh()

        'Hide the map until all settings are defined
        GISMap.Visible = False

        'Initialize other segments
        SuspendMapUpdate = True
        cboStatistic.Items.Clear()
        cboStationType.Visible = False

        'Resize images according to high DPI
        AdjustControlImagesDpiScale(Me)
        AdjustControlImagesDpiScale(mnuToolbar)
        AdjustControlImagesDpiScale(mnuLegend)
        AdjustControlImagesDpiScale(mnuLayer)

    End Sub

    Private Sub frmGIS_Resize(sender As Object, e As EventArgs) Handles Me.Resize

        'Exit if form is not in a normal window at the top left corner
        If Me.WindowState <> FormWindowState.Normal Then Exit Sub
        ' Only runs while the form is in a normal window docked at the top left corner of the
        ' screen.
        If Me.Location <> New Point(0, 0) Then Exit Sub
        'Adjust the graph form size if maximized
        If Me.Height = My.Computer.Screen.WorkingArea.Height Then

            'Loop through the graph forms
            For Each frm As Graph.frmGraph In GraphForms()

                'Skip forms with a sizable border
                If frm.FormBorderStyle = FormBorderStyle.Sizable Then Continue For

                'Reset location and width
                frm.Location = New Point(Me.Size.Width, frm.Location.Y)
                ' Graph forms with fixed borders fill the working area to the right of this form,
                ' e.g. a 1920 wide area and a 600 wide form give x = 600 and width 1320.
                frm.Width = My.Computer.Screen.WorkingArea.Width - Me.Width

            Next
        End If

    End Sub

    Private Sub GISLegend_Click(sender As Object, e As EventArgs) Handles GISLegend.Click

        'Assign the selected legend layer
        With GISMap.Layers

            'Clear out the selected layers if the active layer has changed in the legend
            For Each lyr As IMapLayer In GISMap.Layers
                ' Only the layer selected in the legend keeps selection enabled; every other layer
                ' is cleared and has selection turned off.
                If lyr Is .SelectedLayer Then
                    lyr.SelectionEnabled = True
                Else
                    ClearSelection(lyr)
                    lyr.SelectionEnabled = False
                End If
            Next

        End With
    End Sub
    Private Sub GISMap_KeyPress(sender As Object, e As KeyPressEventArgs) Handles GISMap.KeyPress

        ' Chr(Keys.Escape) is Chr(27), the character sent by the Esc key.
        If e.KeyChar = Chr(Keys.Escape) Then
            'Stop edit or draw filter
            DrawMode = enumDrawMode.None

            'Reset cursor
            GISMap.Cursor = Cursors.Arrow

            'Erase status
            StatusText.Text = "Draw cancelled"

        End If
    End Sub

    Private Sub GISMap_Paint(sender As Object, e As PaintEventArgs) Handles GISMap.Paint

        'Draw any graph objects
        For Each graphObj In lstGraphObj
            ' Drawn on every repaint, so drawing objects follow the map when zooming and panning.
            graphObj.Draw(e.Graphics)
        Next

    End Sub

#End Region

#Region "FUNCTIONS"
    ''' <summary>
    ''' Get a list of all open graph forms
    ''' </summary>
    Private Function GraphForms() As List(Of Graph.frmGraph)
        Dim lstForms As New List(Of Graph.frmGraph)
        For Each frm As Form In Application.OpenForms
            ' Only graph windows are returned; other open forms are skipped.
            If TypeOf frm Is Graph.frmGraph Then lstForms.Add(CType(frm, Graph.frmGraph))
        Next

        Return lstForms

    End Function
    ''' <summary>
    ''' Handles an exception error
    ''' </summary>
    ''' <param name="ex">Exception</param>
    Friend Sub HandleException(ex As Exception)

        'Write non error status messages
        WriteStatus()

        'Enable the map control
        Me.Enabled = True
        ' Restores the controls that are disabled during long operations, so the form is usable
        ' again after the error.
        GISMap.Visible = True
        WebMap.Refresh()

        GISMap.Refresh()
        mnuMain.Enabled = True
        tbMain.Enabled = True
        GISLegend.Enabled = True
        tblSelect.Enabled = True
        ' Animation stays disabled for "Period of Record" aggregation or when no variable is
        ' chosen.
        tblAnim.Enabled = (Me.cboAggregation.Text <> "Period of Record") And (Me.cboVariable.Text <> "None")

        'Set module level flags
        IsLoading = False

        'Display the error message
        frmError.ErrorMsg("", ex, Nothing)

    End Sub
    ''' <summary>
    ''' Collapse a legend item
    ''' </summary>
    ''' <param name="item">An item in the legend to collapse</param>
    ''' <param name="IsCollapse">Boolean for if the item should collapse</param>
    Private Sub LegendCollapse(item As ILegendItem, IsCollapse As Boolean)
        ' Depth first: children are set before the item itself. Items with no LegendItems are
        ' leaves.
        If item.LegendItems IsNot Nothing Then
            For Each subitem As ILegendItem In item.LegendItems
                LegendCollapse(subitem, IsCollapse)
            Next
        End If
        item.IsExpanded = Not IsCollapse
    End Sub
    ''' <summary>
    ''' Collapse all legend items
    ''' </summary>
    ''' <param name="IsCollapse">Boolean for if the top level items should be collapsed</param>
    Private Sub LegendCollapse_Expand_All(ByVal IsCollapse As Boolean)

        ' Root nodes keep their state; only their children and all descendants are changed.
        For Each item As ILegendItem In GISLegend.RootNodes
            For Each subitem In item.LegendItems
                LegendCollapse(subitem, IsCollapse)
            Next
        Next
        ' Nodes are rebuilt before the scroll size is reset, so it is measured on the new layout.
        GISLegend.RefreshNodes()

        'reset the size of the virtual image
        GISLegend.ResetScroll()

        'Repaint the control
        GISLegend.Refresh()

    End Sub
    ''' <summary>
    ''' Take a screeenshot of the active GIS window
    ''' </summary>
    ''' <param name="EntireScreen">Take a screenshot of the entire screen</param>
    Private Function MapSnapshot(ByVal EntireScreen As Boolean) As Bitmap

        Try

            Dim X, Y, Width, Height As Integer

            If EntireScreen Then
                X = 0
                Y = 0
                Width = My.Computer.Screen.WorkingArea.Width
                Height = My.Computer.Screen.WorkingArea.Height
            Else
                ' The window case copies the form's outer bounds in screen coordinates, title bar
                ' included, and the bitmap is then passed to Crop.
                X = Me.Location.X
                Y = Me.Location.Y
                Width = Me.Width
                Height = Me.Height
            End If

            'Create bitmap and graphics objects
            Dim bmp As New Bitmap(Width, Height)
            Dim gr As Graphics
            gr = Graphics.FromImage(bmp)

            'Get the image
            gr.CopyFromScreen(X, Y, 0, 0, bmp.Size)
            ' Only the Graphics is released; the bitmap goes to the caller.
            gr.Dispose()

            'Crop the bitmap to the GIS map area if not the entire screen
            If EntireScreen Then
                MapSnapshot = bmp
            Else
                MapSnapshot = Crop(bmp)

            End If

        Catch ex As Exception
            frmError.ErrorMsg("", ex, Nothing)
            ' On failure the error is shown and Nothing is returned.
            MapSnapshot = Nothing

        End Try

    End Function
#End Region

#Region "Menus"
    Private Sub mnuClose_Click(sender As Object, e As EventArgs) Handles mnuClose.Click

        Me.Close()

    End Sub

    Private Sub mnuData_DropDownOpening(sender As System.Object, e As EventArgs) Handles mnuData.DropDownOpening

        'Enable the layer menu items if a file is open
        If Me.Mode = enumMode.Animate Then
            ' In Animate mode the data items are shown only while a data file is loaded.
            Dim blnDataOpen As Boolean = AnimationInfo.dsData IsNot Nothing
            mnuDataAggregation.Visible = blnDataOpen
            mnuDataClose.Visible = blnDataOpen
            mnuDataConfig.Visible = blnDataOpen
            mnuDataDateTime.Visible = blnDataOpen
            mnuDataStatistic.Visible = blnDataOpen
            mnuViewOptions.Visible = blnDataOpen
            mnuDataVariable.Visible = blnDataOpen
            mnuDataLayer.Visible = blnDataOpen
            mnuDataSepOpen.Visible = blnDataOpen
        End If

    End Sub
    Private Sub mnuDataConfig_Click(sender As Object, e As EventArgs) Handles mnuDataConfig.Click

        With AnimationInfo

            ' Reconfiguring needs the loaded data set's file name and settings.
            If .dsData Is Nothing Then
                'Prompt the user to load a flow data file
                WarningMsg("You cannot reconfigure a data file until you open it.", "", Nothing, False, "WRDB Warning")
                Exit Sub
            End If

            'Reset threshold values to NaN so that Animation dialog will create automatic ones
            .MinThresholdValue = Double.NaN
            .MaxThresholdValue = Double.NaN

            'Call the assign data subroutine
            AssignData(.dsData.FileName, .DataLayerName, .DataAttribute, enumLinkageType.StationID, .DataShowVectors, .DataXParm, .DataYParm, .DataArrowLength, .DataArrowColor, True)

        End With

    End Sub

    Private Sub mnuDataDisplay_DropDownItemClicked(sender As System.Object, e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles mnuDataStatistic.DropDownItemClicked
        'update form
        Me.Refresh()

        'Get text of selected menu item
        Me.cboStatistic.Text = e.ClickedItem.Text

        'Refresh the menu item states
        CheckDropDownItem(Me.mnuDataStatistic, e.ClickedItem)

    End Sub
    Private Sub mnuDataGrid_Click(sender As Object, e As EventArgs) Handles mnuDataGrid.Click

        Dim objGrid As New frmCreateGrid With {.Text = "Dynamic Grid Layer"}
        objGrid.chkEnableDynamicGrid.Visible = True
        objGrid.lblLayerSource.Visible = False
        objGrid.cboLayerSource.Visible = False
        objGrid.lblField.Visible = False
        objGrid.cboField.Visible = False
        ' A form shown with ShowDialog is not disposed on close, so it is disposed here.
        objGrid.ShowDialog()
        objGrid.Dispose()

    End Sub

    Private Sub mnuDataPCode_DropDownItemClicked(sender As System.Object, e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles mnuDataVariable.DropDownItemClicked

        'Get text of selected menu item
        Me.cboVariable.Text = e.ClickedItem.Text

        'Refresh the menu item states
        CheckDropDownItem(Me.mnuDataVariable, e.ClickedItem)

    End Sub

    Private Sub mnuDraw_Click(sender As Object, e As EventArgs) Handles mnuDrawArrow.Click, mnuDrawLine.Click, mnuDrawBox.Click, mnuDrawEllipse.Click, mnuDrawTextbox.Click

        'Prompt with tutorial
        frmInfoMsg.ShowInfoMsg("Draw Object", "These menu items are used to place drawing objects on your map " & _
                "using the most recent color and line width specified. These objects are anchored to " & _
                "coordinates on the map and DO move as you zoom and pan. If you want to delete or edit " & _
                "an existing drawing object, hover over the desired object, right click, and select " & _
                "Edit Drawing Object.")

        'Set the map mode
        MapMode = enumMapMode.Draw
        ' Drawing starts by waiting for the first point; Esc on the map sets DrawMode back to
        ' None.
        DrawMode = enumDrawMode.FirstPoint
        GISMap.Cursor = Cursors.Cross

        'The type
        If sender Is mnuDrawArrow Then
            DrawType = enumDrawType.Arrow
        ElseIf sender Is mnuDrawLine Then
            DrawType = enumDrawType.Line
        ElseIf sender Is mnuDrawBox Then
            DrawType = enumDrawType.Box
        ElseIf sender Is mnuDrawEllipse Then
            DrawType = enumDrawType.Ellipse
        ElseIf sender Is mnuDrawTextbox Then
            DrawType = enumDrawType.Textbox
        End If

        'Flag as modified
        IsModified = True

    End Sub
    Private Sub mnuDrawColor_Click(sender As Object, e As EventArgs) Handles mnuDrawColor.Click

        'Get the color
        With New ColorDialog
            .Color = DrawColor
            If .ShowDialog(Me) = DialogResult.OK Then
                DrawColor = .Color
            End If
            .Dispose()
        End With

    End Sub

    Private Sub mnuDraw2_Click(sender As Object, e As EventArgs) Handles mnuDrawHideAll.Click, mnuDrawShowAll.Click, mnuDrawDeleteAll.Click

        'Handles the other three drawing menu options
        If sender Is mnuDrawDeleteAll Then
            'Delete all
            lstGraphObj.Clear()
        Else
            'Hide or show all
            For Each graphObj In lstGraphObj
                ' Hide and show keep the objects; only Delete All removes them.
                graphObj.IsVisible = (sender Is mnuDrawShowAll)
            Next
        End If

        'Repaint map
        GISMap.Refresh()
    End Sub

    ''' <summary>
    ''' InputBox returns an empty string on Cancel, which IsNumeric rejects, so DrawWidth stays
    ''' unchanged. CInt rounds to the nearest even whole number, e.g. "2.5" gives 2 and "3.5" gives
    ''' 4.
    ''' </summary>
    Private Sub mnuDrawWidth_Click(sender As Object, e As EventArgs) Handles mnuDrawWidth.Click

        'Get the width
        Dim strValue As String = InputBox("Enter desired width of lines in points:", "Set Line Width", DrawWidth)

        'Assign it if valid
        If IsNumeric(strValue) Then DrawWidth = CInt(Val(strValue))

    End Sub


#End Region

End Class
