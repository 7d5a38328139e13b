' Fills the calibration form's simulated-data tab from the open table chosen in cboTableSim, and
' detects whether that table holds gridded EFDC, WASP or BMD2 model output. UpdateSimTab fills the
' station and parameter checklists. It sets IsEfdc, IsWasp and IsBMD2, which decide whether the 3D
' checkbox, the segment and variable panels and the I/J/depth pickers are shown. Toggling
' chkShow3D runs UpdateSimTab again, so the flags are worked out again and then cleared when 3D is
' off. btnLoad_Click replaces Calibration with mappings read from a file. txtSegments_TextChanged
' filters the simulated station list by a pattern.
Imports System.IO
Imports BMD2Net
Imports System.Threading.Thread
Imports ZedGraph

Imports WRDB.Controls
Imports WRDB.Data

Partial Public Class frmCalibration
  Inherits System.Windows.Forms.Form

  ''' <summary>
  ''' Returns True when it completes; if cancellation is requested, ThrowIfCancellationRequested
  ''' throws out of the method instead. Sets Calibration.tblSimulated and the three model flags,
  ''' which other code on the form reads.
  ''' </summary>
  Private Async Function UpdateSimTab() As Task(Of Boolean)

    Using tokSrc As New CancellationTokenSourceEx(Me.Cancellation)

      For Each _tbl In modGraph.OpenTables   ' global list of tables loaded into WRDB
        tokSrc.Token.ThrowIfCancellationRequested()
        ' Tables are matched by name, and the Exit For below stops at the first match.
        If _tbl.TableName = cboTableSim.Text Then

          Calibration.tblSimulated = _tbl
          chkStationsSim.Items.Clear()
          chkStationsSim.Items.AddRange((Await _tbl.GetStationListFormatted("")).ToArray)
          chkParmsSim.Items.Clear()
          chkParmsSim.Items.AddRange((Await _tbl.GetPCodeList("", tokSrc.Token)).ToArray)
          ' Resets the flags so a model type found for the previously selected table does not
          ' carry over.
          IsEfdc = False
          IsWasp = False
          IsBMD2 = False

          ' only provide station option when the table has efdc model results (i,j,k)
          Dim iEFDC As Integer = 0
          Dim jEFDC As Integer = 0
          Dim iWasp As Integer = 0
          Dim jWasp As Integer = 0
          Dim kWasp As Integer = 0
          Dim iBMD2 As Integer = 0
          Dim jBMD2 As Integer = 0
          Dim kBMD2 As Integer = 0

          Dim listEFDC_I As New List(Of Integer)
          Dim listEFDC_J As New List(Of Integer)
          Dim listEFDC_KDepth As New List(Of String)
          Dim listEFDC_Parm As New List(Of String)

          For iSt = 0 To chkStationsSim.Items.Count - 1
            If TryGetEfdcIJ(iSt, iEFDC, jEFDC) Then
              If Not listEFDC_I.Contains(iEFDC) Then listEFDC_I.Add(iEFDC)
              If Not listEFDC_J.Contains(jEFDC) Then listEFDC_J.Add(jEFDC)
            End If
          Next iSt
          If listEFDC_I.Count > 0 And listEFDC_J.Count > 0 Then
            For iParm = 0 To chkParmsSim.Items.Count - 1
              Dim Depth As String = ""
              Dim Parm As String = ""
              If TryGetEfdcDepth(iParm, Depth, Parm) Then
                If Not listEFDC_KDepth.Contains(Depth) Then listEFDC_KDepth.Add(Depth)
              End If
              If Not listEFDC_Parm.Contains(Parm) Then listEFDC_Parm.Add(Parm)
            Next iParm

            ' check that data is available for at least two distinct depths for specified index numbers
            If listEFDC_KDepth.Count > 1 And listEFDC_Parm.Count > 0 Then IsEfdc = True
          End If

          If Not IsEfdc Then   ' same for Wasp, but restricts to output provided from DYNTOXGEN constituent classes
            ' The I, J and depth lists are reused and cleared so EFDC values do not mix with WASP
            ' ones. Depths are stored as "K=" plus the layer number.
            listEFDC_I.Clear()
            listEFDC_J.Clear()
            listEFDC_KDepth.Clear()
            For iSt = 0 To chkStationsSim.Items.Count - 1
              If TryGetWaspIJK(iSt, iWasp, jWasp, kWasp) Then
                If Not listEFDC_I.Contains(iWasp) Then listEFDC_I.Add(iWasp)
                If Not listEFDC_J.Contains(jWasp) Then listEFDC_J.Add(jWasp)
                If Not listEFDC_KDepth.Contains("K=" & kWasp) Then listEFDC_KDepth.Add("K=" & kWasp)
              End If
            Next iSt
            ' The depth keys are sorted as text, so for layers 2 and 10 the order is "K=10",
            ' "K=2".
            listEFDC_KDepth.Sort()
            If listEFDC_I.Count > 0 And listEFDC_J.Count > 0 And listEFDC_KDepth.Count > 0 Then
              For iParm = 0 To chkParmsSim.Items.Count - 1
                Dim Parm As String = chkParmsSim.Items(iParm)
                If Not listEFDC_Parm.Contains(Parm) Then listEFDC_Parm.Add(Parm)
              Next iParm
              listEFDC_Parm.Sort()
              If listEFDC_Parm.Count > 0 Then IsWasp = True
            End If
          End If

          ' BMD2 is checked for any table of BMD2 type, whatever the EFDC/WASP result. A single
          ' segment that TryGetBMD2IJK rejects turns the flag off and ends the scan. Depth keys
          ' here are the plain layer number, with no "K=" prefix.
          If _tbl.TableType = clsTable.enumTableType.BMD2 Then
            IsBMD2 = True
            Dim i As Integer
            For i = 0 To _tbl.dsBMD2.NumSegments - 1
              If TryGetBMD2IJK(_tbl, i, iBMD2, jBMD2, kBMD2) Then
                If Not listEFDC_I.Contains(iBMD2) Then listEFDC_I.Add(iBMD2)
                If Not listEFDC_J.Contains(jBMD2) Then listEFDC_J.Add(jBMD2)
                If Not listEFDC_KDepth.Contains(CStr(kBMD2)) Then listEFDC_KDepth.Add(CStr(kBMD2))
              Else
                IsBMD2 = False
                Exit For
              End If
            Next i
            listEFDC_KDepth.Sort()
            If listEFDC_I.Count > 0 And listEFDC_J.Count > 0 And listEFDC_KDepth.Count > 0 Then
              For iParm = 0 To chkParmsSim.Items.Count - 1
                Dim Parm As String = chkParmsSim.Items(iParm)
                If Not listEFDC_Parm.Contains(Parm) Then listEFDC_Parm.Add(Parm)
              Next iParm
              listEFDC_Parm.Sort()
              If listEFDC_Parm.Count = 0 Then IsBMD2 = False
            End If
          End If

          ' The 3D checkbox is offered whenever a model type was detected. If it is unchecked, the
          ' flags are cleared so the layout below falls back to 2D, but the segment and variable
          ' panels stay visible.
          If IsEfdc Or IsWasp Or IsBMD2 Then
            chkShow3D.Visible = True
            chkShow3D.Enabled = True
            If Not chkShow3D.Checked Then      ' 3D option turned off (default to 2 dimensional mode)
              IsEfdc = False
              IsWasp = False
              IsBMD2 = False
            End If
            tblSegments.Visible = True   ' because station number is i or i,j and not a simple number in multi-segmented models
            tblVariables.Visible = True
          Else
            chkShow3D.Visible = False
            chkShow3D.Enabled = False
            tblSegments.Visible = False
            tblVariables.Visible = False
          End If

          ' Reaching this branch needs both a detected model type and chkShow3D checked.
          If IsEfdc Or IsWasp Or IsBMD2 Then
            listEFDC_I.Sort()
            cboEFDCMinI.Items.Clear()
            cboEFDCMaxI.Items.Clear()
            ' Each distinct I (and J below) goes into both the min and max pickers, in ascending
            ' numeric order.
            For Each i In listEFDC_I
              cboEFDCMinI.Items.Add(i) : cboEFDCMaxI.Items.Add(i)
            Next i
            listEFDC_J.Sort()
            cboEFDCMinJ.Items.Clear()
            cboEFDCMaxJ.Items.Clear()
            For Each j In listEFDC_J
              cboEFDCMinJ.Items.Add(j) : cboEFDCMaxJ.Items.Add(j)
            Next j
            chkEFDCDepth.Items.Clear()
            chkEFDCDepth.Items.AddRange(listEFDC_KDepth.ToArray)
            chkEFDCParms.Items.Clear()
            chkEFDCParms.Items.AddRange(listEFDC_Parm.ToArray)
            cboEFDCWeightingParm.Items.Clear()
            cboEFDCWeightingParm.Items.AddRange(listEFDC_Parm.ToArray)
            UpdateChecklists()
            ' Puts the saved weighting parameter back after its list has been rebuilt.
            cboEFDCWeightingParm.Text = Calibration.WeightingParameter

            tblSimGeneral.Visible = False
            tabSim.Visible = True
            ' Swaps which of rows 2 and 3 takes the space, showing tabSim in place of
            ' tblSimGeneral.
            tblSim.RowStyles(2).Height = 0
            tblSim.RowStyles(3).Height = 100
          Else   ' only adjustment is the time series for the parameter selected. No need to weight spatially
            tblSimGeneral.Visible = True
            tabSim.Visible = False
            tblSim.RowStyles(2).Height = 100
            tblSim.RowStyles(3).Height = 0
          End If

          Dim dateRange = Await _tbl.GetDateRange()
          ' A DateMin of Date.MaxValue is treated as "no dates" and leaves the pickers as they
          ' were.
          If dateRange.DateMin <> Date.MaxValue Then
            dtMinDate.Value = dateRange.DateMin  ' set range of date values initially to full extent of the table
            dtMaxDate.Value = dateRange.DateMax
          End If

          ' Runs even when no table matched, so the checklists and labels still refresh.
          Exit For   ' assume only need to load one table
        End If
      Next _tbl

      UpdateChecklists()
      UpdateLabels()
      Return True
    End Using
  End Function

  ''' <summary>
  ''' Loads a saved calibration mapping file and makes it the current Calibration.
  ''' </summary>
  Private Async Sub btnLoad_Click(sender As Object, e As EventArgs) Handles btnLoad.Click

    Dim FileDialog As System.Windows.Forms.OpenFileDialog = Nothing
    Try
      FileDialog = New System.Windows.Forms.OpenFileDialog()

      FileDialog.AddExtension = True
      FileDialog.AutoUpgradeEnabled = True
      FileDialog.CheckFileExists = True
      FileDialog.CheckPathExists = True
      FileDialog.DefaultExt = ".GraphCalib"
      FileDialog.Filter = "Graph Calibration Files|*.GraphCalib"
      If GroupFileName <> "" Then FileDialog.InitialDirectory = Path.GetDirectoryName(GroupFileName)
      FileDialog.Multiselect = False
      FileDialog.Title = "Load Graph Calibration Mappings File"

      If FileDialog.ShowDialog(Me) = DialogResult.OK Then
        ' The current name is kept and reapplied after Initialize, so loading a file does not
        ' rename this calibration.
        Dim cname As String = Calibration.Name
        Dim cfile As New clsIniFile(FileDialog.FileName, False)
        Dim loaded As New clsCalibration("")
        Await loaded.LoadSettingsAsync(cfile, "Mappings")
        Calibration = loaded
        Initialize()
        Calibration.Name = cname

        ' Warns when either the measured or the simulated table of the loaded mapping is not among
        ' the open tables, then picks defaults for any unselected combo box.
        If Not (OpenTables.Contains(Calibration.tblMeasured) And OpenTables.Contains(Calibration.tblSimulated)) Then
          WarningMsg("The tables associated with the measured and/or simulated data are not loaded. Please check to make sure that appropriate tables are referenced.", "", Nothing, False, "WRDB Warning")

          ' default to a non-binary file
          If cboTableMeas.SelectedIndex = -1 Then
            For i As Integer = 0 To cboTableMeas.Items.Count - 1
              ' For measured data, the first table whose upper-cased name does not match "*.BMD*"
              ' is chosen; for simulated data below, the first one that does match. For example,
              ' "RUN.BMD2" is skipped here but picked below.
              If cboTableMeas.Items(i).ToString.ToUpper Like "*.BMD*" = False Then
                cboTableMeas.SelectedIndex = i
                Exit For
              End If
            Next
          End If

          If cboTableSim.SelectedIndex = -1 Then
            For i As Integer = 0 To cboTableSim.Items.Count - 1
              If cboTableSim.Items(i).ToString.ToUpper Like "*.BMD*" Then
                cboTableSim.SelectedIndex = i
                Exit For
              End If
            Next
          End If
        End If

      End If
      ' Setting the reference to Nothing after disposing stops the Finally block from disposing it
      ' a second time. The Finally still disposes it if an exception skipped these lines.
      FileDialog.Dispose()
      FileDialog = Nothing

    Catch ex As Exception
      ' Being an Async Sub, this handler must catch its own errors, including failures in
      ' LoadSettingsAsync, or they would escape to the UI thread.
      frmError.ErrorMsg("Load File Error", ex, Nothing)
    Finally
      If FileDialog IsNot Nothing Then FileDialog.Dispose()
    End Try
  End Sub

  Private Async Sub chkShow3D_CheckedChanged(sender As Object, e As EventArgs) Handles chkShow3D.CheckedChanged
    ' Detection is rerun in full, so the checklists are reloaded from the table.
    Await UpdateSimTab()
  End Sub

  ''' <summary>
  ''' Rebuilds chkStationsSim, keeping only stations whose name contains the typed text,
  ''' case-insensitively.
  ''' </summary>
  Private Async Sub txtSegments_TextChanged(sender As Object, e As EventArgs) Handles txtSegments.TextChanged
    Dim list As CheckedListBox = chkStationsSim
    list.Items.Clear()
    For Each _tbl In OpenTables   ' global list of tables loaded into WRDB
      If _tbl.TableName = cboTableSim.Text Then

        Dim stations = Await _tbl.GetStationListFormatted("")
        ' Cleared again after the await, because another keystroke's handler can run during the
        ' await and add its own items.
        list.Items.Clear()
        For Each Station In stations

          Try
            ' The typed text becomes part of a Like pattern, so ?, # and [ ] act as wildcards. A
            ' malformed pattern raises ArgumentException, which is swallowed, so that station is
            ' just left out.
            If Station.ToUpper Like "*" & txtSegments.Text.ToUpper & "*" Then
              list.Items.Add(Station)
            End If
          Catch ex As ArgumentException
          End Try
        Next Station

        Exit For   ' assume only need to load one table
      End If
    Next _tbl
  End Sub

End Class
