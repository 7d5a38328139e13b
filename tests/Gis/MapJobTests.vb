Imports System.IO
Imports DotSpatial.Controls
Imports DotSpatial.Data
Imports NetTopologySuite.Geometries
Imports DotSpatial.Symbology
Imports WRDB.Data
Imports WRDB.Gis
Imports Xunit

''' <summary>The main window's map jobs (Maps menu, File > Display Tools) open the map window with its layers.</summary>
Public Class MapJobTests

    ''' <summary>Support tables and three stations with coordinates; the first two have data in Working table W1.</summary>
    Friend Shared Sub AddStationsAndData()
        With modWRDB.Project
            Assert.True(.CreateAllSupportTables())
            Assert.True(.CreateTable(clsProject.enumTableTypes.Working, "W1"))
            For Each s In {("S1", 33.7, -84.4), ("S2", 33.9, -84.1), ("S3", 34.2, -83.8)}
                .DB.ExecuteNonQuery($"INSERT INTO {.FullTableName(clsProject.enumTableTypes.Stations)} (Station_ID, Station_Name, Station_Type, Latitude, Longitude) VALUES ('{s.Item1}', 'Station {s.Item1}', 'Stream', {s.Item2}, {s.Item3})")
            Next
            For Each d In {("S1", 5.0), ("S1", 7.0), ("S2", 9.0)}
                .DB.ExecuteNonQuery($"INSERT INTO {.FullTableName("W1")} (Station_ID, Date_Time, PCode, Result) VALUES ('{d.Item1}', '2020-01-0{CInt(d.Item2)} 12:00:00', 'TEMP', {d.Item2})")
            Next
        End With
    End Sub

    ''' <summary>
    ''' The map jobs first fetch "GIS Files.zip" from the update repository (Preferences > Update Repository): here an empty
    ''' local folder, so the program offers to browse for the file and the harness declines (no network wait).
    ''' </summary>
    Friend Shared Sub SetGisRepository()
        Dim Repo = Path.Combine(Path.GetTempPath, $"wrdbrepo_{Guid.NewGuid:N}")
        Directory.CreateDirectory(Repo)
        ' a path without "/" is a folder to the program (Windows form; MONO_IOMAP maps it)
        clsApplicationSettings.SetKey(modSettings.enumKey.RepositoryLocation, Repo.Replace("/", "\"))
        clsApplicationSettings.SetKey(modSettings.enumKey.RepositoryCheck, "False")
    End Sub

    ''' <summary>The map window once its start has finished (frmGIS_Shown activates select/pan, then enables its menus).</summary>
    Friend Shared Async Function MapShown() As Task(Of frmGIS)
        Dim Started = Function(g As frmGIS) g IsNot Nothing AndAlso g.GISMap.MapFunctions.OfType(Of MapFunctionSelectPan).Any AndAlso g.mnuMain.Enabled
        Await MainWindow.Until(Function() Started(MainWindow.OpenForm(Of frmGIS)()), 20)
        Return MainWindow.OpenForm(Of frmGIS)()
    End Function

    ''' <summary>Opens Working table W1 (File > Open Working) and selects all its records (Select > All), as a user does before mapping data.</summary>
    Friend Shared Async Function OpenAndSelectAll(f As frmMain) As Task
        MainWindow.Answer(Of frmOpen)(Sub(d)
                                          d.lstTables.SelectedItem = "W1"
                                          d.btnOK.PerformClick()
                                      End Sub)
        MainWindow.Click(f.mnuFileOpenWorking)
        Await MainWindow.Until(Function() modWRDB.ActiveTableName() = "W1", 20)
        MainWindow.Click(f.mnuSelectAll)
        Await MainWindow.Until(Function() CInt(clsApplicationSettings.GetKey(modSettings.enumKey.ActiveTableSelectCount, "0")) = 3, 20)
    End Function

    ''' <summary>Closes the map window and waits until it is gone.</summary>
    Private Shared Async Function CloseMap(gis As frmGIS) As Task
        gis.Close()
        Await MainWindow.Until(Function() MainWindow.OpenForm(Of frmGIS)() Is Nothing, 20)
    End Function

    ''' <summary>
    ''' The map jobs one after another in one run of the main window: Maps > Empty Map (a map saved there), Maps > Show
    ''' Stations, File > Display Tools > Animate Data Files, Maps > Open Map > (the map saved), and Maps > Points on the
    ''' selected data.
    ''' </summary>
    <Fact>
    Public Sub MapJobs_OpenTheMapWindowWithTheirLayers()
        SetGisRepository()
        Dim Dir = MapTests.TempDir()
        Dim Shp = MapTests.WriteSquares(Dir)
        Dim GisFile = Path.Combine(Dir, "Squares.gis")
        MainWindow.Run("MapJobs", Async Function(f As frmMain)
                                      AddStationsAndData()

                                      MainWindow.Click(f.mnuGISEmpty)
                                      Dim gis = Await MapShown()
                                      Assert.Empty(gis.GISMap.Layers)
                                      ' the squares, saved with the map window's File > Save GIS As
                                      Assert.True(gis.AddLayer(Shp, , True))
                                      MainWindow.AnswerFile(GisFile)
                                      MainWindow.Click(gis.mnuFileSaveGroupAs)
                                      Await MainWindow.Until(Function() File.Exists(GisFile), 20)
                                      Await CloseMap(gis)

                                      ' all stations with coordinates
                                      MainWindow.Click(f.mnuGISStations)
                                      gis = Await MapShown()
                                      Dim lyr = CType(gis.GISMap.Layers.First(Function(l) l.LegendText = "WRDB Stations"), FeatureLayer)
                                      Assert.Equal(3, lyr.DataSet.Features.Count)
                                      Await CloseMap(gis)

                                      MainWindow.Click(f.mnuFileGISAnimate)
                                      gis = Await MapShown()
                                      Assert.Equal(frmGIS.enumMode.Animate, gis.Mode)
                                      Assert.True(gis.tbDataTable.Available)
                                      Await CloseMap(gis)

                                      ' the map saved, on Maps > Open Map's recent list
                                      f.mnuGIS.ShowDropDown()
                                      Dim Recent = f.mnuGISOpen.DropDownItems.Cast(Of ToolStripItem).FirstOrDefault(Function(i) GisFile.Equals(i.Tag))
                                      f.mnuGIS.HideDropDown()
                                      Assert.NotNull(Recent)
                                      MainWindow.Click(Recent)
                                      gis = Await MapShown()
                                      lyr = CType(gis.GISMap.Layers.First(Function(l) l.LegendText = "squares"), FeatureLayer)
                                      Assert.Equal(3, lyr.DataSet.Features.Count)
                                      Await CloseMap(gis)

                                      ' the selected data as points: the stations that have data
                                      Await OpenAndSelectAll(f)
                                      MainWindow.Answer(Of WRDB.Controls.frmSelectOption)(Sub(d) CType(d.Controls.Find("btn1", True)(0), Button).PerformClick())   ' Confirm Selection: continue
                                      MainWindow.Click(f.mnuGISPnts)
                                      gis = Await MapShown()
                                      lyr = CType(gis.GISMap.Layers.First(Function(l) l.LegendText = "WRDB Stations"), FeatureLayer)
                                      Assert.Equal({"S1", "S2"}, lyr.DataSet.Features.Select(Function(x) CStr(x.DataRow("Station_ID"))).OrderBy(Function(x) x))
                                      Await CloseMap(gis)
                                  End Function, 120)
    End Sub

    ''' <summary>
    ''' File > Display Tools > Animate Data Files with the squares and a data file of DO records written in Dir (Data > Open,
    ''' linked by the squares' IDs), DO picked in the Variable box: the map window once it shows the file's first date.
    ''' </summary>
    Private Shared Async Function AnimateDO(f As frmMain, Dir As String, Records As IEnumerable(Of String)) As Task(Of frmGIS)
        Dim DataFile = Path.Combine(Dir, "do.txt")
        File.WriteAllLines(DataFile, {$"Station_ID{vbTab}Date_Time{vbTab}DO"}.Concat(Records))
        MainWindow.Click(f.mnuFileGISAnimate)
        Dim gis = Await MapShown()
        Assert.True(gis.AddLayer(MapTests.WriteSquares(Dir), , True))
        MainWindow.AnswerFile(DataFile)
        MainWindow.Answer(Of frmSelectLayer)(Sub(d) d.OK_Button.PerformClick())
        MainWindow.Click(gis.mnuDataOpen)
        Await MainWindow.Until(Function() gis.cboVariable.Items.Contains("DO"), 20)
        Pick(gis.cboVariable, "DO")
        Await MainWindow.Until(Function() gis.tblSelect.Enabled AndAlso gis.lblAnim.Text.StartsWith("01/01/2020"), 20)
        Return gis
    End Function

    ''' <summary>Picks Item in box Cbo as the user does (the pick, then its commit).</summary>
    Friend Shared Sub Pick(Cbo As ComboBox, Item As String)
        Cbo.SelectedItem = Item
        GetType(ComboBox).GetMethod("OnSelectionChangeCommitted", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(Cbo, {EventArgs.Empty})
    End Sub

    ''' <summary>The squares' results on the map (the Result attribute that the frame writes), A to C.</summary>
    Private Shared Function Results(gis As frmGIS) As Double()
        Return CType(gis.GetLayer("squares"), FeatureLayer).DataSet.Features.Select(Function(x) CDbl(x.DataRow("Result"))).ToArray
    End Function

    ''' <summary>
    ''' File > Display Tools > Animate Data Files with the squares and a data file of three days: the variable picked colours each
    ''' square by its first day's value (not the mean of that day and the next), on a legend that spans the file's values;
    ''' File > Save Movie then saves a frame a day.
    ''' </summary>
    <Fact>
    Public Sub AnimateDataFile_ColoursThePolygonsByTheFilesValues()
        SetGisRepository()
        Dim Dir = MapTests.TempDir()
        MainWindow.Run("MapAnimate", Async Function(f As frmMain)
                                         Dim gis = Await AnimateDO(f, Dir, From s In {("A", 7.5), ("B", 5.5), ("C", 3.5)}, d In {0, 1, 2}
                                                                           Select $"{s.Item1}{vbTab}2020-01-0{d + 1} 00:00{vbTab}{s.Item2 + d / 4}")
                                         Assert.Equal({7.5, 5.5, 3.5}, Results(gis))
                                         Dim lyr = CType(gis.GetLayer("squares"), MapPolygonLayer)
                                         Dim Legend = lyr.Symbology.GetCategories.Select(Function(c) c.LegendText).ToList
                                         Assert.StartsWith("3.50-", Legend.First)
                                         Assert.EndsWith("-8.00", Legend(Legend.Count - 2))     ' (the last: "Out of range")
                                         Dim Classes = lyr.CategoryOfFeatures.Select(Function(c) c?.LegendText).ToList
                                         Assert.Equal(3, Classes.Distinct.Count)
                                         Assert.DoesNotContain("Out of range", Classes)
                                         ' File > Save Movie: a frame a date
                                         MainWindow.AnswerFile(Path.Combine(Dir, "do.avi"))
                                         MainWindow.Click(gis.mnuFileMovie)
                                         Await MainWindow.Until(Function() gis.StatusText.Text.Contains("frames saved"), 60)
                                         Assert.StartsWith("3 frames saved", gis.StatusText.Text)
                                         Await CloseMap(gis)
                                     End Function, 120)
    End Sub

    ''' <summary>
    ''' Animate Data Files with a data file sorted by date (three days at 08:00) and Data > Aggregation > Day: the trackbar steps
    ''' a day a frame, so File > Save Movie ends on the last day, showing that day's values.
    ''' </summary>
    <Fact>
    Public Sub AnimateDataFile_AggregatedByDay_StepsADayAFrame()
        SetGisRepository()
        Dim Dir = MapTests.TempDir()
        MainWindow.Run("MapAnimateDay", Async Function(f As frmMain)
                                            Dim gis = Await AnimateDO(f, Dir, From d In {0, 1, 2}, s In {("A", 7.0), ("B", 5.0), ("C", 3.0)}
                                                                              Select $"{s.Item1}{vbTab}2020-01-0{d + 1} 08:00{vbTab}{s.Item2 + d}")
                                            MainWindow.Click(gis.mnuAggregateDay)
                                            Await MainWindow.Until(Function() Not gis.Cancellation.IsTaskRunning AndAlso gis.lblAnim.Text = "01/01/2020 00:00", 20)
                                            MainWindow.AnswerFile(Path.Combine(Dir, "do.avi"))
                                            MainWindow.Click(gis.mnuFileMovie)
                                            Await MainWindow.Until(Function() gis.StatusText.Text.Contains("frames saved"), 60)
                                            Assert.StartsWith("3 frames saved", gis.StatusText.Text)
                                            Assert.Equal("01/03/2020 00:00", gis.lblAnim.Text)
                                            Assert.Equal({9.0, 7.0, 5.0}, Results(gis))
                                            Await CloseMap(gis)
                                        End Function, 120)
    End Sub

    ''' <summary>
    ''' Animate Data Files with three readings a day for three days and Day picked in the animation strip's Aggregation box: as with
    ''' Data > Aggregation > Day, the map steps a day a frame from the first day, each showing that day's means.
    ''' </summary>
    <Fact>
    Public Sub AnimateDataFile_AggregationBoxDay_ShowsEachDaysMeans()
        SetGisRepository()
        Dim Dir = MapTests.TempDir()
        MainWindow.Run("MapAnimateBox", Async Function(f As frmMain)
                                            Dim gis = Await AnimateDO(f, Dir, From d In {0, 1, 2}, h In {6, 12, 18}, s In {("A", 7.0), ("B", 5.0), ("C", 3.0)}
                                                                              Select $"{s.Item1}{vbTab}2020-01-0{d + 1} {h:00}:00{vbTab}{s.Item2 + d + (h - 12) / 6}")
                                            Pick(gis.cboAggregation, "Day")
                                            Await MainWindow.Until(Function() Not gis.Cancellation.IsTaskRunning AndAlso gis.lblAnim.Text = "01/01/2020 00:00", 20)
                                            Assert.Equal({7.0, 5.0, 3.0}, Results(gis))
                                            MainWindow.Click(gis.tbAnimEnd)
                                            Await MainWindow.Until(Function() Not gis.Cancellation.IsTaskRunning AndAlso gis.lblAnim.Text = "01/03/2020 00:00", 20)
                                            Assert.Equal({9.0, 7.0, 5.0}, Results(gis))
                                            Await CloseMap(gis)
                                        End Function, 120)
    End Sub

    ''' <summary>
    ''' Animate Data Files with two days, Day picked in the animation strip's Aggregation box, then Period of Record: the map shows
    ''' the whole file's means, not only the day that the Day frame showed.
    ''' </summary>
    <Fact>
    Public Sub AnimateDataFile_AggregationBoxPeriodOfRecordAfterDay_ShowsTheWholeFilesMeans()
        SetGisRepository()
        Dim Dir = MapTests.TempDir()
        MainWindow.Run("MapAnimatePOR", Async Function(f As frmMain)
                                            Dim gis = Await AnimateDO(f, Dir, From d In {0, 1}, s In {("A", 7.0), ("B", 5.0), ("C", 3.0)}
                                                                              Select $"{s.Item1}{vbTab}2020-01-0{d + 1} 08:00{vbTab}{s.Item2 + 2 * d}")
                                            Pick(gis.cboAggregation, "Day")
                                            Await MainWindow.Until(Function() Not gis.Cancellation.IsTaskRunning AndAlso gis.lblAnim.Text = "01/01/2020 00:00", 20)
                                            Pick(gis.cboAggregation, "Period of Record")
                                            Await MainWindow.Until(Function() Not gis.Cancellation.IsTaskRunning AndAlso gis.tblSelect.Enabled, 20)
                                            Assert.Equal({8.0, 6.0, 4.0}, Results(gis))
                                            Await CloseMap(gis)
                                        End Function, 120)
    End Sub

    ''' <summary>
    ''' File > Save Movie at the speed Fastest (on the map, a frame as soon as it is drawn) and at Slowest: the movie shows each of its
    ''' three frames for the graph window's fastest time (125 ms), or for the speed's own (801 ms).
    ''' </summary>
    <Fact>
    Public Sub SaveMovie_FramesLastTheSpeedsTime()
        SetGisRepository()
        Dim Dir = MapTests.TempDir()
        MainWindow.Run("MapMovieSpeed", Async Function(f As frmMain)
                                            Dim gis = Await AnimateDO(f, Dir, From d In {1, 2, 3} Select $"A{vbTab}2020-01-0{d} 00:00{vbTab}{d}")
                                            For Each Speed In {gis.FastestToolStripMenuItem, gis.SlowestToolStripMenuItem}
                                                Dim Movie = Path.Combine(Dir, $"{Speed.Text}.avi")
                                                MainWindow.Click(Speed)
                                                MainWindow.AnswerFile(Movie)
                                                MainWindow.Click(gis.mnuFileMovie)
                                                Await MainWindow.Until(Function() gis.StatusText.Text.Contains($"saved in {Speed.Text}"), 60)
                                                Dim Probe = Process.Start(New ProcessStartInfo("ffprobe", $"-v error -show_entries stream=nb_frames:format=duration -of default=nw=1:nk=1 ""{Movie}""") With {.UseShellExecute = False, .RedirectStandardOutput = True})
                                                Assert.Equal({3, If(Speed Is gis.FastestToolStripMenuItem, 0.375, 2.403)}, Probe.StandardOutput.ReadToEnd.Split({vbLf}, StringSplitOptions.RemoveEmptyEntries).Select(Function(x) Val(x)))
                                            Next
                                            Await CloseMap(gis)
                                        End Function, 120)
    End Sub

    ''' <summary>The map window's File > Save Movie: each frame is the map as it is shown, from its left edge (square A) to its bottom.</summary>
    <Fact>
    Public Sub SaveMovie_FramesShowTheWholeMap()
        SetGisRepository()
        Dim Dir = MapTests.TempDir()
        Dim Shp = MapTests.WriteSquares(Dir)
        Dim Movie = Path.Combine(Dir, "squares.avi")
        MainWindow.Run("MapMovie", Async Function(f As frmMain)
                                       MainWindow.Click(f.mnuFileGISAnimate)
                                       Dim gis = Await MapShown()
                                       Assert.True(gis.AddLayer(Shp, , True))
                                       MainWindow.AnswerFile(Movie)
                                       MainWindow.Click(gis.mnuFileMovie)
                                       Await MainWindow.Until(Function() gis.StatusText.Text.Contains("frames saved"), 60)
                                       Await CloseMap(gis)
                                   End Function, 120)
        ' every frame, a copy of the screen where the map is (the first is taken as the Save dialog over the map closes)
        Process.Start(New ProcessStartInfo("ffmpeg", $"-v error -i ""{Movie}"" ""{Path.Combine(Dir, "frame%02d.png")}""") With {.UseShellExecute = False}).WaitForExit()
        Dim Frames = Directory.GetFiles(Dir, "frame*.png")
        Assert.NotEmpty(Frames)
        Dim Green = Function(c As Color) c.G > c.R + 30 AndAlso c.G > c.B + 30
        For Each Frame In Frames
            Using bmp As New Bitmap(Frame)
                Assert.True(Green(bmp.GetPixel(5, bmp.Height \ 2)), $"square A is not at the left edge of {Path.GetFileName(Frame)}")
                ' across the squares and along the bottom: the map's white and the squares' green only (no black, no other window)
                For x = 0 To bmp.Width - 1
                    For Each y In {bmp.Height \ 2, bmp.Height - 5}
                        Assert.True(bmp.GetPixel(x, y).GetBrightness > 0.9 OrElse Green(bmp.GetPixel(x, y)), $"{Path.GetFileName(Frame)} shows {bmp.GetPixel(x, y)} at ({x}, {y})")
                    Next
                Next
            End Using
        Next
    End Sub

    ''' <summary>
    ''' Maps > Grid and Maps > Points &amp; Grid on the selected data: the stations' mean results interpolated into the grid layer
    ''' (a cell at a station holds about its mean); then the map's View > Options with contours on adds the contour layer.
    ''' </summary>
    <Fact>
    Public Sub MapGrid_InterpolatesTheSelectedResults()
        SetGisRepository()
        MainWindow.Run("MapGrid", Async Function(f As frmMain)
                                      AddStationsAndData()
                                      Await OpenAndSelectAll(f)
                                      For Each item In {f.mnuGISGrid, f.mnuGISBoth}
                                          MainWindow.Answer(Of WRDB.Controls.frmSelectOption)(Sub(d) CType(d.Controls.Find("btn1", True)(0), Button).PerformClick())
                                          MainWindow.Click(item)
                                          Dim gis = Await MapShown()
                                          Dim grid = CType(gis.GISMap.Layers.First(Function(l) l.LegendText = "Spatial Grid"), FeatureLayer)
                                          Dim sta = CType(gis.GISMap.Layers.First(Function(l) l.LegendText = "WRDB Stations"), FeatureLayer)
                                          Dim CellAt = Function(id As String) CDbl(grid.DataSet.Features.First(Function(c) c.Geometry.Intersects(sta.DataSet.Features.First(Function(s) CStr(s.DataRow("Station_ID")) = id).Geometry)).DataRow("AvgResult"))
                                          Assert.Equal(6.0, CellAt("S1"), 1)   ' mean of 5 and 7
                                          Assert.Equal(9.0, CellAt("S2"), 1)
                                          Assert.Equal(item Is f.mnuGISBoth, sta.IsVisible)
                                          If item Is f.mnuGISBoth Then
                                              Dim Thin As Boolean
                                              MainWindow.Answer(Of frmGISOptions)(Sub(d)
                                                                                      Thin = d.udContourLabelSize.Height < d.txtContourInterval.Height
                                                                                      d.chkComputeContours.Checked = True
                                                                                      d.udContourLabelSize.Value = 12
                                                                                      d.DialogResult = DialogResult.OK
                                                                                  End Sub)
                                              MainWindow.Click(gis.tbViewOptions)
                                              Await MainWindow.Until(Function() gis.GISMap.Layers.Any(Function(l) l.LegendText = "Contours"), 20)
                                              Await MainWindow.Until(Function() Not gis.Cancellation.IsTaskRunning, 20)
                                              ' lines every unit (the options' interval) between the means 6 and 9, labelled in the size chosen
                                              Dim contours = CType(gis.GISMap.Layers.First(Function(l) l.LegendText = "Contours"), FeatureLayer)
                                              Assert.Contains(7.0, contours.DataSet.Features.Select(Function(c) CDbl(c.DataRow("Value"))))
                                              Assert.Contains(8.0, contours.DataSet.Features.Select(Function(c) CDbl(c.DataRow("Value"))))
                                              Assert.Equal(12.0F, contours.LabelLayer.Symbolizer.FontSize)
                                              Assert.False(Thin, "the label size is drawn a few pixels high (an AutoSize NumericUpDown under Mono)")
                                              MainWindow.AnswerMessage(DialogResult.No)   ' Save the changes to this map?
                                          End If
                                          Await CloseMap(gis)
                                      Next
                                  End Function, 120)
    End Sub

End Class
