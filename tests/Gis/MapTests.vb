Imports System.IO
Imports System.Reflection
Imports System.Threading
Imports Xunit
Imports DotSpatial.Controls
Imports DotSpatial.Data
Imports DotSpatial.Symbology
Imports NetTopologySuite.Geometries
Imports WRDB.Data
Imports WRDB.Gis

''' <summary>
''' The map window's jobs under Xvfb: a shapefile layer and selection by area, the .gis file round trip and the
''' station picker. Each test runs on an STA thread and pumps messages while the window's async start finishes.
''' </summary>
Public Class MapTests

    ''' <summary>
    ''' Mono's WinForms context posts every await continuation to one static control, made on the process's first UI
    ''' thread (which an earlier test may have ended): while a test runs it is pointed at a control of the test's thread;
    ''' the returned action puts the former one back.
    ''' </summary>
    Private Shared Function PostContinuationsHere() As Action
        Dim f = GetType(WindowsFormsSynchronizationContext).GetField("invoke_control", BindingFlags.Static Or BindingFlags.NonPublic)
        If f Is Nothing Then Return Sub() Return
        Dim former = f.GetValue(Nothing)
        Dim ctl As New Control
        ctl.CreateControl()
        Dim h = ctl.Handle
        f.SetValue(Nothing, ctl)
        Return Sub() f.SetValue(Nothing, former)
    End Function

    ''' <summary>Runs action on an STA thread; a message box or dialog (other than the map) that opens meanwhile is closed and fails the test (or goes into Shown, if given).</summary>
    Private Shared Sub RunSta(action As Action, Optional Shown As List(Of String) = Nothing)
        Dim err As Exception = Nothing
        Dim dialogs As List(Of String) = If(Shown, New List(Of String))
        Dim t As New Thread(Sub()
                                Dim restore = PostContinuationsHere()
                                ' the window's progress reports (a Progress made with the window) come back to this thread
                                SynchronizationContext.SetSynchronizationContext(New WindowsFormsSynchronizationContext)
                                Dim watch As New System.Windows.Forms.Timer With {.Interval = 500}
                                AddHandler watch.Tick, Sub()
                                                           For Each f In Application.OpenForms.Cast(Of Form).Where(Function(x) x.Modal AndAlso TypeOf x IsNot frmGIS).ToList
                                                               dialogs.Add(f.Text & ": " & String.Join(" ", f.Controls.Cast(Of Control).Select(Function(c) c.Text)))
                                                               f.Close()
                                                           Next
                                                       End Sub
                                watch.Start()
                                ' an exception the window's async handlers leave unhandled fails the test too
                                Dim onError As Threading.ThreadExceptionEventHandler = Sub(sender, e) dialogs.Add("Unhandled: " & e.Exception.ToString)
                                AddHandler Application.ThreadException, onError
                                Try
                                    action()
                                Catch ex As Exception
                                    err = ex
                                End Try
                                watch.Stop()
                                RemoveHandler Application.ThreadException, onError
                                restore()
                            End Sub)
        t.SetApartmentState(ApartmentState.STA)
        t.Start()
        t.Join()
        If err IsNot Nothing Then Throw New Exception(err.Message, err)
        If Shown Is Nothing Then Assert.Empty(dialogs)
    End Sub

    ''' <summary>Pumps messages until cond holds (or the time runs out); returns cond.</summary>
    Private Shared Function PumpUntil(cond As Func(Of Boolean), Optional seconds As Integer = 30) As Boolean
        Dim sw = Stopwatch.StartNew
        Do Until cond() OrElse sw.Elapsed.TotalSeconds > seconds
            Application.DoEvents()
            Thread.Sleep(20)
        Loop
        Return cond()
    End Function

    ''' <summary>Calls a private member of the window (the menus' workers) with the given arguments.</summary>
    Private Shared Function Invoke(gis As frmGIS, name As String, ParamArray args() As Object) As Object
        Dim m = GetType(frmGIS).GetMethods(BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).
            First(Function(x) x.Name = name AndAlso x.GetParameters.Length = args.Length AndAlso
                      x.GetParameters.Zip(args, Function(p, a) If(p.ParameterType.IsByRef, p.ParameterType.GetElementType, p.ParameterType).IsInstanceOfType(a)).All(Function(ok) ok))
        Return m.Invoke(gis, args)
    End Function

    Friend Shared Function TempDir() As String
        Dim d = Path.Combine(Path.GetTempPath, "wrdbgis_" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(d)
        Return d
    End Function

    ''' <summary>Three 1 x 1 squares with IDs A, B, C at x = 0, 2 and 4.</summary>
    Friend Shared Function WriteSquares(dir As String) As String
        Dim fs As New PolygonShapefile
        fs.DataTable.Columns.Add("ID", GetType(String))
        Dim gf = NetTopologySuite.NtsGeometryServices.Instance.CreateGeometryFactory
        For Each s In {Tuple.Create("A", 0.0), Tuple.Create("B", 2.0), Tuple.Create("C", 4.0)}
            Dim x = s.Item2
            Dim f = fs.AddFeature(gf.CreatePolygon({New Coordinate(x, 0), New Coordinate(x, 1), New Coordinate(x + 1, 1), New Coordinate(x + 1, 0), New Coordinate(x, 0)}))
            f.DataRow("ID") = s.Item1
        Next
        fs.Projection = DotSpatial.Projections.KnownCoordinateSystems.Geographic.World.WGS1984
        Dim file = Path.Combine(dir, "squares.shp")
        fs.SaveAs(file, True)
        Return file
    End Function

    ''' <summary>
    ''' True once the window's start has finished: frmGIS_Shown disables the menus before its first await and enables
    ''' them at its end (this handler runs after the window's own).
    ''' </summary>
    Private Shared Function Started(gis As frmGIS) As Func(Of Boolean)
        Dim shown = False
        AddHandler gis.Shown, Sub() shown = True
        Return Function() shown AndAlso gis.mnuMain.Enabled
    End Function

    ''' <summary>A map window in Animate mode (the program's start) once its start-up has finished.</summary>
    Private Shared Function OpenMap() As frmGIS
        Dim gis As New frmGIS(frmGIS.enumMode.Animate, Nothing, "")
        Dim isStarted = Started(gis)
        gis.Show()
        Assert.True(PumpUntil(isStarted))
        Return gis
    End Function

    <Fact>
    Public Sub ShapefileLayer_IsLoadedAndItsShapesSelectedByArea()
        Dim dir = TempDir()
        RunSta(Sub()
                   Dim file = WriteSquares(dir)
                   Dim gis = OpenMap()
                   Try
                       Assert.True(gis.AddLayer(file, , True))
                       Dim lyr = CType(gis.GetLayer(file), FeatureLayer)
                       Assert.Equal(3, lyr.DataSet.Features.Count)
                       gis.GISMap.Layers.SelectedLayer = CType(lyr, IMapLayer)

                       ' an area over squares A and B (0..3 x 0..1, drawn as a polygon)
                       Dim area As New Feature(FeatureType.Polygon, {New Coordinate(-0.5, -0.5), New Coordinate(-0.5, 1.5), New Coordinate(2.5, 1.5), New Coordinate(2.5, -0.5), New Coordinate(-0.5, -0.5)})
                       Invoke(gis, "SelectByPoly", area)

                       Dim ids = lyr.Selection.Cast(Of Integer).Select(Function(i) CStr(lyr.DataSet.DataTable.Rows(i)("ID"))).OrderBy(Function(s) s).ToList
                       Assert.Equal({"A", "B"}, ids)
                   Finally
                       gis.Close()
                   End Try
               End Sub)
    End Sub

    ''' <summary>
    ''' Moving the mouse over a square shows its fields; a square without its linkage value to the animated data gives an
    ''' error, and the next move still shows the square under it.
    ''' </summary>
    <Fact>
    Public Sub MouseMove_ShowsTheShapeUnderIt_AfterAnError()
        Dim dir = TempDir()
        Dim Shown As New List(Of String)
        RunSta(Sub()
                   Dim gis = OpenMap()
                   Try
                       Assert.True(gis.AddLayer(WriteSquares(dir), , True))
                       Dim lyr = CType(gis.GetLayer("squares"), FeatureLayer)
                       gis.GISMap.Layers.SelectedLayer = CType(lyr, IMapLayer)
                       gis.GISMap.ZoomToMaxExtent()
                       lyr.DataSet.DataTable.Rows(1)("ID") = DBNull.Value
                       gis.AnimationInfo.DataLayerName = lyr.LegendText
                       gis.AnimationInfo.DataAttribute = "ID"
                       gis.AnimationInfo.CurrentResults = New Dictionary(Of String, Single)
                       Dim move = Sub(x As Double)
                                      Dim p = gis.GISMap.ProjToPixel(New Coordinate(x, 0.5))
                                      GetType(frmGIS).GetMethod("GISMap_MouseMove", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(gis, {gis.GISMap, New MouseEventArgs(MouseButtons.None, 0, p.X, p.Y, 0)})
                                  End Sub
                       move(2.5)
                       Assert.Single(Shown)
                       move(0.5)
                       Assert.Contains("ID: A", gis.txtInfo.Text)
                       lyr.DataSet.DataTable.Rows(1)("ID") = "B"
                   Finally
                       gis.Close()
                   End Try
               End Sub, Shown)
    End Sub

    ''' <summary>Moving the mouse over a raster shows the value of the cell under it, on each side of the cell's centre.</summary>
    <Fact>
    Public Sub MouseMove_ShowsTheRasterCellUnderIt()
        Dim dir = TempDir()
        RunSta(Sub()
                   Dim gis = OpenMap()
                   Try
                       ' 2 x 2 cells of 1 x 1 over 0..2: the top row holds 1 and 2, the bottom row 3 and 4
                       Dim r As New Raster(2, 2) With {.Projection = DotSpatial.Projections.KnownCoordinateSystems.Geographic.World.WGS1984}
                       r.Value(0, 0) = 1 : r.Value(0, 1) = 2 : r.Value(1, 0) = 3 : r.Value(1, 1) = 4
                       r.SaveAs(Path.Combine(dir, "grid.bgd"))
                       Assert.True(gis.AddLayer(Path.Combine(dir, "grid.bgd"), , True))
                       gis.GISMap.Layers.SelectedLayer = CType(gis.GetLayer("grid"), IMapLayer)
                       gis.GISMap.ZoomToMaxExtent()
                       Dim valueAt = Function(x As Double, y As Double) As String
                                         Dim p = gis.GISMap.ProjToPixel(New Coordinate(x, y))
                                         GetType(frmGIS).GetMethod("GISMap_MouseMove", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(gis, {gis.GISMap, New MouseEventArgs(MouseButtons.None, 0, p.X, p.Y, 0)})
                                         Return gis.txtInfo.Text
                                     End Function
                       For Each d In {0.3, 0.7}
                           Assert.Contains("Raster value: 3.000", valueAt(d, d))
                           Assert.Contains("Raster value: 2.000", valueAt(1 + d, 1 + d))
                           Assert.Contains("Raster value: 1.000", valueAt(d, 1 + d))
                       Next
                   Finally
                       gis.Close()
                   End Try
               End Sub)
    End Sub

    ''' <summary>Reset puts the options' defaults back, the label's vertical offset among them, and leaves it to edit.</summary>
    <Fact>
    Public Sub Options_ResetRestoresTheLabelOffset()
        RunSta(Sub()
                   Dim gis = OpenMap()
                   Try
                       Using opt As New frmGISOptions
                           opt.Show(gis)
                           opt.udYOffset.Value = 20
                           opt.btnReset.PerformClick()
                           Assert.Equal(8D, opt.udYOffset.Value)
                           Assert.True(opt.udYOffset.Visible)
                       End Using
                   Finally
                       gis.Close()
                   End Try
               End Sub)
    End Sub

    <Fact>
    Public Sub GisFile_SavedAndLoadedRoundTrip()
        Dim dir = TempDir()
        Dim gisFile = Path.Combine(dir, "map.gis")
        RunSta(Sub()
                   Dim file = WriteSquares(dir)
                   Dim gis = OpenMap()
                   Try
                       Assert.True(gis.AddLayer(file, , True))
                       gis.GetLayer(file).LegendText = "My squares"
                       Assert.True(CBool(Invoke(gis, "SettingsSave", gisFile, False)))
                   Finally
                       gis.Close()
                   End Try
                   Assert.True(IO.File.Exists(gisFile))

                   Dim gis2 = OpenMap()
                   Try
                       Dim t = CType(Invoke(gis2, "SettingsLoadAsync", gisFile, True, gis2.prog, CancellationToken.None), Task)
                       Assert.True(PumpUntil(Function() t.IsCompleted))
                       If t.IsFaulted Then Throw t.Exception
                       Dim lyr = TryCast(gis2.GetLayer("My squares"), FeatureLayer)
                       Assert.NotNull(lyr)
                       Assert.Equal(3, lyr.DataSet.Features.Count)
                       Assert.Equal(Path.GetFullPath(file), Path.GetFullPath(lyr.DataSet.Filename))
                   Finally
                       gis2.Close()
                   End Try
               End Sub)
    End Sub

    <Fact>
    Public Sub GisFile_NestedGroupLoadsInsideItsParentGroup()
        Dim dir = TempDir()
        Dim gisFile = Path.Combine(dir, "groups.gis")
        RunSta(Sub()
                   Dim file = WriteSquares(dir)
                   Dim gis = OpenMap()
                   Try
                       Dim outer As New MapGroup With {.LegendText = "Outer"}
                       gis.GISMap.Layers.Add(outer)
                       Dim inner As New MapGroup With {.LegendText = "Inner"}
                       outer.Layers.Add(inner)
                       inner.Layers.Add(file)
                       Assert.True(CBool(Invoke(gis, "SettingsSave", gisFile, False)))
                   Finally
                       gis.Close()
                   End Try

                   Dim gis2 = OpenMap()
                   Try
                       Dim t = CType(Invoke(gis2, "SettingsLoadAsync", gisFile, True, gis2.prog, CancellationToken.None), Task)
                       Assert.True(PumpUntil(Function() t.IsCompleted))
                       If t.IsFaulted Then Throw t.Exception
                       Dim top = gis2.GISMap.Layers.OfType(Of IMapGroup).Select(Function(g) g.LegendText).ToList
                       Assert.Equal({"Outer"}, top)
                       Dim outer2 = gis2.GISMap.Layers.OfType(Of IMapGroup).First
                       Assert.Equal({"Inner"}, outer2.Layers.OfType(Of IMapGroup).Select(Function(g) g.LegendText).ToList)
                   Finally
                       gis2.Close()
                   End Try
               End Sub)
    End Sub

    ''' <summary>A layer added to a new map keeps its own projection, so that a basemap (Web Mercator) reprojects it, and the map saved so opens again in Web Mercator, with its basemap.</summary>
    <Fact>
    Public Sub Basemap_ReprojectsTheLayers_AndASavedMapOpensWithThem()
        Dim dir = TempDir()
        Dim gisFile = Path.Combine(dir, "basemap.gis")
        Dim port = WebMapTests.FreePort()
        Dim exe = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "bin", "TileServer.exe"))
        Dim settings = CType(GetType(WRDB.Webmap.clsWebMap).Assembly.GetType("WRDB.Webmap.My.MySettings").GetProperty("Default").GetValue(Nothing), Configuration.ApplicationSettingsBase)
        Dim List = settings("List")
        Using server = Process.Start(New ProcessStartInfo("mono", $"""{exe}"" {port}") With {.UseShellExecute = False, .RedirectStandardOutput = True})
            Try
                Assert.StartsWith("Listening", server.StandardOutput.ReadLine())
                settings("List") = New Specialized.StringCollection From {$"Local Tiles,http://127.0.0.1:{port}/{{zoom}}/{{x}}/{{y}}.png,18"}
                Const East As Double = 556597.45     ' square C's east side, 5 degrees, in Web Mercator metres
                RunSta(Sub()
                           Dim file = WriteSquares(dir)
                           Dim gis = OpenMap()
                           Try
                               Assert.True(gis.AddLayer(file, , True))
                               gis.SetBasemap("Local Tiles")
                               Assert.True(PumpUntil(Function() gis.GetLayer("Online Basemap") IsNot Nothing))
                               Assert.Equal(East, gis.GetLayer(file).Extent.MaxX, 0)
                               Assert.Same(gis.GetLayer(file), gis.GetLayer(CType(CType(gis.GetLayer(file), FeatureLayer).DataSet, FeatureSet)))     ' found by its data set past the basemap's image layer
                               Assert.True(CBool(Invoke(gis, "SettingsSave", gisFile, False)))
                           Finally
                               gis.Close()
                           End Try

                           ' the map window started on the file (WRDBGis.exe's argument)
                           Dim gis2 As New frmGIS(frmGIS.enumMode.Animate, Nothing, gisFile)
                           Dim isStarted = Started(gis2)
                           gis2.Show()
                           Try
                               Assert.True(PumpUntil(isStarted))
                               Assert.False(gis2.GISMap.Projection.IsLatLon)
                               Assert.Equal(East, gis2.GetLayer(file).Extent.MaxX, 0)
                               Assert.True(gis2.GISMap.ViewExtents.MaxX > 1000, gis2.GISMap.ViewExtents.ToString)     ' the view saved in metres too
                               Assert.True(PumpUntil(Function() gis2.GetLayer("Online Basemap") IsNot Nothing))     ' the basemap saved opens again
                               Assert.Equal("Local Tiles", gis2.cboLayerBasemap.Text)
                               Assert.DoesNotContain(gis2.GISMap.GetAllLayers, Function(l) l.LegendText = "")     ' and no empty group for it
                           Finally
                               gis2.Close()
                           End Try
                       End Sub)
            Finally
                settings("List") = List
                server.Kill()
            End Try
        End Using
    End Sub

    ''' <summary>Drags a selection rectangle over the map between two map coordinates (select mode).</summary>
    Private Shared Sub DragSelect(map As Map, c1 As Coordinate, c2 As Coordinate)
        Dim p1 = map.ProjToPixel(c1), p2 = map.ProjToPixel(c2)
        Dim flags = BindingFlags.Instance Or BindingFlags.NonPublic
        Dim down = GetType(Map).GetMethod("OnMouseDown", flags, Nothing, {GetType(MouseEventArgs)}, Nothing)
        Dim up = GetType(Map).GetMethod("OnMouseUp", flags, Nothing, {GetType(MouseEventArgs)}, Nothing)
        down.Invoke(map, {New MouseEventArgs(MouseButtons.Left, 1, p1.X, p1.Y, 0)})
        up.Invoke(map, {New MouseEventArgs(MouseButtons.Left, 1, p2.X, p2.Y, 0)})
    End Sub

    <Fact>
    Public Sub StationPicker_ReturnsTheStationsSelectedOnTheMap()
        Dim fn As String = Path.Combine(Path.GetTempPath, $"wrdbgis_{Guid.NewGuid:N}.sdb")
        Try
            Using Project As New clsProject
                Assert.True(Project.CreateTempProject(clsDB.enumDBType.SQLite, fn))
                Project.SchemaVersion = clsProject.enumSchemaVersion.WRDB_8
                Assert.True(Project.DB.CreateDatabase(""))
                Assert.True(Project.CreateTable(clsProject.enumTableTypes.Stations))
                Assert.True(Project.CreateTable(clsProject.enumTableTypes.Working, "Data1"))
                Using cn = Project.DB.CreateConnection()
                    cn.Open()
                    For Each s In {Tuple.Create("S1", 33.0, -84.0), Tuple.Create("S2", 33.2, -84.2), Tuple.Create("S3", 35.0, -80.0)}
                        Using cmd = Project.DB.CreateCommand($"INSERT INTO {Project.FullTableName(clsProject.enumTableTypes.Stations)} (Station_ID, Station_Name, Station_Type, Latitude, Longitude) VALUES (@id, @name, 'River', @lat, @lon)", cn)
                            For Each p In {Tuple.Create("@id", CObj(s.Item1)), Tuple.Create("@name", CObj("Station " & s.Item1)), Tuple.Create("@lat", CObj(s.Item2)), Tuple.Create("@lon", CObj(s.Item3))}
                                Dim prm = cmd.CreateParameter
                                prm.ParameterName = p.Item1
                                prm.Value = p.Item2
                                cmd.Parameters.Add(prm)
                            Next
                            Assert.Equal(1, cmd.ExecuteNonQuery)
                        End Using
                    Next
                End Using
                Dim tbl As New clsWRDBTable(Project, "Data1")
                For Each id In {"S1", "S2", "S3"}
                    Assert.True(tbl.InsertRecord(New clsDataRecord(id, New Date(2020, 1, 2), "DO", 5.5F)))
                Next
                tbl.EndTransaction(clsWRDBTable.enumEndTransaction.Commit)
                tbl.Close()

                Dim picked As List(Of String) = Nothing
                RunSta(Sub()
                           ' the picker as the main window opens it (frmRanges, frmQuery)
                           Using gis As New frmGIS(Project, "Data1", "", frmGIS.enumMode.Selection, New List(Of String), "")
                               Dim tmr As New System.Windows.Forms.Timer With {.Interval = 200}
                               Dim sw = Stopwatch.StartNew
                               Dim isStarted = Started(gis)
                               AddHandler tmr.Tick, Sub()
                                                        If sw.Elapsed.TotalSeconds > 30 Then tmr.Stop() : gis.DialogResult = DialogResult.Cancel
                                                        If Not isStarted() Then Exit Sub
                                                        tmr.Stop()
                                                        Try
                                                        Dim sta = CType(gis.GetLayer("WRDB Stations"), FeatureLayer)
                                                        ' a rectangle around S1 and S2, not S3
                                                        Dim pts = sta.DataSet.Features.Where(Function(f) CStr(f.DataRow("Station_ID")) <> "S3").Select(Function(f) f.Geometry.Coordinate).ToList
                                                        Dim env As New Envelope(pts(0))
                                                        env.ExpandToInclude(pts(1))
                                                        DragSelect(gis.GISMap, New Coordinate(env.MinX - 0.01, env.MinY - 0.01), New Coordinate(env.MaxX + 0.01, env.MaxY + 0.01))
                                                        gis.btnSelect.PerformClick()
                                                        Finally
                                                            If gis.DialogResult = DialogResult.None Then gis.DialogResult = DialogResult.Cancel
                                                        End Try
                                                    End Sub
                               tmr.Start()
                               If gis.ShowDialog() = DialogResult.OK Then picked = gis.SelectedStations
                           End Using
                       End Sub)
                Assert.Equal({"S1", "S2"}, picked)
            End Using
        Finally
            GraphJobTests.DeleteProject(fn)
        End Try
    End Sub

    ''' <summary>
    ''' Animate Data Files on the squares (WRDB's File > Display Tools): once DO is picked, and again once a file of another range is
    ''' opened and DO picked, the legend lists the layer's current classes under it, each in its exact colour.
    ''' </summary>
    <Fact>
    Public Sub AnimateDataFile_LegendListsTheLayersClassesInTheirColours()
        MapJobTests.SetGisRepository()
        Dim Dir = TempDir()
        MainWindow.Run("MapLegend", Async Function(f As frmMain)
                                        MainWindow.Click(f.mnuFileGISAnimate)
                                        Dim gis = Await MapJobTests.MapShown()
                                        Assert.True(gis.AddLayer(WriteSquares(Dir), , True))
                                        Dim lyr = CType(gis.GetLayer("squares"), FeatureLayer)
                                        ' each class as the legend lists it (text and the colour of its square) and as the layer has it
                                        Dim Listed = Function() gis.GISLegend.Nodes.Cast(Of TreeNode).First(Function(n) n.Tag Is lyr).Nodes.Cast(Of TreeNode).Select(Function(n) $"{n.Text} {CType(gis.GISLegend.ImageList.Images(n.ImageKey), Bitmap).GetPixel(8, 8).ToArgb:X8}").ToList
                                        Dim Classes = Function() lyr.Symbology.GetCategories.Where(Function(c) c.LegendItemVisible).Select(Function(c) $"{c.LegendText} {c.GetColor.ToArgb:X8}").ToList
                                        For Each Low In {3.5, 20.5}
                                            Dim DataFile = Path.Combine(Dir, $"do{Low}.txt")
                                            File.WriteAllLines(DataFile, {$"Station_ID{vbTab}Date_Time{vbTab}DO"}.Concat(From s In {("A", 4), ("B", 2), ("C", 0)}, d In {0, 1} Select $"{s.Item1}{vbTab}2020-01-0{d + 1} 00:00{vbTab}{Low + s.Item2 + d}"))
                                            MainWindow.AnswerFile(DataFile)
                                            MainWindow.Answer(Of frmSelectLayer)(Sub(d) d.OK_Button.PerformClick())
                                            MainWindow.Click(gis.mnuDataOpen)
                                            Await MainWindow.Until(Function() gis.cboVariable.Items.Contains("DO"), 20)
                                            MapJobTests.Pick(gis.cboVariable, "DO")
                                            Await MainWindow.Until(Function() gis.tblSelect.Enabled AndAlso If(Classes().FirstOrDefault, "").StartsWith($"{Low:0.00}-"), 20)
                                            Assert.Equal(Classes(), Listed())
                                        Next
                                        MapJobTests.Pick(gis.cboVariable, "None")     ' (one colour: no classes)
                                        Await MainWindow.Until(Function() gis.tblSelect.Enabled AndAlso Not Classes().Any, 20)
                                        Assert.Empty(Listed())
                                        gis.Close()
                                        Await MainWindow.Until(Function() MainWindow.OpenForm(Of frmGIS)() Is Nothing, 20)
                                    End Function, 120)
    End Sub

End Class
