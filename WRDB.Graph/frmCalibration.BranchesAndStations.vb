' Maps aggregate stations and parameters in the selected branch to the measured and simulated
' stations and parameters checked in the form's checklists, and lets the user create, rename and
' delete those aggregates. BuildStations copies checked items into ActiveBranch.dictStations,
' creating clsStation and clsParameter entries only when a key is missing and adding each source
' name to a parameter's lists at most once. The selection handlers for cboBranch, lstStationsAgg
' and lstParmsAgg cascade into one another, each reloading the next list and the checklists. Most
' methods use the current text of lstStationsAgg and lstParmsAgg as dictionary keys, so a branch,
' and usually a station, must be selected first. btnEfdcBuildBranches builds whole branches from
' grid cell indices instead of from the checklists.
Imports System.Configuration
Imports ZedGraph
Imports System.ComponentModel.TypeConverter

Imports WRDB.Controls
Imports WRDB.Data

Partial Public Class frmCalibration
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Adds checked items to the selected branch. Tab 0 fills the measured lists; any other tab
    ''' fills the simulated lists. Existing stations and parameters are reused and nothing is
    ''' removed, so repeated builds only add to what is there.
    ''' </summary>
    Private Sub BuildStations()
        Try
            ' Every station built below is stored in ActiveBranch, so nothing can be done until a
            ' branch is selected.
            If cboBranch.SelectedIndex = -1 Then Exit Sub
            If tabMain.SelectedIndex = 0 Then
                For Each item As String In Me.chkStationsMeas.CheckedItems
                    ' The aggregate key is the text before DashSeparator with semicolons turned
                    ' into underscores, so an item "A;B" followed by the separator and a label
                    ' becomes the key "A_B".
                    item = item.SplitString(DashSeparator)(0).Replace(";", "_")
                    With ActiveBranch.dictStations
                        Dim s As clsStation
                        If .ContainsKey(item) Then
                            s = .Item(item)
                        Else
                            s = New clsStation(item)
                            ' New stations start with a length of zero; txtLength_Validated sets
                            ' the real value later.
                            s.Length = 0
                            .Add(item, s)
                        End If
                        ' Each checked measured parameter is attached to the station. The station
                        ' key itself is recorded as the measured source station, so an aggregate
                        ' built here maps one to one onto its measured station.
                        For Each pitem As String In Me.chkParmsMeas.CheckedItems
                            pitem = pitem.Replace(";", "_")
                            With s.dictParameters
                                Dim p As clsParameter
                                If .ContainsKey(pitem) Then
                                    p = .Item(pitem)
                                Else
                                    p = New clsParameter(pitem)
                                    .Add(pitem, p)
                                End If
                                With p.lstStationsMeas
                                    If Not .Contains(item) Then .Add(item)
                                End With
                                With p.lstParametersMeas
                                    If Not .Contains(pitem) Then .Add(pitem)
                                End With
                            End With
                        Next
                    End With
                Next
            Else
                ' Gridded models: one aggregate station is built per checked depth layer and
                ' covers the I/J rectangle picked in the four range combos. Every cell in that
                ' rectangle whose name TryGetWaspStationName resolves becomes a simulated source
                ' station.
                If IsEfdc Or IsWasp Or IsBMD2 Then
                    For Each item As String In Me.chkEFDCDepth.CheckedItems
                        Dim bname As String = ""
                        ' Example: I 5 to 5, J 3 to 3 and item "K=2" give "I=5; J=3; K=2"; I 5 to
                        ' 7 and J 3 to 4 give "I=5-7; J=3-4; K=2".
                        If cboEFDCMinI.Text = cboEFDCMaxI.Text And cboEFDCMinJ.Text = cboEFDCMaxJ.Text Then bname = $"I={cboEFDCMinI.Text}; J={cboEFDCMinJ.Text}; {item}" Else bname = $"I={cboEFDCMinI.Text}-{cboEFDCMaxI.Text}; J={cboEFDCMinJ.Text}-{cboEFDCMaxJ.Text}; {item}"

                        With ActiveBranch.dictStations
                            ' CInt throws on non-numeric combo text, and the error is reported by
                            ' the handler at the end. If a minimum exceeds its maximum, the loop
                            ' runs zero times and no station is created.
                            For i = CInt(cboEFDCMinI.Text) To CInt(cboEFDCMaxI.Text)
                                For j = CInt(cboEFDCMinJ.Text) To CInt(cboEFDCMaxJ.Text)
                                    Dim sname As String = ""
                                    ' Depth items are read as "K=n", and the layer number is what
                                    ' follows "K=". The station is created only when a cell name
                                    ' resolves, so a rectangle with no matching cells adds
                                    ' nothing.
                                    If TryGetWaspStationName(i, j, CInt(item.Replace("K=", "")), sname) Then
                                        Dim s As clsStation
                                        If .ContainsKey(bname) Then
                                            s = .Item(bname)
                                        Else
                                            s = New clsStation(bname)
                                            s.Length = 0
                                            .Add(bname, s)
                                        End If

                                        ' Unlike the measured path, simulated parameter names are
                                        ' used exactly as checked, with no semicolon replacement.
                                        For Each pitem As String In Me.chkEFDCParms.CheckedItems
                                            With s.dictParameters
                                                Dim p As clsParameter
                                                If .ContainsKey(pitem) Then
                                                    p = .Item(pitem)
                                                Else
                                                    p = New clsParameter(pitem)
                                                    .Add(pitem, p)
                                                End If

                                                With p.lstStationsSim
                                                    If Not .Contains(sname) Then .Add(sname)
                                                End With

                                                With p.lstParametersSim
                                                    If Not .Contains(pitem) Then .Add(pitem)
                                                End With
                                            End With
                                        Next
                                    End If
                                Next
                            Next


                        End With
                    Next
                Else

                    ' Non-gridded simulation: same steps as the measured path, but semicolons are
                    ' kept in the key and the simulated lists are filled.
                    For Each item As String In Me.chkStationsSim.CheckedItems
                        item = item.SplitString(DashSeparator)(0)
                        With ActiveBranch.dictStations
                            Dim s As clsStation
                            If .ContainsKey(item) Then
                                s = .Item(item)
                            Else
                                s = New clsStation(item)
                                s.Length = 0
                                .Add(item, s)
                            End If

                            For Each pitem As String In Me.chkParmsSim.CheckedItems
                                With s.dictParameters
                                    Dim p As clsParameter
                                    If .ContainsKey(pitem) Then
                                        p = .Item(pitem)
                                    Else
                                        p = New clsParameter(pitem)
                                        .Add(pitem, p)
                                    End If

                                    With p.lstStationsSim
                                        If Not .Contains(item) Then .Add(item)
                                    End With

                                    With p.lstParametersSim
                                        If Not .Contains(pitem) Then .Add(pitem)
                                    End With
                                End With
                            Next
                        End With
                    Next
                End If

            End If
            ' The station list is refreshed once, after all additions. Any exception above is
            ' shown through frmError rather than raised.
            FillStationList()
        Catch ex As Exception
            frmError.ErrorMsg("", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Refreshes the station list for the newly selected branch, then copies calibration-wide
    ''' settings back into their controls.
    ''' </summary>
    Private Sub cboBranch_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboBranch.SelectedIndexChanged
        FillStationList()
        With Calibration
            Me.cboEFDCWeightingParm.Text = .WeightingParameter
            ' A date equal to today's date, or a new dataset's unset Date.MinValue and Date.MaxValue
            ' (outside the picker's range), is treated as unset and leaves the picker unchanged.
            If Not .MinDate = Now.Date AndAlso Not .MinDate = Date.MinValue Then Me.dtMinDate.Value = .MinDate
            If Not .MaxDate = Now.Date AndAlso Not .MaxDate = Date.MaxValue Then Me.dtMaxDate.Value = .MaxDate

        End With
    End Sub

    ''' <summary>
    ''' Shared handler for the four measured and simulated checklists. For the parameter lists,
    ''' while an aggregate parameter is selected only one item may stay checked: the others are
    ''' cleared and the clicked item is checked.
    ''' </summary>
    Private Sub chk_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkParmsSim.SelectedIndexChanged, chkStationsSim.SelectedIndexChanged, _
                                                                                                      chkParmsMeas.SelectedIndexChanged, chkStationsMeas.SelectedIndexChanged
        Try
            Dim chk As CheckedListBox = sender
            If chk.SelectedIndex = -1 Then Exit Sub
            If chk Is chkParmsMeas OrElse chk Is chkParmsSim Then
                If lstParmsAgg.SelectedIndex <> -1 Then
                    ClearCheckboxes(chk)
                    chk.SetItemChecked(chk.SelectedIndex, True)
                End If
            End If

            ' SaveChecklists runs after the single-check rule, so it sees the final check state.
            SaveChecklists()

            ' Defaulting step: for every station in the branch that has the selected aggregate
            ' parameter, an empty source parameter list receives the clicked item's text. Lists
            ' that already hold entries are left alone. Example: clicking "TEMP" fills only the
            ' stations whose list is still empty.
            If chk Is chkParmsMeas Or chk Is chkParmsSim Then
                Dim pname As String = lstParmsAgg.Text
                Dim iname As String = chk.Text

                Dim List As List(Of String) = Nothing

                For Each s As clsStation In ActiveBranch.dictStations.Values
                    If s.dictParameters.ContainsKey(pname) Then
                        With s.dictParameters(pname)
                            If chk Is chkParmsMeas Then List = .lstParametersMeas Else List = .lstParametersSim
                            If List.Count = 0 Then List.Add(iname)
                        End With
                    End If
                Next
            End If

            'apply selected station to all parameters
            If chk Is chkStationsSim Then
                ' Within the active station, each other parameter that has no simulated stations
                ' gets a copy of the selected parameter's simulated station list. Parameters that
                ' already have stations keep them.
                If Not ActiveStation() Is Nothing Then
                    For Each p As clsParameter In ActiveStation.dictParameters.Values
                        If p.Name <> lstParmsAgg.Text AndAlso p.lstStationsSim.Count = 0 Then
                            With ActiveStation.dictParameters(lstParmsAgg.Text).lstStationsSim
                                p.lstStationsSim.Clear()
                                For i = 0 To .Count - 1
                                    p.lstStationsSim.Add(.Item(i))
                                Next
                            End With

                        End If
                    Next
                End If
            End If

            ' Clearing the selection raises SelectedIndexChanged again; the -1 check at the top
            ' turns that second call into a no-op.
            chk.SelectedItems.Clear()

        Catch ex As Exception
            frmError.ErrorMsg("", ex)
        End Try
    End Sub

    ''' <summary>
    ''' With AllStations set, removes the selected aggregate parameter from every station in the
    ''' branch that has it; otherwise removes it only from the active station. The selection then
    ''' moves to the first remaining item, or to none.
    ''' </summary>
    Private Sub DeleteParm(ByVal AllStations As Boolean)
        With lstParmsAgg
            If AllStations Then
                For Each s As clsStation In ActiveBranch.dictStations.Values
                    If s.dictParameters.ContainsKey(lstParmsAgg.Text) Then
                        s.dictParameters.Remove(lstParmsAgg.Text)
                    End If
                Next
            Else
                ActiveStation.dictParameters.Remove(lstParmsAgg.Text)
            End If
            .Items.Remove(.Text)
            .SelectedIndex = IIf(.Items.Count = 0, -1, 0)
        End With
    End Sub

    ''' <summary>
    ''' With AllStations set, empties the branch and both aggregate lists; otherwise removes only
    ''' the station named by the current list text. Resetting SelectedIndex fires
    ''' lstStationsAgg_SelectedIndexChanged, which reloads the parameter list.
    ''' </summary>
    Private Sub DeleteStation(ByVal AllStations As Boolean)
        If cboBranch.SelectedIndex = -1 Then Exit Sub
        With lstStationsAgg
            If AllStations Then
                ActiveBranch.dictStations.Clear()
                .Items.Clear()
                lstParmsAgg.Items.Clear()
            Else
                ActiveBranch.dictStations.Remove(lstStationsAgg.Text)
                .Items.Remove(.Text)
            End If
            .SelectedIndex = IIf(.Items.Count = 0, -1, 0)
        End With
    End Sub

    Private Sub lnkBuildMeas_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkBuildMeas.LinkClicked
        BuildStations()
    End Sub

    ''' <summary>
    ''' Syncs the checklists and the controls that depend on a parameter being selected.
    ''' Double.MinValue and Double.MaxValue depths are shown as empty boxes, so only real limits
    ''' appear.
    ''' </summary>
    Private Sub lstParmsAgg_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstParmsAgg.SelectedIndexChanged
        Try
            UpdateChecklists()
            mnuDeleteParm.Enabled = Not lstParmsAgg.SelectedIndex = -1
            mnuDeleteParmAll.Enabled = Not lstParmsAgg.SelectedIndex = -1

            Me.tblSimGeneral.Enabled = Not Me.lstParmsAgg.SelectedIndex = -1

            Me.tblSimEFDC.Enabled = Not Me.lstParmsAgg.SelectedIndex = -1

            If Not Me.ActiveParameter Is Nothing AndAlso Not Me.ActiveParameter.MinDepth = Double.MinValue Then
                txtMinDepth.Text = Me.ActiveParameter.MinDepth
            Else
                txtMinDepth.Text = ""
            End If

            If Not Me.ActiveParameter Is Nothing AndAlso Not Me.ActiveParameter.MaxDepth = Double.MaxValue Then
                txtMaxDepth.Text = Me.ActiveParameter.MaxDepth
            Else
                txtMaxDepth.Text = ""
            End If

            UpdateLabels()

        Catch ex As Exception
            frmError.ErrorMsg("", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Reloads the parameter list for the newly selected station and tries to keep the same
    ''' parameter name selected, so switching stations keeps the user on the same parameter.
    ''' </summary>
    Private Sub lstStationsAgg_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstStationsAgg.SelectedIndexChanged
        Try
            If cboBranch.SelectedIndex = -1 Then Exit Sub
            Dim param As String = lstParmsAgg.Text
            Me.lstParmsAgg.Items.Clear()
            ' Choose is 1-based and returns its i-th argument, so i from 1 to 4 clears each of the
            ' four checklists once.
            For i = 1 To 4
                ClearCheckboxes(Choose(i, chkStationsMeas, chkParmsMeas, chkStationsSim, chkParmsSim))
            Next
            If Me.lstStationsAgg.SelectedIndex = -1 Then Exit Sub
            Dim st As clsStation = ActiveStation()

            'fill lengths
            txtLength.Text = st.Length

            'fill parameter lists

            For Each item As String In st.dictParameters.Keys
                Me.lstParmsAgg.Items.Add(item)
            Next
            ' Example: if "DO" was selected and the new station also has "DO", it stays selected;
            ' otherwise the first parameter is selected, or none if the list is empty.
            If Me.lstParmsAgg.Items.Contains(param) Then Me.lstParmsAgg.Text = param Else Me.lstParmsAgg.SelectedIndex = IIf(Me.lstParmsAgg.Items.Count = 0, -1, 0)

            st = Nothing

            Me.txtLength.Enabled = Not Me.lstStationsAgg.SelectedIndex = -1

            mnuDeleteSta.Enabled = Not Me.lstStationsAgg.SelectedIndex = -1
            mnuDeleteStaAll.Enabled = Not Me.lstStationsAgg.SelectedIndex = -1

        Catch ex As Exception
            frmError.ErrorMsg("", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Check-all and uncheck-all for whichever checklist opened the context menu. Lists with zero
    ''' or one item are left untouched. On the depth list in EFDC mode, item 0 is skipped.
    ''' </summary>
    Private Sub mnuChkList_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles mnuChkList.ItemClicked
        Dim chk As CheckedListBox = CType(CType(sender, ContextMenuStrip).SourceControl, CheckedListBox)
        With chk
            If Not .Items.Count <= 1 Then
                For i As Integer = IIf(chk Is chkEFDCDepth And IsEfdc, 1, 0) To .Items.Count - 1
                    .SetItemChecked(i, e.ClickedItem Is mnuCheckAll)
                Next
                SaveChecklists()
            End If
        End With
    End Sub

    ''' <summary>
    ''' Routes each station context menu item to its action.
    ''' </summary>
    Private Sub mnuStaList_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles mnuStaList.ItemClicked
        If e.ClickedItem Is mnuNewSta Then
            NewStation()
        ElseIf e.ClickedItem Is mnuNewStaChecked Then
            BuildStations()
        ElseIf e.ClickedItem Is mnuDeleteSta Then
            DeleteStation(False)
        ElseIf e.ClickedItem Is mnuDeleteStaAll Then
            DeleteStation(True)
        ElseIf e.ClickedItem Is mnuRenameSta Then
            RenameStation()
        End If
    End Sub

    ''' <summary>
    ''' Asks for a name, upper-cases it and strips quotes, replacing semicolons with colons. For
    ''' example, "st'a;1" becomes "STA:1". The duplicate check runs on the cleaned name.
    ''' </summary>
    Private Sub NewStation()
        If cboBranch.SelectedIndex = -1 Then Exit Sub

        Dim newName As String = InputBox("Enter name of new aggregated data station to which measured and simulated data stations will be mapped:", "New Station")
        If newName = "" Then Exit Sub

        newName = newName.ToUpper
        newName = newName.Replace(";", ":").Replace("'", "").Replace("""", "")
        If ActiveBranch.dictStations.ContainsKey(newName) Then
            WarningMsg("Station name already exists; please specify unique name.")
            Exit Sub
        End If
        Dim s As New clsStation(newName)

        ' The new station copies clones of the currently selected station's parameters, with both
        ' station lists cleared, so parameter names and source parameters carry over but station
        ' mappings do not.
        If Not ActiveStation() Is Nothing Then
            For Each p As clsParameter In ActiveStation.dictParameters.Values
                s.dictParameters.Add(p.Name, p.Clone)
                s.dictParameters(p.Name).lstStationsMeas.Clear()
                s.dictParameters(p.Name).lstStationsSim.Clear()
            Next
        End If

        ActiveBranch.dictStations.Add(newName, s)
        ' The list is rebuilt from the dictionary keys, and selecting the new name fires
        ' lstStationsAgg_SelectedIndexChanged to load its parameters.
        lstStationsAgg.Items.Clear()
        For Each item As String In ActiveBranch.dictStations.Keys
            lstStationsAgg.Items.Add(item)
        Next
        lstStationsAgg.Text = newName
    End Sub

    ''' <summary>
    ''' Renames the selected aggregate parameter in every station of the branch. The duplicate check
    ''' only looks at stations that contain both the old and the new name.
    ''' </summary>
    Private Sub RenameParm()
        If cboBranch.SelectedIndex = -1 Then Exit Sub
        With lstParmsAgg
            Dim newName As String = InputBox("Enter new name for this aggregate parameter:", "Rename Parameter", .Text)
            If newName = "" Then Exit Sub
            If newName <> .Text AndAlso ActiveBranch.dictStations.Values.Any(Function(s) s.dictParameters.ContainsKey(.Text) AndAlso s.dictParameters.ContainsKey(newName)) Then
                WarningMsg("Parameter name already exists; please specify unique name.")
                Exit Sub
            End If
            For Each s As clsStation In ActiveBranch.dictStations.Values
                If s.dictParameters.ContainsKey(.Text) Then
                    Dim p As clsParameter = s.dictParameters(.Text)
                    p.Name = newName.Replace(";", ":").Replace("'", "").Replace("""", "")
                    ' Dictionary keys cannot be changed in place, so each parameter is removed and
                    ' added again under the new key.
                    s.dictParameters.Remove(.Text)
                    s.dictParameters.Add(newName, p)
                End If
            Next
            ' Deselecting and reselecting the station forces lstStationsAgg_SelectedIndexChanged
            ' to reload lstParmsAgg with the new key before the new name is selected.
            Dim staname As String = lstStationsAgg.Text
            lstStationsAgg.SelectedIndex = -1
            lstStationsAgg.Text = staname
            .Text = newName
        End With
    End Sub

    ''' <summary>
    ''' Renames the selected station by removing it and adding it again under the new key, then
    ''' rebuilds the list and selects the new name.
    ''' </summary>
    Private Sub RenameStation()
        If cboBranch.SelectedIndex = -1 Then Exit Sub
        With lstStationsAgg
            Dim newName As String = InputBox("Enter new name for this aggregate station:", "Rename Station", .Text)
            If newName = "" Then Exit Sub
            If newName <> .Text AndAlso ActiveBranch.dictStations.ContainsKey(newName) Then
                WarningMsg("Station name already exists; please specify unique name.")
                Exit Sub
            End If
            Dim s As clsStation = ActiveBranch.dictStations(.Text)
            s.Name = newName.Replace(";", ":").Replace("'", "").Replace("""", "")
            ActiveBranch.dictStations.Remove(.Text)
            ActiveBranch.dictStations.Add(newName, s)
            FillStationList()
            .Text = newName
        End With
    End Sub

    ''' <summary>
    ''' Val reads the leading number and returns 0 for non-numeric text, so "12.5 km" stores 12.5
    ''' and "abc" stores 0.
    ''' </summary>
    Private Sub txtLength_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLength.Validated
        If ActiveStation() Is Nothing Then Exit Sub
        ActiveStation.Length = Val(Me.txtLength.Text)
    End Sub

    Private Sub btnEfdcBuildBranches_Click(sender As Object, e As EventArgs) Handles btnEfdcBuildBranches.Click
        Try
            Dim IsLongitudinal As Boolean = cboEfdcBranchType.SelectedIndex = 0
            Dim StationIndices() As String = Me.txtEfdcIndices.Text.Split(",")
            Dim ParmList() As String = Me.txtEfdcParmList.Text.Split(",")
            Dim iMin As Integer, iMax As Integer, jMin As Integer, jMax As Integer
            ' Grid bounds are taken as the first and last items of the MinI and MinJ combos.
            With cboEFDCMinI
                iMin = .Items(0)
                iMax = .Items(.Items.Count - 1)
            End With
            With cboEFDCMinJ
                jMin = .Items(0)
                jMax = .Items(.Items.Count - 1)
            End With

            Dim pts(cboEFDCMinI.Items(cboEFDCMinI.Items.Count - 1), cboEFDCMinJ.Items(cboEFDCMinJ.Items.Count - 1)) As PointF
            With dgEFDC
                For i = 0 To .RowCount - 1
                    If TestNull(.Item(0, i).Value, Double.MinValue) <> Double.MinValue Then
                        Dim pt1 As Integer = CType(TestNull(.Item(0, i).Value, 0), Integer)
                        Dim pt2 As Integer = CType(TestNull(.Item(1, i).Value, 0), Integer)
                        Dim ptX As Double = CType(TestNull(.Item(2, i).Value, 0.0), Double)
                        Dim ptY As Double = CType(TestNull(.Item(3, i).Value, 0.0), Double)
                        If pt1 >= 0 And pt1 <= pts.GetUpperBound(0) And pt2 >= 0 And pt2 <= pts.GetUpperBound(1) Then _
                            pts(pt1, pt2) = New PointF(ptX, ptY)
                    End If
                Next
            End With
            ' Example for a longitudinal profile: "ALL, 3, 5-7" gives J from jMin to jMax, then
            ' J=3, then J=5, 6 and 7. A single branch name can be generated more than once.
            For Each branchid As String In StationIndices
                Dim startI As Integer = 0
                Dim endI As Integer = 0
                If branchid.Trim.ToUpper = "ALL" Then
                    startI = IIf(IsLongitudinal, jMin, iMin)
                    endI = IIf(IsLongitudinal, jMax, iMax)
                ElseIf branchid.Contains("-") Then
                    startI = Val(branchid.Split("-")(0))
                    endI = Val(branchid.Split("-")(1))
                Else
                    startI = Val(branchid)
                    endI = Val(branchid)
                End If
                For I = startI To endI
                    Dim branch As New clsBranch($"{IIf(IsLongitudinal, "Longitudinal", "Lateral")} Profile ({IIf(IsLongitudinal, "J", "I")}={I})")

                    For j As Integer = IIf(IsLongitudinal, iMin, jMin) To IIf(IsLongitudinal, iMax, jMax)
                        Dim newStation As New clsStation("")
                        newStation.Length = 0
                        If IsLongitudinal Then
                            newStation.Name = $"I={j}, J={I}"
                            ' A station's length is the running sum of X values (longitudinal) or
                            ' Y values (lateral) of the cells at indices 0 to j-1. Cells that no
                            ' row set stay empty and are skipped. Example: X values 100, 150 and
                            ' 120 at I=0 to 2 give the station at I=3 a length of 370.
                            For pt = 0 To j - 1
                                If Not pts(pt, I) = Nothing Then
                                    newStation.Length += pts(pt, I).X
                                End If
                            Next
                        Else
                            newStation.Name = $"I={I}, J={j}"
                            For pt = 0 To j - 1
                                If Not pts(I, pt) = Nothing Then
                                    newStation.Length += pts(I, pt).Y
                                End If
                            Next
                        End If
                        ' A parameter is added only when TryGetEfdcStationIndex finds the cell,
                        ' and the returned index selects an item of chkStationsSim, so that list
                        ' must already be filled. A station is kept only if it has at least one
                        ' parameter.
                        For Each pName As String In ParmList
                            Dim newParm As New clsParameter(pName.Trim.ToUpper)
                            Dim idx As Integer = -1
                            If If(IsLongitudinal, TryGetEfdcStationIndex(j, I, idx), TryGetEfdcStationIndex(I, j, idx)) Then
                                newParm.lstStationsSim.Add(chkStationsSim.Items.Item(idx))
                                newStation.dictParameters.Add(newParm.Name, newParm)
                            End If
                        Next
                        If newStation.dictParameters.Count > 0 Then branch.dictStations.Add(newStation.Name, newStation)
                    Next

                    If branch.dictStations.Count > 0 Then
                        ' A branch is kept only if it has a station. An existing branch with the
                        ' same name is replaced whole, losing its earlier assignments.
                        If Calibration.dictBranches.ContainsKey(branch.Name) Then
                            Calibration.dictBranches.Item(branch.Name) = branch
                        Else
                            Calibration.dictBranches.Add(branch.Name, branch)
                        End If
                    End If
                Next
            Next
            ' The branch combo is rebuilt from the dictionary, and selecting index 0 fires
            ' cboBranch_SelectedIndexChanged.
            cboBranch.Items.Clear()
            For Each key As String In Calibration.dictBranches.Keys
                cboBranch.Items.Add(key)
            Next
            cboBranch.SelectedIndex = IIf(cboBranch.Items.Count = 0, -1, 0)
            WarningMsg("New branches and stations have been created as requested. You must now manually assign EFDC depths and parameters to each aggregate station and parameter. The ""Set for all aggregate stations"" link can be used to simplify the process after setting the desired depths and parameters for the first station.")
        Catch ex As Exception
            frmError.ErrorMsg("", ex)
        End Try
    End Sub


End Class
