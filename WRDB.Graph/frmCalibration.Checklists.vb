' Keeps the calibration form's checklists in step with the selected aggregate parameter.
' UpdateChecklists checks the mapped station and parameter names in the measured and simulated
' lists, and SaveChecklists reads them back into the parameter; SaveChecklists runs before tab
' switches, saving and closing. Choosing a measured or simulated table refills the list items
' first and only then reapplies the checks, because clearing the items drops them. The other
' handlers add aggregate parameters to one station or to every station of the branch, copy date
' and depth limits into the calibration, or write the calibration to a file through clsIniFile.
Imports System.IO
Imports WRDB.Data
Imports WRDB.Controls

Partial Public Class frmCalibration

    ''' <summary>Checks the measured and simulated items mapped to the selected aggregate parameter (the reverse of SaveChecklists).</summary>
    Private Sub UpdateChecklists()
        Dim p As clsParameter = ActiveParameter()
        SetChecklist(chkStationsMeas, If(p Is Nothing, Nothing, p.lstStationsMeas))
        SetChecklist(chkParmsMeas, If(p Is Nothing, Nothing, p.lstParametersMeas))
        ' When IsEfdc, IsWasp or IsBMD2 is set, the simulated parameters go to chkEFDCParms and
        ' chkStationsSim keeps whatever checks it already had.
        If IsEfdc OrElse IsWasp OrElse IsBMD2 Then
            SetChecklist(chkEFDCParms, If(p Is Nothing, Nothing, p.lstParametersSim))
        Else
            SetChecklist(chkStationsSim, If(p Is Nothing, Nothing, p.lstStationsSim))
            SetChecklist(chkParmsSim, If(p Is Nothing, Nothing, p.lstParametersSim))
        End If
        ' The label counts are refreshed after the checks change, so they show the new totals.
        UpdateLabels()
    End Sub

    Private Sub SetChecklist(chk As CheckedListBox, lst As List(Of String))
        For i As Integer = 0 To chk.Items.Count - 1
            Dim item As String = CStr(chk.Items(i))
            ' Station items are compared only up to the first DashSeparator, so an item "A<sep>B"
            ' matches the key "A"; parameter items are compared whole.
            Dim key As String = If(chk Is chkStationsMeas OrElse chk Is chkStationsSim, item.SplitString(DashSeparator)(0), item)
            ' With no active parameter, lst is Nothing and every item is unchecked.
            chk.SetItemChecked(i, lst IsNot Nothing AndAlso lst.Contains(key))
        Next
    End Sub

    ''' <summary>The list headings show how many items are mapped.</summary>
    Private Sub UpdateLabels()
        ' For example, 3 of 10 measured stations checked gives "Stations (3 of 10)". The simulated
        ' labels are set here even when chkEFDCParms is the list in use.
        lblStaMeas.Text = $"Stations ({chkStationsMeas.CheckedItems.Count} of {chkStationsMeas.Items.Count})"
        lblParmMeas.Text = $"Parameters ({chkParmsMeas.CheckedItems.Count} of {chkParmsMeas.Items.Count})"
        lblStaSim.Text = $"Stations ({chkStationsSim.CheckedItems.Count} of {chkStationsSim.Items.Count})"
        lblParmSim.Text = $"Parameters ({chkParmsSim.CheckedItems.Count} of {chkParmsSim.Items.Count})"
    End Sub

    ''' <summary>New aggregate parameter of the selected station (AllStations: of every station of the branch).</summary>
    Private Sub NewParm(AllStations As Boolean)
        If ActiveStation() Is Nothing Then Exit Sub
        Dim newName As String = InputBox("Enter name of new aggregated parameter to which measured and simulated data parameters will be mapped:", "New Parameter")
        ' An empty entry, which is also what Cancel returns, abandons the new parameter.
        If newName = "" Then Exit Sub
        ' Semicolons become colons and both quote marks are removed, so "DO;surf's" becomes
        ' "DO:surfs".
        newName = newName.Replace(";", ":").Replace("'", "").Replace("""", "")
        ' Uniqueness is checked only against the active station. With AllStations, other stations
        ' that already have the name are skipped below, so their existing parameter and mappings
        ' are kept.
        If ActiveStation.dictParameters.ContainsKey(newName) Then
            WarningMsg("Parameter name already exists; please specify unique name.")
            Exit Sub
        End If
        For Each s As clsStation In If(AllStations, ActiveBranch.dictStations.Values.ToList, New List(Of clsStation) From {ActiveStation()})
            If Not s.dictParameters.ContainsKey(newName) Then s.dictParameters.Add(newName, New clsParameter(newName))
        Next
        lstParmsAgg.Items.Add(newName)
        lstParmsAgg.Text = newName
    End Sub

    Private Sub btnStationsAgg_Click(sender As Object, e As EventArgs) Handles btnStationsAgg.Click
        NewStation()
    End Sub

    Private Sub btnParmsAgg_Click(sender As Object, e As EventArgs) Handles btnParmsAgg.Click
        NewParm(False)
    End Sub

    Private Sub mnuParmList_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles mnuParmList.ItemClicked
        If e.ClickedItem Is mnuNewParm Then
            NewParm(False)
        ElseIf e.ClickedItem Is mnuNewParmAll Then
            NewParm(True)
        ElseIf e.ClickedItem Is mnuDeleteParm Then
            DeleteParm(False)
        ElseIf e.ClickedItem Is mnuDeleteParmAll Then
            DeleteParm(True)
        ElseIf e.ClickedItem Is mnuAssignParm Then
            ' Assigning needs a selected parameter; the other actions are called without this
            ' check.
            If ActiveParameter() IsNot Nothing Then AssignParm()
        ElseIf e.ClickedItem Is mnuRenameParm Then
            RenameParm()
        End If
    End Sub

    ''' <summary>Measured table chosen: its stations and PCodes fill the measured lists.</summary>
    Private Async Sub cboTableMeas_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboTableMeas.SelectedIndexChanged
        Try
            ' Takes the first open table with the chosen name, skipping calibration tables.
            Dim tbl As clsTable = OpenTables.FirstOrDefault(Function(t) t.TableName = cboTableMeas.Text AndAlso t.TableType <> clsTable.enumTableType.Calibration)
            ' An unmatched name leaves tblMeasured and both measured lists as they were.
            If tbl Is Nothing Then Return
            Calibration.tblMeasured = tbl
            Using cts As New CancellationTokenSourceEx(Cancellation)
                ' Both lists are cleared and refilled before UpdateChecklists reapplies the active
                ' parameter's checks. Only the PCode query receives the cancellation token.
                chkStationsMeas.Items.Clear()
                chkStationsMeas.Items.AddRange((Await tbl.GetStationListFormatted("")).ToArray)
                chkParmsMeas.Items.Clear()
                chkParmsMeas.Items.AddRange((Await tbl.GetPCodeList("", cts.Token)).ToArray)
            End Using
            UpdateChecklists()
        Catch ex As Exception
            ' Any exception, including one from the awaited queries, is reported here, because an
            ' exception that escapes an Async Sub handler would be raised on the UI thread.
            frmError.ErrorMsg("", ex)
        End Try
    End Sub

    Private Async Sub cboTableSim_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboTableSim.SelectedIndexChanged
        Try
            Await UpdateSimTab()
            UpdateChecklists()
        Catch ex As Exception
            frmError.ErrorMsg("", ex)
        End Try
    End Sub

    ''' <summary>Writes the mappings to a .GraphCalib file (read back by Load...).</summary>
    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        Try
            ' Runs first so that checks not yet stored for the current parameter are included in
            ' the file.
            SaveChecklists()
            Using dlg As New SaveFileDialog With {.AddExtension = True, .DefaultExt = ".GraphCalib", .Filter = "Graph Calibration Files|*.GraphCalib", .OverwritePrompt = True, .Title = "Save Graph Calibration Mappings File", .FileName = Calibration.Name}
                If GroupFileName <> "" Then dlg.InitialDirectory = Path.GetDirectoryName(GroupFileName)
                If dlg.ShowDialog(Me) <> DialogResult.OK Then Return
                ' The existing file is deleted so the saved file holds only the settings written
                ' now.
                If File.Exists(dlg.FileName) Then File.Delete(dlg.FileName)
                Dim ini As New clsIniFile(dlg.FileName, False)
                Calibration.SaveSettings(ini, "Mappings")
                ini.Save()
            End Using
        Catch ex As Exception
            frmError.ErrorMsg("Save File Error", ex, Nothing)
        End Try
    End Sub

    ''' <summary>The filter buttons clear their filter box, listing every segment or variable again.</summary>
    Private Sub btnSegments_Click(sender As Object, e As EventArgs) Handles btnSegments.Click
        txtSegments.Clear()
    End Sub

    Private Sub btnVariables_Click(sender As Object, e As EventArgs) Handles btnVariables.Click
        txtVariables.Clear()
    End Sub

    Private Sub txtFilter_Enter(sender As Object, e As EventArgs) Handles txtSegments.Enter, txtVariables.Enter
        ' BeginInvoke delays SelectAll until focus handling ends; a direct call can be undone when
        ' a mouse click places the caret.
        BeginInvoke(New Action(Sub() CType(sender, TextBox).SelectAll()))
    End Sub

    Private Sub dtDate_Validated(sender As Object, e As EventArgs) Handles dtMinDate.Validated, dtMaxDate.Validated
        ' Both dates are copied whichever picker was validated.
        Calibration.MinDate = dtMinDate.Value
        Calibration.MaxDate = dtMaxDate.Value
    End Sub

    Private Sub txtDepth_Validated(sender As Object, e As EventArgs) Handles txtMinDepth.Validated, txtMaxDepth.Validated
        Dim p As clsParameter = ActiveParameter()
        If p Is Nothing Then Return
        ' Non-numeric or blank text leaves that bound open. For example, a blank minimum and a
        ' maximum of "5" give MinDepth = Double.MinValue and MaxDepth = 5.
        p.MinDepth = If(IsNumeric(txtMinDepth.Text), CDbl(txtMinDepth.Text), Double.MinValue)
        p.MaxDepth = If(IsNumeric(txtMaxDepth.Text), CDbl(txtMaxDepth.Text), Double.MaxValue)
    End Sub

    Private Sub tabMain_SelectedIndexChanged(sender As Object, e As EventArgs) Handles tabMain.SelectedIndexChanged
        ' The checks are saved before the reload so that nothing checked is lost when the lists
        ' are refreshed.
        SaveChecklists()
        UpdateChecklists()
    End Sub

    Private Sub btnHelp_Click(sender As Object, e As EventArgs) Handles btnHelp.Click
        ShowHelp(enumHelpManuals.Graph, enumHelpTopics.Contents)
    End Sub

    ''' <summary>The open lists are saved into the calibration before the form goes.</summary>
    Private Sub frmCalibration_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        SaveChecklists()
    End Sub

End Class
