Option Compare Text

Imports GMap.NET
Imports GMap.NET.MapProviders
Imports GMap.NET.WindowsForms
Imports WRDB.Controls
Imports WRDB.Data

Partial Public Class frmDownload
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Project is Nothing for a stand-alone run (the result is then saved to a file the user names); TempPath is the
    ''' folder that receives Data.txt, Stations.txt, PCodes.txt, Agencies.txt and Validation.txt.
    ''' </summary>
    Public Sub New(Project As clsProject, TempPath As String)
        InitializeComponent()
        _Project = Project
        _TempPath = TempPath
    End Sub

    ''' <summary>
    ''' Sets up what the other handlers read: the timer, the map's overlays and marker images, the lists (data
    ''' sources in enumProviderType order, map types, WRDB projects) and the saved map position and control values.
    ''' </summary>
    Private Sub frmDownload_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            ProgressTimer = New Timer
            MapImageList = New ImageList With {.ColorDepth = ColorDepth.Depth32Bit, .ImageSize = New Size(16, 20)}
            ' Marker images are named {colour}_Marker{letter} in the resources.
            lstColors = {"blue", "red", "green", "purple"}

            lyrRect = New GMapOverlay("Rect")
            lyrStations = New GMapOverlay("Stations")
            Map.Overlays.Add(lyrRect)
            Map.Overlays.Add(lyrStations)

            cboMapType.Items.Clear()
            For Each mp As GMapProvider In GMapProviders.List
                cboMapType.Items.Add(mp.Name)
            Next

            lstDataSource.Items.Clear()
            lstDataSource.Items.AddRange({"USGS NWIS Daily Values", "USGS NWIS Instantaneous Values", "Water Quality Portal (WQP)", "EPA ECHO (Discharge Monitoring Reports)",
                                          "EPA ICIS-NPDES", "EPA PCS (legacy)", "NOAA NCDC Climate Data", "CUAHSI HIS", "WRDB Project", "EPA STORET", "USGS NWIS Water Quality (legacy)"})

            dtStart.CustomFormat = MyDateFormat
            dtEnd.CustomFormat = MyDateFormat

            lstWRDBProjects.Items.Clear()
            For Each ProjectName As String In clsConnections.GetProjectList.Keys
                lstWRDBProjects.Items.Add(ProjectName)
            Next

            GetWindowPos(REGAPP, Me, ApplicationSettings.SingleScreen)
            GetControlValues(REGAPP, Me)
            With SplitMain : .SplitterDistance = GetSetting(REGAPP, .Name, "SplitterDistance", .SplitterDistance) : End With
            Map.Zoom = Val(GetSetting(REGAPP, Name, NameOf(Map.Zoom), 5))
            Map.Position = New PointLatLng(Val(GetSetting(REGAPP, Name, "MapLat", 38.0)), Val(GetSetting(REGAPP, Name, "MapLon", -96.0)))
            trkZoom.Maximum = Map.MaxZoom - Map.MinZoom
            trkZoom.Value = Map.Zoom - Map.MinZoom
            If cboMapType.SelectedIndex = -1 Then cboMapType.SelectedIndex = GMapProviders.List.IndexOf(GMapProviders.OpenStreetMap)

            ShowProgress(False)
            lblInfo.Visible = True
            pnlResults.Visible = False
            lblSetAOI.Visible = False
            If lstDataSource.SelectedIndex = -1 Then lstDataSource.SelectedIndex = clsWebProvider.enumProviderType.WQP

        Catch ex As Exception
            frmError.ErrorMsg("", ex, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Lists the CUAHSI series at the checked stations for the checked parameters; each item's Tag is its series
    ''' record (read by GetSelectedSeries).
    ''' </summary>
    Private Sub FillSeriesList()
        Try
            Dim Stations As List(Of String) = GetSelectedStations()
            Dim Parameters As List(Of String) = GetSelectedParameters()
            With lvSeries
                .Visible = False
                .Clear()
                .AddColumns("Station", "Variable", "Medium", "Count", "Begin", "End")
                For Each pair As KeyValuePair(Of String, clsWebProvider.clsSeriesRecord) In WebProvider.dictSeries
                    Dim sr As clsWebProvider.clsSeriesRecord = pair.Value
                    If Stations.Contains(sr.Location) AndAlso Parameters.Contains(sr.VarCode) Then
                        .AddRow(pair.Key, sr.SiteName, sr.VarName, sr.SampleMedium, sr.ValueCount, sr.BeginDate, sr.EndDate).Tag = sr
                    End If
                Next
                .CheckAll()
                .AutoResizeColumns()
                .Visible = True
                lblNumSeries.Text = $"Number of Series: { .Items.Count}"
            End With
            UpdateResultCount(True)
        Catch ex As Exception
            frmError.ErrorMsg("", ex, Nothing)
        End Try
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        DialogResult = DialogResult.Cancel
        Close()
    End Sub

    Private Sub btnHelp_Click(sender As Object, e As EventArgs) Handles btnHelp.Click
        ShowHelp(enumHelpManuals.WRDB, enumHelpTopics.import_download)
    End Sub

    ''' <summary>
    ''' The description goes with the journal entry the caller makes for the import.
    ''' </summary>
    Private Sub btnJournal_Click(sender As Object, e As EventArgs) Handles btnJournal.Click
        JournalDescription = InputBox("Enter a description of this download for the project's journal:", "Journal Description", TestNull(JournalDescription, ""))
    End Sub

    ''' <summary>
    ''' Arms the next left-drag on the map to draw the area of interest (Map_MouseUp disarms it).
    ''' </summary>
    Private Sub btnSetAOI_Click(sender As Object, e As EventArgs) Handles btnSetAOI.Click
        AOIButtonClicked = True
        Map.Cursor = Cursors.Cross
        lblSetAOI.Visible = True
        btnSetAOI.Visible = False
    End Sub

    Private Sub cboMapType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboMapType.SelectedIndexChanged
        If cboMapType.SelectedIndex >= 0 Then Map.MapProvider = GMapProviders.List(cboMapType.SelectedIndex)
    End Sub

    ''' <summary>
    ''' Items read "group: description"; the provider gets the group alone.
    ''' </summary>
    Private Sub cboParmGroup_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboParmGroup.SelectedIndexChanged
        If WebProvider Is Nothing OrElse cboParmGroup.SelectedIndex = -1 Then Exit Sub
        WebProvider.SelectedParameterGroup = cboParmGroup.Text.Split(":"c)(0)
        FillParameterList()
    End Sub

    Private Sub lblDataSource_Click(sender As Object, e As EventArgs) Handles lblDataSource.Click
        If WebProvider IsNot Nothing Then StartProcess(WebProvider.URL, Nothing)
    End Sub

    Private Sub lnkCancel_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkCancel.LinkClicked
        Cancelled = True
        If WebProvider IsNot Nothing Then WebProvider.Cancel()
    End Sub

    ''' <summary>
    ''' Remembers the item under the pointer for "Select One"; a CUAHSI network or series also shows its details.
    ''' </summary>
    Private Sub lv_MouseClick(sender As Object, e As MouseEventArgs) Handles lvNetworks.MouseClick, lvParameters.MouseClick, lvSeries.MouseClick, lvStations.MouseClick
        Dim lv As MyListView = sender
        LastItemClicked = lv.GetItemAt(e.X, e.Y)
        If LastItemClicked Is Nothing Then Exit Sub
        Dim Info As Object = Nothing
        Dim lvInfo As MyListView = Nothing
        If lv Is lvNetworks AndAlso WebProvider.dictNetworks.ContainsKey(CStr(LastItemClicked.Tag)) Then
            Info = WebProvider.dictNetworks(LastItemClicked.Tag) : lvInfo = lvNetworkInfo
        ElseIf lv Is lvSeries Then
            Info = LastItemClicked.Tag : lvInfo = lvSeriesInfo
        End If
        If Info Is Nothing Then Exit Sub
        With lvInfo
            .Clear()
            .AddColumns("Property", "Value")
            For Each prop In Info.GetType.GetProperties
                .AddRow(prop.Name, prop.Name, prop.GetValue(Info))
            Next
            .AutoResizeColumns()
        End With
    End Sub

    Private Sub lvParameters_ItemChecked(sender As Object, e As ItemCheckedEventArgs) Handles lvParameters.ItemChecked
        ' Filling the list checks items while it is hidden; only the user's checks count here.
        If Not lvParameters.Visible Then Exit Sub
        btnOK.Enabled = lvParameters.CheckedItems.Count > 0
        If WebProvider.ProviderType = clsWebProvider.enumProviderType.Cuahsi Then
            FillSeriesList()
        Else
            UpdateResultCount(True)
        End If
    End Sub

    Private Sub lvSeries_ItemChecked(sender As Object, e As ItemCheckedEventArgs) Handles lvSeries.ItemChecked
        If lvSeries.Visible Then UpdateResultCount(True)
    End Sub

    ''' <summary>
    ''' Centres the map on "latitude, longitude", or on the first listed station whose ID or name contains the text.
    ''' </summary>
    Private Sub mnuMapFind_Click(sender As Object, e As EventArgs) Handles mnuMapFind.Click
        Dim Text As String = InputBox("Enter a latitude and longitude (decimal degrees, separated by a comma), or all or part of a station ID or name:", "Find Location").Trim
        If Text = "" Then Exit Sub
        Dim LatLon As String() = Text.Split(","c)
        If LatLon.Length = 2 AndAlso IsNumeric(LatLon(0)) AndAlso IsNumeric(LatLon(1)) Then
            Map.Position = New PointLatLng(CDbl(LatLon(0)), CDbl(LatLon(1)))
            Exit Sub
        End If
        For Each itm As ListViewItem In lvStations.Items
            If itm.Text.Contains(Text) OrElse itm.SubItems(1).Text.Contains(Text) Then
                Map.Position = lyrStations.Markers(itm.Index).Position
                itm.Selected = True
                itm.EnsureVisible()
                Exit Sub
            End If
        Next
        WarningMsg($"No station matching '{Text}' is listed.", "", Nothing, False, "WRDB Warning")
    End Sub

    Private Sub mnuMapZoom_Click(sender As Object, e As EventArgs) Handles mnuMapZoom.Click
        If AreaOfInterest.IsEmpty Then Exit Sub
        ' The rectangle's top-left corner is the north-west one: Y + Height is the largest latitude.
        Map.SetZoomToFitRect(New RectLatLng(AreaOfInterest.Bottom, AreaOfInterest.Left, AreaOfInterest.Width, AreaOfInterest.Height))
    End Sub

End Class
