' Saves a profile animation as a movie and checks the file with ffprobe. The graph work runs
' inside GraphJobTests.RunWithProject: it opens a table as a profile graph, adds a day-windowed
' series stepped once a day, waits for the animation limits and saves the movie. The file is
' probed only after that callback returns. A unique file name keeps runs apart, and Finally
' removes the file.
Imports System.IO
Imports System.Threading
Imports Xunit
Imports WRDB.Data
Imports WRDB.Graph

''' <summary>File > Save Movie of the graph window: the animation's frames made into a movie by the machine's ffmpeg.</summary>
Public Class MovieTests

    <Fact>
    Public Sub ProfileAnimation_SavedAsMovie_IsAPlayableVideoOfEveryStep()
        ' The GUID in the name keeps repeated or parallel runs from writing to the same output
        ' file.
        Dim Movie As String = Path.Combine(Path.GetTempPath, $"wrdbmovie_{Guid.NewGuid:N}.mp4")
        Try
            GraphJobTests.RunWithProject(Async Function(Project)
                                             Dim g As New clsGraph
                                             Dim tbl As clsTable = GraphJobTests.OpenTable(Project)
                                             Assert.True(Await g.ShowTable(tbl, enumGraphType.Profile, True))
                                             Dim tab As clsGraphTab = GraphForm.ActiveGraphTab
                                             tab.ProfileXPlot = clsGraphTab.enumProfileXPlot.RiverMile
                                             tab.AnimationInfo.TimeWindow = enumTimeWindow._1_Day
                                             ' 1440 is the day-long step that the frame count
                                             ' checked below relies on.
                                             tab.AnimationInfo.TimeStep = 1440
                                             Assert.True(Await tab.AddSeries(tbl, "B1", "TEMP", #1/2/2020 10:00#, enumTimeWindow._1_Day, enumAggregationPeriod.None, "", "", "",
                                                                             clsSeries.enumYAxis.Left, clsSeries.enumYAxisIndex.Axis_1, True, Nothing, "", "", False, CancellationToken.None))
                                             ' The limits are reset after the series is added, and
                                             ' the test keeps waiting until MaxDate reaches Jan 20
                                             ' rather than reading it at once.
                                             GraphForm.ResetAnimationLimits()
                                             GraphJobTests.PumpUntil(Function() tab.AnimationInfo.MaxDate = #1/20/2020#)
                                             Await GraphForm.SaveMovie(Movie)
                                             ' One frame per day from Jan 2 10:00 to the end (Jan 20): 19 steps.
                                             Assert.Equal(GraphForm.trkAnim.Maximum, GraphForm.trkAnim.Value)
                                         End Function)
            ' -count_frames makes ffprobe decode the first video stream to count its frames, and
            ' default=nw=1 prints plain key=value lines, which is what the Contains checks match.
            Dim Info As String = Probe(Movie, "-count_frames -select_streams v:0 -show_entries stream=codec_type,nb_read_frames,width,height -of default=nw=1")
            Assert.Contains("codec_type=video", Info)
            ' Jan 2 through Jan 20 inclusive at one frame per day gives 19 frames.
            Assert.Contains("nb_read_frames=19", Info)
            ' The width must begin with a nonzero digit, so the stream has a real picture size.
            Assert.Matches("width=[1-9]", Info)
        Finally
            ' File.Delete does not throw for a missing file, so this cleanup also works when the
            ' save never produced one.
            File.Delete(Movie)
        End Try
    End Sub

    ''' <summary>ffprobe's report on a media file (ffprobe fails on a file that is no playable media).</summary>
    Private Shared Function Probe(FileName As String, Args As String) As String
        ' -v error limits stderr to errors, so exit code 0 with empty stderr means the file parsed
        ' as media; the file name is quoted to allow paths with spaces.
        Dim psi As New ProcessStartInfo("ffprobe", $"-v error {Args} ""{FileName}""") With {.UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True}
        Using p As Process = Process.Start(psi)
            Dim Out As String = p.StandardOutput.ReadToEnd
            Dim Err As String = p.StandardError.ReadToEnd
            p.WaitForExit()
            ' ffprobe's stderr is the assertion message, so a failure shows its complaint.
            Assert.True(p.ExitCode = 0 AndAlso Err = "", Err)
            Return Out
        End Using
    End Function

End Class
