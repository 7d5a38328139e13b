' Edits the chart calibration settings held in the shared Calibration object: series formats,
' series groups, branches and the date range. The series and group lists show only positional
' labels, so each list index maps directly to the same index in Calibration.SeriesFormats or
' Calibration.SeriesGroups. The property grids edit the selected object in place. The fill
' routines rebuild the labels after a collection changes, and the context menu sends its commands
' through the same add and delete buttons.
Imports WRDB.Data

Partial Public Class frmCalibration
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Appends a default format, adds the next positional label and selects it, so the grid shows
    ''' the new format.
    ''' </summary>
    Private Sub btnAddSeries_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddSeries.Click
        Calibration.SeriesFormats.Add(New clsSeriesFormat)

        lstSeries.Items.Add(String.Format("Series {0}", Calibration.SeriesFormats.Count))
        lstSeries.SelectedIndex = Calibration.SeriesFormats.Count - 1
    End Sub

    Private Sub btnDeleteSeries_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteSeries.Click
        ' At least one series always remains. Labels only encode position, so after removing the
        ' selected format it is enough to drop the last label. For example, deleting index 0 of
        ' three leaves "Series 1" and "Series 2" over the two remaining formats.
        If lstSeries.Items.Count > 1 Then
            Calibration.SeriesFormats.RemoveAt(lstSeries.SelectedIndex)
            lstSeries.Items.RemoveAt(lstSeries.Items.Count - 1)
            lstSeries.SelectedIndex = lstSeries.Items.Count - 1
            btnDeleteSeries.Enabled = lstSeries.Items.Count > 1
        End If
    End Sub

    Private Sub FillSeriesList()
        With lstSeries.Items
            .Clear()
            ' The labels are numbered from one, while the list indices stay zero-based to match
            ' SeriesFormats.
            For iSeries = 0 To Calibration.SeriesFormats.Count - 1
                .Add(String.Format("Series {0}", iSeries + 1))
            Next
        End With

        lstSeries.SelectedIndex = 0
        btnDeleteSeries.Enabled = lstSeries.Items.Count > 1
    End Sub

    Private Sub lstSeries_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstSeries.SelectedIndexChanged
        ' The guard skips the -1 raised while the list is being cleared, which would otherwise
        ' index the collection out of range.
        If lstSeries.SelectedIndex <> -1 Then
            pgFormat.SelectedObject = Calibration.SeriesFormats(lstSeries.SelectedIndex)
            btnDeleteSeries.Enabled = lstSeries.Items.Count > 1
        End If
    End Sub

    Private Sub btnAddGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddGroup.Click
        With Calibration.SeriesGroups
            ' The default name uses the count before adding, so with two groups the new one is
            ' named "Group 3". Its station and parameter patterns are empty.
            .Add(New clsSeriesGroup("Group " & .Count + 1, "", ""))
        End With
        FillGroupList()
    End Sub

    Private Sub btnDeleteGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteGroup.Click
        If lstGroup.Items.Count = 0 Then Exit Sub
        ' Saved before the rebuild, because FillGroupList resets the selection to the first item.
        ' Min clamps it back into range: deleting index 2 of three reselects index 1, and deleting
        ' the last group gives Min(0, -1) = -1.
        Dim iSelected As Integer = lstGroup.SelectedIndex
        Calibration.SeriesGroups.RemoveAt(lstGroup.SelectedIndex)
        FillGroupList()
        lstGroup.SelectedIndex = Math.Min(iSelected, lstGroup.Items.Count - 1)
    End Sub

    Private Sub FillGroupList()
        ' Clearing the grid first keeps it from holding a group that may just have been removed.
        pgGroup.SelectedObject = Nothing
        With lstGroup.Items
            .Clear()
            For iGroup = 0 To Calibration.SeriesGroups.Count - 1
                .Add(String.Format("Group {0}", iGroup + 1))
            Next
        End With

        lstGroup.SelectedIndex = IIf(lstGroup.Items.Count = 0, -1, 0)
        btnDeleteGroup.Enabled = lstGroup.Items.Count > 0
    End Sub

    Private Sub lnkBuildGroups_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lnkBuildGroups.Click

        With Calibration.SeriesGroups
            For Each sKey As String In ActiveBranch.dictStations.Keys
                ' Keys of the form "I=xxxJ=xxxK=..." produce one group per distinct name. The name
                ' is the parameter text before any "(", plus " at " and the first nine characters
                ' of the key. Those nine characters, followed by "*", also form the station
                ' pattern.
                If sKey Like "I=???J=???K=*" Then
                    For Each sName As String In ActiveBranch.dictStations(sKey).dictParameters.Keys
                        Dim sGroup As String = sName.Split({"("}, StringSplitOptions.None)(0).Trim & " at " & sKey.Substring(0, 9).Trim
                        Dim bFound As Boolean = False
                        For Each oGroup As clsSeriesGroup In Calibration.SeriesGroups
                            ' Groups are matched by name, so running the build again does not
                            ' duplicate these groups.
                            If oGroup.GroupName = sGroup Then bFound = True : Exit For
                        Next

                        If Not bFound Then
                            .Add(New clsSeriesGroup(sGroup, sKey.Substring(0, 9).Trim & "*", sName.Trim))
                        End If
                    Next
                End If

                ' Keys of the form "I=xxx J=xxx" produce one group per distinct sParm value
                ' returned by TryGetEfdcDepth. Each group is named from that value's text before
                ' "(" and takes the key itself as its station pattern. Unlike the branch above,
                ' there is no name check here.
                If sKey Like "I=??? J=???" Then
                    Dim lstDepth As New List(Of String)

                    For Each sName As String In ActiveBranch.dictStations(sKey).dictParameters.Keys
                        Dim sGroup As String = ""
                        Dim sParm As String = ""
                        If TryGetEfdcDepth(sName, sGroup, sParm) Then
                            If Not lstDepth.Contains(sParm) Then lstDepth.Add(sParm)
                        End If
                    Next

                    For Each sName As String In lstDepth
                        .Add(New clsSeriesGroup(sName.Split({"("}, StringSplitOptions.None)(0).Trim & " at " & sKey, sKey, "*" & sName & "*"))
                    Next
                End If
            Next
        End With
        FillGroupList()
    End Sub


    Private Sub lstGroup_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstGroup.SelectedIndexChanged
        If lstGroup.SelectedIndex = -1 Then
            pgGroup.SelectedObject = Nothing
        Else
            pgGroup.SelectedObject = Calibration.SeriesGroups(lstGroup.SelectedIndex)
        End If
        btnDeleteGroup.Enabled = lstGroup.Items.Count > 0
    End Sub

    Private Sub mnuList_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles mnuList.ItemClicked
        ' SourceControl tells which list opened the shared menu, so the same menu items serve both
        ' lists.
        Dim lst As ListBox = DirectCast(DirectCast(sender, ContextMenuStrip).SourceControl, ListBox)
        If e.ClickedItem Is mnuListAdd Then
            If lst Is lstSeries Then
                btnAddSeries.PerformClick()
            Else
                btnAddGroup.PerformClick()
            End If
        ElseIf e.ClickedItem Is mnuListDelete Then
            If lst Is lstSeries Then
                btnDeleteSeries.PerformClick()
            Else
                btnDeleteGroup.PerformClick()
            End If
        ElseIf e.ClickedItem Is mnuListDeleteAll Then
            ' Runs once per item present at the start and deletes the first item each time. For
            ' series, the delete button refuses to drop the last one, so one series survives.
            For i = 0 To lst.Items.Count - 1
                lst.SelectedIndex = 0
                If lst Is lstSeries Then
                    btnDeleteSeries.PerformClick()
                Else
                    btnDeleteGroup.PerformClick()
                End If
            Next
        End If
    End Sub

    Private Sub AssignParm()
        ' Copies are taken before any list is cleared, so if the active parameter is itself a
        ' station's entry, its lists are not emptied before being copied.
        Dim lstMeas As New List(Of String)
        lstMeas.AddRange(ActiveParameter.lstParametersMeas)
        Dim lstSim As New List(Of String)
        lstSim.AddRange(ActiveParameter.lstParametersSim)
        ' Only stations that have a parameter with the active name get its measured and simulated
        ' lists.
        For Each oStation As clsStation In ActiveBranch.dictStations.Values
            If oStation.dictParameters.ContainsKey(ActiveParameter.Name) Then
                With oStation.dictParameters(ActiveParameter.Name)
                    .lstParametersMeas.Clear()
                    .lstParametersMeas.AddRange(lstMeas)
                    .lstParametersSim.Clear()
                    .lstParametersSim.AddRange(lstSim)
                End With
            End If
        Next
    End Sub
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnDeleteBranch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteBranch.Click
        With cboBranch
            If .SelectedIndex <> -1 Then
                ' The combo text is the dictionary key, so the same text removes the branch from
                ' both.
                Calibration.dictBranches.Remove(.Text)
                .Items.Remove(.Text)
                .SelectedIndex = IIf(.Items.Count = 0, -1, 0)
            End If
        End With
    End Sub

    Private Sub btnNewBranch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNewBranch.Click
        With Calibration
            Dim sBranch As String = InputBox("Enter name of new branch:")
            ' An empty entry, such as from a cancelled prompt, does nothing.
            If sBranch <> "" Then
                sBranch = sBranch.Replace(";", ":")
                If .dictBranches.ContainsKey(sBranch) Then
                    WarningMsg("Branch name already exists; please specify unique name.")
                    Exit Sub
                End If

                .dictBranches.Add(sBranch, New clsBranch(sBranch))
                ' The combo is refilled from the dictionary keys so it matches the dictionary.
                ' Setting Text then selects the new branch.
                cboBranch.Items.Clear()
                For Each sAddBranch As String In .dictBranches.Keys
                    cboBranch.Items.Add(sAddBranch)
                Next
                cboBranch.Text = sBranch
            End If
        End With
    End Sub


    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        With Calibration
            ' These values are written before validation, so they are kept in Calibration even
            ' when the form stays open.
            .MinDate = dtMinDate.Value
            .MaxDate = dtMaxDate.Value
            .SeriesOrder = cboSeriesOrder.SelectedIndex

            ' DialogResult is set to OK only when a branch, aggregate station, aggregate parameter
            ' and both data tables are all present. Otherwise a warning is shown and the form
            ' stays open.
            If cboBranch.Items.Count = 0 Or lstStationsAgg.Items.Count = 0 Or lstParmsAgg.Items.Count = 0 Or cboTableMeas.SelectedIndex = -1 Or cboTableSim.SelectedIndex = -1 Then
                WarningMsg("You must specify one or more or the following:\n\n\t\b Branch\n\t\b Aggregate Station\n\t\b Aggregate Parameter\n\t\b Measured Data Table\n\t\b Simulated Data Table")
            Else
                Me.DialogResult = System.Windows.Forms.DialogResult.OK

                Me.Close()
            End If
        End With
    End Sub
End Class
