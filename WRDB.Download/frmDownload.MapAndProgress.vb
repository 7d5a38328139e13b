' Drives the download form's map, progress display and data-source switching. Dragging on the map
' with the left button, with Ctrl held or after the AOI button is clicked, sets the area of
' interest: MouseDown stores the first corner, MouseMove redraws the rectangle, and MouseUp writes
' the rounded bounds into the text boxes and AreaOfInterest and then calls FillNetworkList.
' Progress events from the current provider go through ShowProgress, and a one-shot timer shows
' the panel later. Choosing a data source creates a provider, hands it the area of interest and
' rearranges the tabs; closing the form writes layout and choices to settings. Option Compare Text
' makes string comparisons here case-insensitive.
Option Compare Text

Imports System.ComponentModel
Imports GMap.NET
Imports GMap.NET.ObjectModel
Imports GMap.NET.WindowsForms
Imports GMap.NET.WindowsForms.Markers
Imports Newtonsoft.Json.Linq
Imports WRDB.Common
Imports WRDB.Controls
Imports WRDB.Data

Partial Public Class frmDownload
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Declared WithEvents, so each time a new provider is assigned its Progress event is routed to
    ''' WebProvider_Progress.
    ''' </summary>
    Private WithEvents WebProvider As clsWebProvider

    ''' <summary>
    ''' Acts as a one-shot timer: ShowProgress arms it and its Tick handler turns it off again.
    ''' </summary>
    Private WithEvents ProgressTimer As Timer


    Private Sub frmDownload_FormClosing(sender As Object, e As CancelEventArgs) Handles Me.FormClosing

        ' Any running provider work is cancelled before the form's state is saved.
        WebProvider.Cancel()

        SaveWindowPos(REGAPP, Me)
        SetControlValues(REGAPP, Me)
        ' The splitter distance is stored under the splitter's own name, not the form's.
        With SplitMain : SaveSetting(REGAPP, .Name, "SplitterDistance", .SplitterDistance) : End With
        SaveSetting(REGAPP, Name, "MapLat", Map.Position.Lat)
        SaveSetting(REGAPP, Name, "MapLon", Map.Position.Lng)
        SaveSetting(REGAPP, Name, NameOf(Map.Zoom), Map.Zoom)
        SaveSetting(REGAPP, Name, "ParmGrp", cboParmGroup.Text)

        ' Only the WRDB provider saves its project and table; the data-source handler reads these
        ' two keys back.
        If WebProvider.ProviderType = clsWebProvider.enumProviderType.WRDB Then
            SaveSetting(REGAPP, Name, lstWRDBProjects.Name, lstWRDBProjects.Text)
            SaveSetting(REGAPP, Name, lstWRDBTables.Name, lstWRDBTables.Text)
        End If

    End Sub

    Private Function GetPCode(i As Integer) As clsWebProvider.clsParameter
        ' Uses the list row's Text as the key into the provider's parameter collection, so the row
        ' text must match a key.
        Return WebProvider.dictParameters(lvParameters.Items(i).Text)
    End Function

    Private Function GetStation(i As Integer) As clsWebProvider.clsStation
        Return WebProvider.dictStations(lvStations.Items(i).Text)
    End Function

    Private Sub pnlProgress_Paint(sender As Object, e As PaintEventArgs) Handles pnlProgress.Paint
    End Sub

    Private Sub WebProvider_Progress(Count As Integer, MaxCount As Integer, Text As String) Handles WebProvider.Progress
        ' An empty message hides progress and any other message shows it. For example, (3, 10,
        ' "Downloading") shows the panel with the bar at 3 of a maximum of 11.
        ShowProgress(Text <> "", Count, MaxCount, Text)
    End Sub

    Private Sub ClearAOI()
        ' Sets only the width of the area of interest to zero. The drawn rectangle is removed if
        ' its layer exists.
        AreaOfInterest.Width = 0
        If (lyrRect IsNot Nothing) Then lyrRect.Polygons.Clear()
    End Sub

    Private Sub ClearStations()
        Call MapImageList.Images.Clear()
        If (lyrStations IsNot Nothing) Then lyrStations.Markers.Clear()
    End Sub

    Private Sub DrawRect(LatLon1 As PointLatLng, LatLon2 As PointLatLng)

        ' Builds a closed five-point ring from two opposite corners, given in either order. For
        ' corners (34, -84) and (33, -83) the ring is (34,-84), (33,-84), (33,-83), (34,-83), then
        ' (34,-84) again.
        Dim points = New List(Of PointLatLng)
        points.Add(New PointLatLng(LatLon1.Lat, LatLon1.Lng))
        points.Add(New PointLatLng(LatLon2.Lat, LatLon1.Lng))
        points.Add(New PointLatLng(LatLon2.Lat, LatLon2.Lng))
        points.Add(New PointLatLng(LatLon1.Lat, LatLon2.Lng))
        points.Add(New PointLatLng(LatLon1.Lat, LatLon1.Lng))

        ' Removing the old polygon first means only one rectangle is on the map during a drag.
        lyrRect.Polygons.Clear()

        Dim AreaOfInterestPoly = New GMapPolygon(points, "Rect")
        AreaOfInterestPoly.Fill = Brushes.Transparent
        Dim Pen As Pen = New Pen(Brushes.Red, 3)
        Pen.DashStyle = Drawing2D.DashStyle.DashDot
        AreaOfInterestPoly.Stroke = Pen
        lyrRect.Polygons.Add(AreaOfInterestPoly)

    End Sub

    Private Sub Map_MouseDown(sender As Object, e As MouseEventArgs) Handles Map.MouseDown
        ' ModifierKeys must equal Control exactly, so Ctrl+Shift does not start a drag.
        If e.Button = MouseButtons.Left AndAlso (ModifierKeys = Keys.Control Or AOIButtonClicked) Then
            With Map
                LatLonPt1 = .FromLocalToLatLng(e.X, e.Y)
                RectActive = True
            End With
        End If
    End Sub

    Private Sub Map_MouseMove(sender As Object, e As MouseEventArgs) Handles Map.MouseMove
        ' RectActive confirms the drag started on MouseDown, so the rectangle is redrawn on every
        ' move only during a real drag.
        If RectActive AndAlso e.Button = MouseButtons.Left AndAlso (ModifierKeys = Keys.Control Or AOIButtonClicked) Then
            With Map
                LatLonPt2 = .FromLocalToLatLng(e.X, e.Y)
                DrawRect(LatLonPt1, LatLonPt2)
            End With
        End If
    End Sub

    Private Sub Map_MouseUp(sender As Object, e As MouseEventArgs) Handles Map.MouseUp
        ' Finishing the drag does not require Ctrl to still be held. Min and Max make the bounds
        ' the same whatever the drag direction.
        If RectActive AndAlso e.Button = MouseButtons.Left Then
            Map.Cursor = Cursors.Default
            AOIButtonClicked = False
            lblSetAOI.Visible = False
            btnSetAOI.Visible = True
            txtLatMin.Text = Math.Round(Math.Min(LatLonPt1.Lat, LatLonPt2.Lat), 4)
            txtLatMax.Text = Math.Round(Math.Max(LatLonPt1.Lat, LatLonPt2.Lat), 4)
            txtLonMin.Text = Math.Round(Math.Min(LatLonPt1.Lng, LatLonPt2.Lng), 4)
            txtLonMax.Text = Math.Round(Math.Max(LatLonPt1.Lng, LatLonPt2.Lng), 4)
            RectActive = False
            With AreaOfInterest
                ' The bounds are read back from the rounded text boxes, so AreaOfInterest matches
                ' what is shown, with X and Width in longitude and Y and Height in latitude. For
                ' corners (33.75123, -84.40001) and (33.70001, -84.35552): X = -84.4, Width =
                ' 0.0445, Y = 33.7, Height = 0.0512.
                .X = txtLonMin.Text
                .Width = txtLonMax.Text - .X
                .Y = txtLatMin.Text
                .Height = txtLatMax.Text - .Y
            End With

            lblInfo.Visible = False
            pnlResults.Visible = True
            FillNetworkList()
        End If
    End Sub

    Private Sub Map_OnMapZoomChanged() Handles Map.OnMapZoomChanged
        With Map
            ' The track bar is offset by MinZoom, so track value 0 means minimum zoom;
            ' trkZoom_ValueChanged adds the offset back.
            trkZoom.Value = .Zoom - .MinZoom
        End With
    End Sub

    Private Sub picPanDn_Click(sender As Object, e As EventArgs) Handles picPanDn.Click
        With Map
            ' Each pan moves the centre by half the visible span. A view 2 degrees tall centred at
            ' latitude 34 moves to 33.
            .Position = New PointLatLng(.Position.Lat - .ViewArea.HeightLat / 2.0, .Position.Lng)
        End With
    End Sub

    Private Sub picPanLt_Click(sender As Object, e As EventArgs) Handles picPanLt.Click
        With Map
            .Position = New PointLatLng(.Position.Lat, .Position.Lng - .ViewArea.WidthLng / 2.0)
        End With
    End Sub

    ''' <summary>
    ''' PictureBox1 also pans right.
    ''' </summary>
    Private Sub picPanRt_Click(sender As Object, e As EventArgs) Handles picPanRt.Click, PictureBox1.Click
        With Map
            .Position = New PointLatLng(.Position.Lat, .Position.Lng + .ViewArea.WidthLng / 2.0)
        End With
    End Sub

    Private Sub picPanUp_Click(sender As Object, e As EventArgs) Handles picPanUp.Click

        With Map
            .Position = New PointLatLng(.Position.Lat + .ViewArea.HeightLat / 2.0, .Position.Lng)
        End With

    End Sub

    Private Sub trkZoom_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles trkZoom.ValueChanged
        With Map
            .Zoom = trkZoom.Value + .MinZoom
        End With
    End Sub

#Region " ShowProgress "

    Private Sub ProgressTimer_Tick(sender As Object, e As EventArgs) Handles ProgressTimer.Tick
        ' ShowIt is always True here, so the tick shows the panel and cancel link, hides the info
        ' label and results panel, and turns itself off.
        Dim ShowIt As Boolean = True
        pnlProgress.Visible = ShowIt
        lnkCancel.Visible = ShowIt
        lblInfo.Visible = Not ShowIt And AreaOfInterest.IsEmpty
        pnlResults.Visible = Not ShowIt And Not AreaOfInterest.IsEmpty
        ProgressTimer.Enabled = False
        Application.UseWaitCursor = ShowIt
    End Sub

    Private Sub ShowProgress(ShowIt As Boolean, Optional Value As Integer = -1, Optional MaxValue As Integer = -1,
                             Optional Text As String = "")
        ' Static keeps the time of the last direct update between calls. It starts at the minimum
        ' date, so the first show takes the timer branch.
        Static dp As Date

        Try

            ' Each call clears the cancel flag that the Function overload reports.
            Cancelled = False
            If Text = "" Then Text = "Initializing..."
            lblProgress.Text = Text
            If MaxValue > 0 Then
                ' The maximum is one more than MaxValue, so the bar never looks full. With
                ' MaxValue 10 and Value 12, the maximum is 11 and the value is 10.
                ProgressBar1.Maximum = MaxValue + 1
                ProgressBar1.Value = Math.Min(Value, MaxValue)
            Else
                ProgressBar1.Value = 0
            End If

            ' A show more than 0.1 s after the last direct update makes the panel visible and arms
            ' the one-second timer. A hide, or a show within 0.1 s, stops the timer, sets the
            ' panels directly and records the time.
            If ShowIt And Now.Subtract(dp).TotalSeconds > 0.1 Then
                pnlProgress.Visible = ShowIt
                ProgressTimer.Interval = 1000
                ProgressTimer.Enabled = True
            Else
                ProgressTimer.Enabled = False
                pnlProgress.Visible = ShowIt
                lblInfo.Visible = Not ShowIt And AreaOfInterest.IsEmpty
                pnlResults.Visible = Not ShowIt And Not AreaOfInterest.IsEmpty
                Application.DoEvents()
                dp = Now
            End If
            Application.UseWaitCursor = ShowIt
            Application.DoEvents()

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' With MaxValue -1 the first argument is added to the current value. Otherwise it is an
    ''' absolute value, and the maximum is exactly MaxValue. For example, value 5 of 10 plus 3 gives
    ''' 8, and plus 10 caps at 10. An empty Text clears the label. The return value is False once
    ''' Cancelled is set, so loops can stop.
    ''' </summary>
    Private Function ShowProgress(ValueOrIncrement As Integer, Optional MaxValue As Integer = -1,
                                  Optional Text As String = "") As Boolean
        If MaxValue = -1 Then
            ProgressBar1.Value = Math.Min(ProgressBar1.Maximum, ProgressBar1.Value + ValueOrIncrement)
        Else
            ProgressBar1.Maximum = MaxValue
            ProgressBar1.Value = Math.Min(ProgressBar1.Maximum, ValueOrIncrement)
        End If
        lblProgress.Text = Text
        ProgressTimer.Interval = 1000
        ProgressTimer.Enabled = True
        Application.DoEvents()
        Return Not Cancelled
    End Function

#End Region ' ShowProgress

    ''' <summary>
    ''' Hidden keeps the designer from writing this value into the form's generated setup code. The
    ''' same applies to the next three properties.
    ''' </summary>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public Property DataCount As Integer
        Get
            Return _DataCount
        End Get
        Set
            _DataCount = Value
        End Set
    End Property

    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public Property JournalDescription
        Get
            Return _JournalDescription
        End Get
        Set
            _JournalDescription = Value
        End Set
    End Property

    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public Property PCodeCount As Integer
        Get
            Return _PCodeCount
        End Get
        Set
            _PCodeCount = Value
        End Set
    End Property

    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public Property StationCount As Integer
        Get
            Return _StationCount
        End Get
        Set
            _StationCount = Value
        End Set
    End Property

    Private Async Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        Try
            ' The dialog closes with OK only if GetResults succeeds and a project has been set.
            ' Any exception is shown instead of closing.
            If Await GetResults() AndAlso Not _Project Is Nothing Then
                DialogResult = DialogResult.OK
                Close()
            End If
        Catch ex As Exception
            frmError.ErrorMsg("", ex, Nothing)
        End Try
    End Sub

    Private Async Sub lstDataSource_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstDataSource.SelectedIndexChanged

        Try

            ' Stations from the previous source are cleared before the selection is checked.
            ClearStations()
            If lstDataSource.SelectedIndex = -1 Then Return
            WebProvider = clsWebProvider.GetWebProvider(lstDataSource.SelectedIndex)
            ' The new provider gets the current area of interest before any lists are filled.
            If WebProvider IsNot Nothing Then Await WebProvider.SetAreaOfInterest(AreaOfInterest)
            ' Under a debugger the warning is skipped. Otherwise the selection goes back to the
            ' first source, which raises this handler again.
            If WebProvider Is Nothing AndAlso Not System.Diagnostics.Debugger.IsAttached Then
                WarningMsg("This data source is not yet implemented.", "", Nothing, False, "WRDB Warning")
                lstDataSource.SelectedIndex = 0
                Return
            End If

            ' Filters
            txtFilterStaName.Text = ""
            txtFilterParmName.Text = ""

            ' Set up tabs to show selection tabs appropriate to the data source.
            Select Case WebProvider.ProviderType
                ' Networks is inserted at position 1 and Series at the end. Each provider type
                ' ends up with only its own tabs.
                Case clsWebProvider.enumProviderType.Cuahsi
                    If Not tabSelect.TabPages.Contains(TabPageNetworks) Then _
                        tabSelect.TabPages.Insert(1, TabPageNetworks)
                    If Not tabSelect.TabPages.Contains(TabPageSeries) Then _
                        tabSelect.TabPages.Insert(tabSelect.TabPages.Count, TabPageSeries)
                    If tabSelect.TabPages.Contains(TabPageWRDB) Then tabSelect.TabPages.Remove(TabPageWRDB)
                Case clsWebProvider.enumProviderType.Ncdc
                    If Not tabSelect.TabPages.Contains(TabPageNetworks) Then _
                        tabSelect.TabPages.Insert(1, TabPageNetworks)
                    ' Only the Ncdc case sets this caption.
                    TabPageNetworks.Text = "Datasets"
                    If tabSelect.TabPages.Contains(TabPageSeries) Then tabSelect.TabPages.Remove(TabPageSeries)
                    If tabSelect.TabPages.Contains(TabPageWRDB) Then tabSelect.TabPages.Remove(TabPageWRDB)
                Case clsWebProvider.enumProviderType.WQP
                    If Not tabSelect.TabPages.Contains(TabPageNetworks) Then _
                        tabSelect.TabPages.Insert(1, TabPageNetworks)
                    If tabSelect.TabPages.Contains(TabPageSeries) Then tabSelect.TabPages.Remove(TabPageSeries)
                    If tabSelect.TabPages.Contains(TabPageWRDB) Then tabSelect.TabPages.Remove(TabPageWRDB)
                Case clsWebProvider.enumProviderType.WRDB
                    If tabSelect.TabPages.Contains(TabPageNetworks) Then tabSelect.TabPages.Remove(TabPageNetworks)
                    If tabSelect.TabPages.Contains(TabPageSeries) Then tabSelect.TabPages.Remove(TabPageSeries)
                    If Not tabSelect.TabPages.Contains(TabPageWRDB) Then tabSelect.TabPages.Insert(1, TabPageWRDB)
                Case Else
                    If tabSelect.TabPages.Contains(TabPageNetworks) Then tabSelect.TabPages.Remove(TabPageNetworks)
                    If tabSelect.TabPages.Contains(TabPageSeries) Then tabSelect.TabPages.Remove(TabPageSeries)
                    If tabSelect.TabPages.Contains(TabPageWRDB) Then tabSelect.TabPages.Remove(TabPageWRDB)
            End Select

            Select Case WebProvider.ProviderType
                ' These source types, and WRDB below, show the parameter-group selector and refill
                ' it.
                Case clsWebProvider.enumProviderType.WQP, clsWebProvider.enumProviderType.ECHO,
                     clsWebProvider.enumProviderType.PCS, clsWebProvider.enumProviderType.Ncdc
                    tblParameterGroup.Visible = True
                    Await FillParameterGroupList()
                Case clsWebProvider.enumProviderType.WRDB
                    ' Restores the project and the table (default "Master") that FormClosing
                    ' saved. The provider is set up with them before the parameter groups are
                    ' loaded.
                    lstWRDBProjects.Text = GetSetting(REGAPP, Me.Name, lstWRDBProjects.Name)
                    lstWRDBTables.Text = GetSetting(REGAPP, Me.Name, lstWRDBTables.Name, "Master")
                    WebProvider.InitializeWRDB(lstWRDBProjects.Text, lstWRDBTables.Text)
                    tblParameterGroup.Visible = True
                    Await FillParameterGroupList()
                Case Else
                    tblParameterGroup.Visible = False
            End Select

            ' The label and network list are refreshed for every source that reaches this point.
            lblDataSource.Text = WebProvider.Description
            FillNetworkList()
        Catch ex As Exception
            frmError.ErrorMsg("", ex, Nothing)
        End Try
    End Sub

End Class
