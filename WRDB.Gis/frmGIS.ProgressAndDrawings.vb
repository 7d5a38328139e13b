' Shows progress and status text in the form's status strip and in the Windows taskbar, zooms the
' map, stops animated rendering, and saves and restores user-drawn graphic objects in an ini file.
' Every WriteProgress overload builds a clsProgress and passes it to one method, which keeps
' static state between calls to limit repaints and estimate the remaining time. WriteStatus writes
' to the same StatusText label but keeps its own LastStatus. GraphObjLoad reads the layout that
' GraphObjSave writes: a count under Settings, then one GraphObjN section per object, numbered
' from 0.
Imports WRDB.Data
Imports DotSpatial.Analysis
Imports DotSpatial.Controls
Imports DotSpatial.Data
Imports DotSpatial.Projections
Imports System.Globalization
Imports System.Linq
Imports WRDB.Graph.clsGrfMultiView
Imports DotSpatial.Symbology
Imports WRDB.Controls
Imports WRDB.Webmap
Imports ZedGraph
Imports System.Net.Sockets
Imports System.Drawing.Design
Imports System.Drawing.Imaging
Imports System.Drawing.Printing
Imports NetTopologySuite.Geometries
Imports NetTopologySuite.Triangulate
Imports DotSpatial.Serialization
Imports Microsoft.WindowsAPICodePack


Partial Public Class frmGIS
    Inherits System.Windows.Forms.Form

#Region "Status"

    ''' <summary>
    ''' Static locals in an instance method are kept per form instance, so the last progress shown,
    ''' the start tick and the last repaint tick persist between calls.
    ''' </summary>
    Friend Sub WriteProgress(ByVal progress As WRDB.Data.clsProgress)
        Static LastProgress As clsProgress = Nothing
        Static lastStart As Integer = 0
        Static lastUpdate As Integer = 0
        Dim tsText As Windows.Forms.ToolStripStatusLabel = Me.StatusText
        Dim tsProgress As Windows.Forms.ToolStripProgressBar = Me.StatusProgress
        ' Nothing is treated as an empty progress, so passing Nothing clears the display.
        If progress Is Nothing Then progress = New clsProgress

        ' Repeated identical progress, as judged by clsProgress.Equals, is ignored so the status
        ' strip is not redrawn needlessly.
        If progress.Equals(LastProgress) Then Exit Sub

        Dim ticks As Integer = My.Computer.Clock.TickCount
        If progress.IsEmpty Then  ' Clear
            tsText.Text = " "
            tsProgress.Visible = False
            tsProgress.Value = 0
            StatusCancel.Visible = False
            ' The taskbar is only touched when the platform supports it and an application id is
            ' set.
            If Taskbar.TaskbarManager.IsPlatformSupported Then
                If Taskbar.TaskbarManager.Instance.ApplicationId IsNot Nothing Then
                    Taskbar.TaskbarManager.Instance.SetProgressState(Taskbar.TaskbarProgressBarState.NoProgress)
                End If
            End If
            LastProgress = progress
            Exit Sub
        End If

        ' Don't update more frequently than every 500 ms, unless active progress tracking (text is same as last) 
        If ticks - lastUpdate < 500 AndAlso LastProgress IsNot Nothing AndAlso progress.Text = LastProgress.Text Then
            ' For example, two calls with the same text at ticks 1000 and 1300 skip the second
            ' one, while a call at 1600 is shown.
            Exit Sub
        End If

        ' Display
        If String.IsNullOrEmpty(progress.Text) Then
            tsText.Visible = True : tsText.Text = " "
            tsProgress.Visible = False
            tsProgress.Value = 0
            StatusCancel.Visible = False

            If Taskbar.TaskbarManager.IsPlatformSupported Then
                If Taskbar.TaskbarManager.Instance.ApplicationId IsNot Nothing Then
                    Taskbar.TaskbarManager.Instance.SetProgressState(Taskbar.TaskbarProgressBarState.NoProgress)
                End If
            End If
        Else
            ' The ellipsis is removed here so that it is added back only once, in the branches
            ' that show no time estimate.
            Dim Txt As Object = progress.Text.Replace("...", "")
            ' A progress of 0 marks the start of a run, and the remaining-time estimate below is
            ' measured from this tick.
            If progress.Pct = 0 Then lastStart = My.Computer.Clock.TickCount  ' Record start time for progress = 0
            With tsProgress
                .Minimum = 0 : .Maximum = 100
                ' A style of -1 means text only: the bar is hidden and the text ends with an
                ' ellipsis.
                If progress.ProgressStyle = CType(-1, ProgressBarStyle) Then
                    .Visible = False
                    If Taskbar.TaskbarManager.IsPlatformSupported Then
                        If Taskbar.TaskbarManager.Instance.ApplicationId IsNot Nothing Then
                            Taskbar.TaskbarManager.Instance.SetProgressState(Taskbar.TaskbarProgressBarState.NoProgress)
                        End If
                    End If
                    Txt = Txt & "..."
                Else

                    ' The bar starts as a marquee when it first appears or when the percentage is
                    ' negative (unknown), until a real percentage sets its style.
                    If Not .Visible Or progress.Pct < 0 Then
                        .Visible = True : .Style = ProgressBarStyle.Marquee
                        If Taskbar.TaskbarManager.IsPlatformSupported Then
                            If Taskbar.TaskbarManager.Instance.ApplicationId IsNot Nothing Then
                                Taskbar.TaskbarManager.Instance.SetProgressState(Taskbar.TaskbarProgressBarState.Indeterminate)
                            End If
                        End If
                    End If
                    ' The estimate waits 200 ms after the start so the first readings do not give
                    ' wild values. The times are in seconds. For example, 30 s elapsed at 25%
                    ' gives 30/25*100 = 120 s in total, 90 s remaining, which shows as "1:30".
                    If progress.Pct >= 0 AndAlso ticks - lastStart > 200 Then
                        Dim ElapsedTimeMS As Double = (ticks - lastStart) / 1000
                        Dim TotalTimeMS As Double = Math.Max(0, ElapsedTimeMS / progress.Pct * 100 - ElapsedTimeMS) ' Total Time - Elapsed Time = Remaining Time (s)
                        Dim RemainMin As Double = Int(TotalTimeMS / 60)
                        ' CInt rounds the whole seconds, so the seconds part is what remains after
                        ' the minutes.
                        Dim RemainS As Double = CInt(TotalTimeMS) - RemainMin * 60
                        Txt = String.Format("{0}; Remaining time: {1}:{2:00}", Txt, RemainMin, RemainS)
                        .Style = progress.ProgressStyle
                        .Value = Math.Min(100, progress.Pct)
                        .ToolTipText = String.Format("{0}{1}{2:N0}% complete", Txt, vbNewLine, progress.Pct)
                        'Windows 7 TaskbarProgressBar
                        Dim pctComplete As Integer = progress.Pct
                        If Taskbar.TaskbarManager.IsPlatformSupported Then
                            If Taskbar.TaskbarManager.Instance.ApplicationId IsNot Nothing Then
                                Taskbar.TaskbarManager.Instance.SetProgressState(Taskbar.TaskbarProgressBarState.Normal)
                                Taskbar.TaskbarManager.Instance.SetProgressValue(pctComplete, 100)
                            End If
                        End If
                    Else
                        Txt = Txt & "..."
                    End If

                    ' Any percentage outside 0 to 100 sets the bar to 0, and this overrides the
                    ' value set just above.
                    If progress.Pct >= 0 AndAlso progress.Pct <= 100 Then
                        .Value = progress.Pct
                    Else
                        .Value = 0
                    End If
                End If
            End With

            With tsText
                ' If the label was hidden, timing restarts now, so idle time does not count toward
                ' the estimate.
                If Not .Visible Then lastStart = My.Computer.Clock.TickCount
                .Visible = True : .Text = CStr(Txt)
            End With
            lastUpdate = ticks
            LastProgress = progress
            ' Update, Refresh and DoEvents repaint the strip and process queued window messages
            ' while long work runs on the UI thread.
            statusMain.Update()  ' Force an immediate repaint.
            statusMain.Refresh()
            System.Windows.Forms.Application.DoEvents()
        End If
    End Sub

    Friend Sub WriteProgress(ByVal text As String)
        Me.WriteProgress(New clsProgress(text))
    End Sub
    Friend Sub WriteProgress(ByVal text As String, ByVal canCancel As Boolean)
        Me.WriteProgress(New clsProgress(text, canCancel))
    End Sub
    Friend Sub WriteProgress(ByVal text As String, ByVal num As Integer, ByVal maxNum As Integer, ByVal canCancel As Boolean)
        ' The count is turned into a percentage, for example 3 of 12 gives 25.
        Me.WriteProgress(New clsProgress(text, CInt(num * 100 / maxNum), canCancel))
    End Sub
    Friend Sub WriteProgress(ByVal text As String, ByVal pct As Integer, ByVal canCancel As Boolean)
        Me.WriteProgress(New clsProgress(text, pct, canCancel))
    End Sub
    Friend Sub WriteProgressOverall(ByVal text As String, ByVal num As Integer, ByVal maxNum As Integer)
        ' Overall progress is the same as the count overload, but it can never be cancelled.
        Me.WriteProgress(New clsProgress(text, CInt(num * 100 / maxNum), False))
    End Sub

    ''' <summary>
    ''' Clears the status line and resets LastStatus, so the next WriteStatus call is shown even if
    ''' its text matches an earlier one.
    ''' </summary>
    Friend Sub WriteStatus()
        StatusText.Text = " "
        StatusText.Visible = True
        StatusProgress.Visible = False
        StatusCancel.Visible = False
        LastStatus = ""
        statusMain.Refresh()
    End Sub

    <DebuggerStepThrough()>
    Friend Sub WriteStatus(ByVal text As String)
        ' The same text is not written twice. This overload leaves the progress bar and the cancel
        ' button as they are.
        If text = LastStatus Then Exit Sub
        StatusText.Text = text : StatusText.Visible = True
        LastStatus = text
    End Sub

#End Region



    ''' <summary>
    ''' Zooms to the whole map when no layer is selected. Otherwise it zooms to the selected layer
    ''' if that layer has a nonzero width and height, and keeps the current view if it does not. The
    ''' view is then padded by 5% of its width, so a width of 1000 is expanded by 50.
    ''' </summary>
    Private Sub ZoomExtents()

        ' Layout is suspended while the view extent changes and then resumed before a single
        ' refresh.
        GISMap.SuspendLayout()
        If GISMap.Layers.SelectedLayer Is Nothing Then  'v6.0 - Try remove Create error in layer combobox. Why???
            GISMap.ViewExtents = GISMap.Extent
        ElseIf GISMap.Layers.SelectedLayer.Extent.Width > 0 And GISMap.Layers.SelectedLayer.Extent.Height > 0 Then 'v6.0 - bug in dotspatial 
            GISMap.ViewExtents = GISMap.Layers.SelectedLayer.Extent
        End If

        With (GISMap.ViewExtents)
            .ExpandBy((.MaxX - .MinX) * 0.05)
        End With
        GISMap.ResumeLayout(True)
        GISMap.Refresh()

    End Sub

    ''' <summary>
    ''' Sets the cancel flag and stops the animation timer. It then blocks the calling thread,
    ''' checking every 100 ms, until AnimationInfo reports that rendering has finished.
    ''' </summary>
    Private Sub CancelRendering()

        IsCancelled = True
        AnimTimer.Stop()
        AnimationInfo.IsAnimating = False
        While AnimationInfo.IsRendering  'v9.0.5.79
            Threading.Thread.Sleep(100)
        End While

    End Sub

    'v5.3.4.43 Save and Restore all graphic objects
    Private Sub GraphObjLoad(ByVal ini As clsIniFile)
        ' If the key is missing, the count is 0 and no objects are loaded.
        Dim NumObj As Integer = ini.GetKeyText("Settings", "NumGraphObjects", 0)
        For obj As Integer = 0 To NumObj - 1
            Dim sect As String = "GraphObj" & obj
            With lstGraphObj
                Dim ObjType As String = ini.GetKeyText(sect, "Type")
                ' Invariant-culture parsing matches the "0.00" invariant format used by
                ' GraphObjSave, so files read the same on any locale.
                Dim x1 As Double = Double.Parse(ini.GetKeyText(sect, "X1"), System.Globalization.CultureInfo.InvariantCulture)
                Dim y1 As Double = Double.Parse(ini.GetKeyText(sect, "Y1"), System.Globalization.CultureInfo.InvariantCulture)
                ' X2 and Y2 default to "0" because textbox sections store only X1 and Y1.
                Dim x2 As Double = Double.Parse(ini.GetKeyText(sect, "X2", "0"), System.Globalization.CultureInfo.InvariantCulture)
                Dim y2 As Double = Double.Parse(ini.GetKeyText(sect, "Y2", "0"), System.Globalization.CultureInfo.InvariantCulture)
                Dim AsString As String = ini.GetKeyText(sect, "Color", Color.Black.ToArgb)
                ' Colors are stored as ARGB integers. A value that reads as 0 is replaced by
                ' black.
                If Val(AsString) = 0 Then AsString = Color.Black.ToArgb  ' Catch for older incorrect Wells color 
                Dim clr As Color = Color.FromArgb(AsString)
                Dim wid As Integer = ini.GetKeyText(sect, "Width", 0)
                Dim vis As String = ini.GetKeyText(sect, "Visible", "True")
                Dim newObj As clsGraphObj = Nothing
                ' The type name saved by GraphObjSave is compared without regard to case.
                Select Case ObjType.ToUpper
                    Case "ARROW"
                        newObj = New clsArrowObj(GISMap, New Coordinate(x1, y1), New Coordinate(x2, y2), clr, wid)
                    Case "LINE"
                        newObj = New clsLineObj(GISMap, New Coordinate(x1, y1), New Coordinate(x2, y2), clr, wid)
                    Case "ELLIPSE"
                        newObj = New clsEllipseObj(GISMap, New Coordinate(x1, y1), New Coordinate(x2, y2), clr, wid)
                    Case "BOX"
                        newObj = New clsBoxObj(GISMap, New Coordinate(x1, y1), New Coordinate(x2, y2), clr, wid)
                    Case "TEXTBOX"
                        ' Line breaks in textbox text are stored as the two characters \n and are
                        ' turned back into real line breaks here.
                        newObj = New clsTextboxObj(GISMap, New Coordinate(x1, y1), ini.GetKeyText(sect, "Text").Replace("\n", vbNewLine), clr, wid)
                End Select
                ' The saved "True" or "False" text is converted to Boolean by assignment.
                newObj.IsVisible = vis
                .Add(newObj)
            End With
        Next
    End Sub

    Private Sub GraphObjSave(ByVal ini As clsIniFile)
        ' The count is written first so that GraphObjLoad knows how many sections to read.
        ini.SetKeyText("Settings", "NumGraphObjects", lstGraphObj.Count, 0)
        For obj As Integer = 0 To lstGraphObj.Count - 1
            Dim sect As String = "GraphObj" & obj
            ini.SetKeyText(sect, "Type", lstGraphObj(obj).ObjectType.ToString, "alwayscreate")
            ini.SetKeyText(sect, "Color", lstGraphObj(obj).color.ToArgb, Color.Black.ToArgb)
            ini.SetKeyText(sect, "Width", lstGraphObj(obj).width, 0)
            ini.SetKeyText(sect, "Visible", lstGraphObj(obj).IsVisible, True)
            Select Case lstGraphObj(obj).ObjectType
                Case clsGraphObj.enumObjectType.Textbox
                    With CType(lstGraphObj(obj), clsTextboxObj)
                        ' Coordinates are rounded to two decimals on save, so 123.456 is stored as
                        ' 123.46 and loads back as that.
                        ini.SetKeyText(sect, "X1", .pt1.X.ToString("0.00", System.Globalization.CultureInfo.InvariantCulture), "alwayscreate")
                        ini.SetKeyText(sect, "Y1", .pt1.Y.ToString("0.00", System.Globalization.CultureInfo.InvariantCulture), "alwayscreate")
                        ini.SetKeyText(sect, "Text", .text.Replace(vbNewLine, "\n"), "alwayscreate")
                    End With
                ' Every type other than a textbox is read through clsLineObj's two end points, pt1
                ' and pt2.
                Case Else
                    With CType(lstGraphObj(obj), clsLineObj)
                        ini.SetKeyText(sect, "X1", .pt1.X.ToString("0.00", System.Globalization.CultureInfo.InvariantCulture), "alwayscreate")
                        ini.SetKeyText(sect, "Y1", .pt1.Y.ToString("0.00", System.Globalization.CultureInfo.InvariantCulture), "alwayscreate")
                        ini.SetKeyText(sect, "X2", .pt2.X.ToString("0.00", System.Globalization.CultureInfo.InvariantCulture), "alwayscreate")
                        ini.SetKeyText(sect, "Y2", .pt2.Y.ToString("0.00", System.Globalization.CultureInfo.InvariantCulture), "alwayscreate")
                    End With
            End Select

        Next
    End Sub

End Class
