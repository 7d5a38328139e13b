' Handles three Annotate menu items in one routine and branches on which item raised the click.
' Titles asks for a title template (offering the saved one as default) and passes it to
' AnnotateTitles. Stats walks every graph tab except the last, selecting each one and then a node
' in the stats window's tree before invoking that window's Notes command. Limits builds a
' criteria-limit line from the first series of each of those tabs and adds it to that tab's graph.
' Branches that finish normally end with a refresh of the active graph tab; any exception goes to
' ErrorMsg.
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports ICSharpCode.SharpZipLib.Zip
Imports ICSharpCode.SharpZipLib.Core
Imports DrawingColor = System.Drawing.Color
Imports WRDB.Controls
Imports WRDB.Data
Imports ZedGraph
Imports WRDB.Controls.frmError

Partial Public Class frmGraph
    Inherits System.Windows.Forms.Form

    Private Async Sub mnuToolsAnnotate_Click(sender As Object, e As EventArgs) Handles mnuToolsAnnotateTitles.Click, mnuToolsAnnotateStats.Click, mnuToolsAnnotateLimits.Click
        Try
            Dim strTitlePrefix As String
            If sender Is mnuToolsAnnotateTitles Then
                strTitlePrefix = GetSetting("WRDB6", Me.Name, "TitlePrefix", "Branch ID: ~")
                ' VB string literals treat "\n" as two plain characters, so Replace turns each one
                ' into vbCrLf to break the prompt into lines.
                strTitlePrefix = InputBox("This routine will reset the graph titles for each tab using the template you specify. The following placeholders have special meaning:\n\n~B - Branch ID\n~b - Branch Name\n~S - Station ID\n~s - Station Name\n~P - PCode\n~p - Parameter Name:".Replace("\n", vbCrLf), "Annotate Titles", strTitlePrefix)
                ' InputBox returns an empty string when cancelled, so this jumps past the final
                ' refresh and exits without changing titles.
                If strTitlePrefix = "" Then GoTo Skip
                AnnotateTitles(strTitlePrefix)
            ElseIf sender Is mnuToolsAnnotateStats Then
                If StatsForm Is Nothing Then StatsForm = New frmStats
                StatsForm.Show()
                ' The upper bound of TabCount - 2 leaves out the last tab; with 4 tabs, indices 0
                ' to 2 are visited.
                For intGraph As Integer = 0 To TabGraph.TabCount - 2    'do not show the last tab
                    TabGraph.SelectedIndex = intGraph
                    System.Threading.Thread.Sleep(500)          'Give tvStats a chance to repaint
                    StatsForm.Focus()
                    With StatsForm.tvStats
                        ' Count is used as a Boolean, so a tab whose stats tree is empty is passed
                        ' over.
                        If .Nodes.Count Then
                            If .Nodes.Count = 1 Then
                                .SelectedNode = .Nodes(0)
                            Else
                                ' Defaults to the first node, then prefers the "Summary for All
                                ' Series" node when one exists.
                                .SelectedNode = .Nodes(0)
                                For Each n As System.Windows.Forms.TreeNode In .Nodes
                                    If n.Text = "Summary for All Series" Then .SelectedNode = n : Exit For
                                Next
                            End If
                            .Focus()
                            StatsForm.mnuNotes.PerformClick()
                        End If
                    End With
                Next
                StatsForm.Close()
            ElseIf sender Is mnuToolsAnnotateLimits Then
                Dim tc As clsGraphTab
                Dim s As clsSeries
                Dim l As ZedGraph.LineItem

                frmInfoMsg.ShowInfoMsg("Annotate PCode Limits", "This tool will add calculated PCode limit series to each graph tab. Note that only the first series on each graph will be examined, so if you have graphs with multiple PCodes or which may have Criteria Overrides for one or more series, you will need to manually add additional limit lines.")
                For intGraph As Integer = 0 To TabGraph.TabCount - 2    'do not show the last tab
                    tc = ActiveGraphTab(intGraph)
                    s = tc.Series(0)
                    ' An empty, symbol-less fuchsia line of width 1 that ComputeLimits fills with
                    ' limit points.
                    l = New ZedGraph.LineItem(s.Label, New PointPairList(), DrawingColor.Fuchsia, SymbolType.None, 1)
                    Dim strNotes As String = ""
                    ' Sentinel extremes; if both are still in place at the check below, no
                    ' criteria were found.
                    Dim sngMin As Double = Double.MinValue, sngMax As Double = Double.MaxValue
                    If s.Table.TableType = clsTable.enumTableType.WRDB4 Or s.Table.TableType = clsTable.enumTableType.WRDB5 Or s.Table.TableType = clsTable.enumTableType.WRDB6 Then
                        Dim c As clsCriteria = Await clsCriteria.CreateAsync(s.Table.WRDBProject, s.Table.TableName, "", Nothing)
                        frmSeries.ComputeLimits(tc.GraphType, c, s.StationID, s.PCode, s.DateTime, s.ZedCurve, l, strNotes)
                        c.Dispose()
                    ElseIf s.Table.TableType = clsTable.enumTableType.Calibration Then
                        Select Case s.Table.Calibration.tblMeasured.TableType
                            Case clsTable.enumTableType.WRDB4, clsTable.enumTableType.WRDB5, clsTable.enumTableType.WRDB6
                                Dim c As clsCriteria = Await clsCriteria.CreateAsync(s.Table.Calibration.tblMeasured.WRDBProject, s.Table.Calibration.tblMeasured.TableName, "", Nothing)
                                frmSeries.ComputeLimits(tc.GraphType, c, s.Table.Calibration.GetSourceStationID(s.StationID, s.PCode), s.Table.Calibration.GetSourcePCode(s.StationID, s.PCode), s.DateTime, s.ZedCurve, l, strNotes)
                                c.Dispose()
                        End Select
                    Else
                        ' Other table types take their limits from the table's own PCodeSupport
                        ' entry for this PCode.
                        If s.Table.PCodeSupport.ContainsKey(s.PCode) Then
                            sngMin = s.Table.PCodeSupport.Item(s.PCode).MinCriteria
                            sngMax = s.Table.PCodeSupport.Item(s.PCode).MaxCriteria
                            frmSeries.ComputeLimits(sngMin, sngMax, s.ZedCurve, l, strNotes)
                        End If
                        ' Skip leaves the routine, so tabs after this one get no limit line and
                        ' the final refresh does not run.
                        If sngMin = Double.MinValue And sngMax = Double.MaxValue Then WarningMsg("No criteria limits have been set for PCode " & s.PCode, "", Nothing, False, "WRDB Warning") : GoTo Skip
                    End If
                    ' NPts is used as a Boolean: the limit series is added only when ComputeLimits
                    ' produced at least one point.
                    If l.NPts Then
                        l.Label.Text = "Criteria Limits"
                        tc.AddSeries(s, l, strNotes, True)
                        tc.Zed.AxisChange()
                        tc.Zed.Refresh()
                    End If
                Next
            End If
            ActiveGraphTab.Zed.Refresh()
Skip:   Exit Sub
        Catch ex As Exception
            ErrorMsg("", ex, Nothing)
        End Try
    End Sub

End Class
