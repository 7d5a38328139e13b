Imports WRDB.Data
Imports WRDB.Graph.modGraph

Partial Public Class frmCalibration
    Inherits System.Windows.Forms.Form

    Private Cancellation As New clsCancellation
    ''' <summary>
    ''' Model-type flags. Where several are tested in turn, EFDC is checked first, then WASP, then
    ''' BMD2.
    ''' </summary>
    Private IsBMD2 As Boolean = False
    Private IsEfdc As Boolean = False
    Private IsWasp As Boolean = False


    Private Sub cboEfdcBranchType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboEfdcBranchType.SelectedIndexChanged
        If cboEfdcBranchType.SelectedIndex = 0 Then
            lblEfdcIndices.Text = "List of desired J values:"
        Else
            lblEfdcIndices.Text = "List of desired I values:"
        End If
    End Sub

    Private Sub cboEFDCWeightingParm_SelectionChangeCommitted(ByVal sender As Object, ByVal e As EventArgs) Handles cboEFDCWeightingParm.SelectionChangeCommitted
        ' Only a real selection is stored. SelectedIndex is read late-bound from sender.
        If Not sender.SelectedIndex = -1 Then
            Calibration.WeightingParameter = cboEFDCWeightingParm.Text
        End If
    End Sub

    Private Sub cboEFDC_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboEFDCMinI.SelectedIndexChanged, cboEFDCMaxI.SelectedIndexChanged
        If Not cboEFDCMinI.SelectedIndex = -1 And Not cboEFDCMaxI.SelectedIndex = -1 Then
            Dim intI1 As Integer = cboEFDCMinI.Text
            Dim intI2 As Integer = cboEFDCMaxI.Text
            Dim lstEFDCJ As New List(Of Integer)
            For i1 As Integer = 0 To chkStationsSim.Items.Count - 1
                Dim intI, intJ, intK As Integer
                ' Success is judged by the EFDC parser when IsEfdc is set, and by the WASP I/J/K
                ' parser otherwise, which includes BMD2. Each J is kept once.
                If IIf(IsEfdc, TryGetEfdcIJ(i1, intI, intJ), TryGetWaspIJK(i1, intI, intJ, intK)) AndAlso intI >= intI1 AndAlso intI <= intI2 AndAlso Not lstEFDCJ.Contains(intJ) AndAlso Not lstEFDCJ.Contains(intJ) Then
                    lstEFDCJ.Add(intJ)
                End If
            Next

            ' Sorted so both J combo boxes list values in ascending order.
            lstEFDCJ.Sort()
            For i As Integer = 1 To 2
                Dim cboTemp As ComboBox = Choose(i, cboEFDCMinJ, cboEFDCMaxJ)
                ' Items.Clear resets the selection, so the current text is kept first and restored
                ' if the value is still offered. Otherwise the first item is chosen, or nothing
                ' when the list is empty.
                Dim strText As String = cboTemp.Text
                cboTemp.Items.Clear()
                For Each intTemp As Integer In lstEFDCJ
                    cboTemp.Items.Add(intTemp)
                Next
                If IsNumeric(strText) AndAlso cboTemp.Items.Contains(CInt(Val(strText))) Then               'Check if the selection still exists, restore if it does
                    cboTemp.Text = strText
                ElseIf cboTemp.Items.Count = 0 Then
                    cboTemp.SelectedIndex = -1
                Else
                    cboTemp.SelectedIndex = 0
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' SelectionChangeCommitted fires only on user choices, so the programmatic index changes in
    ''' the handler above do not trigger a recount.
    ''' </summary>
    Private Sub cboEFDC_SelectedIndexCommitted(sender As Object, e As EventArgs) Handles cboEFDCMinI.SelectionChangeCommitted, cboEFDCMinJ.SelectionChangeCommitted, cboEFDCMaxJ.SelectionChangeCommitted, cboEFDCMaxI.SelectionChangeCommitted
        GetCheckedStations()
    End Sub


    ''' <summary>
    ''' For EFDC, item 0 is an exclusive choice. Picking it unchecks all other depths, and picking
    ''' another depth unchecks item 0. If no depth stays checked, the parameter checks are cleared.
    ''' For WASP or BMD2 the checked items are K layers, so the station lists are rebuilt and the
    ''' checklists are not saved here. Clearing the selection lets a repeat click on the same item
    ''' raise the event again.
    ''' </summary>
    Private Sub chkEFDCDepth_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkEFDCDepth.SelectedIndexChanged
        With chkEFDCDepth
            If Not .SelectedIndex = -1 Then
                If IsEfdc Then
                    If .SelectedIndex = 0 Then
                        For i As Integer = 1 To .Items.Count - 1
                            .SetItemChecked(i, False)
                        Next
                        ClearCheckboxes(chkEFDCParms)
                    Else
                        .SetItemChecked(0, False)
                        If .CheckedItems.Count < 1 Then ClearCheckboxes(chkEFDCParms)
                    End If
                ElseIf IsWasp Or IsBMD2 Then
                    GetCheckedStations()
                    .SelectedItems.Clear()
                    Exit Sub
                End If
                SaveChecklists()
                .SelectedItems.Clear()
            End If
        End With
    End Sub

    Private Sub chkEFDCParms_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkEFDCParms.SelectedIndexChanged
        With DirectCast(sender, CheckedListBox)
            If Not .SelectedIndex = -1 Then
                ' While an aggregate parameter is selected, this list acts as single-check: all
                ' boxes are cleared and only the clicked one is checked.
                If lstParmsAgg.SelectedIndex <> -1 Then
                    ClearCheckboxes(DirectCast(sender, CheckedListBox))
                    .SetItemChecked(.SelectedIndex, True)
                End If

                SaveChecklists()
                .SelectedItems.Clear()
            End If
        End With


    End Sub

    ''' <summary>
    ''' Rebuilds lstStationsSim for every parameter of the active station, not only the active one.
    ''' It walks each I,J pair in the inclusive ranges and keeps names that resolve for the current
    ''' model type. Duplicate names are added once.
    ''' </summary>
    Private Sub GetCheckedStations()
        ClearCheckboxes(Me.chkStationsSim)
        ' A blank Max, or one below Min, is replaced by Min. Example: MinI 7 and MaxI 4 gives MaxI
        ' 7, a single-column range. Val of empty text is 0.
        If Val(cboEFDCMinI.Text) > Val(cboEFDCMaxI.Text) Or cboEFDCMaxI.Text = "" Then
            cboEFDCMaxI.Text = cboEFDCMinI.Text
        End If
        If Val(cboEFDCMinJ.Text) > Val(cboEFDCMaxJ.Text) Or cboEFDCMaxJ.Text = "" Then
            cboEFDCMaxJ.Text = cboEFDCMinJ.Text
        End If
        If Not ActiveParameter() Is Nothing Then
            ' The active parameter's list is emptied even when the range is incomplete. In that
            ' case it ends with no simulated stations while the other parameters keep theirs.
            ActiveParameter.lstStationsSim.Clear()
            If cboEFDCMinI.SelectedIndex <> -1 AndAlso cboEFDCMaxI.SelectedIndex <> -1 AndAlso cboEFDCMinJ.SelectedIndex <> -1 AndAlso cboEFDCMaxJ.SelectedIndex <> -1 Then
                For Each dictItem As clsParameter In ActiveStation.dictParameters.Values
                    dictItem.lstStationsSim.Clear()

                    ' CInt of the text assumes the combo boxes hold numbers, as filled by the
                    ' handler above.
                    For intI As Integer = CInt(cboEFDCMinI.Text) To CInt(cboEFDCMaxI.Text)
                        For intJ As Integer = CInt(cboEFDCMinJ.Text) To CInt(cboEFDCMaxJ.Text)
                            Dim strStationName As String = ""
                            If IsEfdc Then
                                If TryGetEfdcStationName(intI, intJ, strStationName) Then                            'Get the Full Station Name in the form of I=xx J=yy - Depth - Station
                                    ' Only the part before the dash separator is stored, matching
                                    ' the short names that SaveChecklist stores.
                                    strStationName = strStationName.SplitString(DashSeparator)(0) 'Isolate the short name when possible
                                    If Not dictItem.lstStationsSim.Contains(strStationName) Then dictItem.lstStationsSim.Add(strStationName)
                                End If
                            ElseIf IsWasp Then
                                ' Each checked depth item such as "K=2" becomes layer 2 after "K="
                                ' is removed. The station is looked up once per checked layer.
                                For intK As Integer = 0 To chkEFDCDepth.CheckedItems.Count - 1
                                    Dim intStationK As Integer = CInt(CStr(chkEFDCDepth.CheckedItems.Item(intK)).Replace("K=", ""))
                                    If TryGetWaspStationName(intI, intJ, intStationK, strStationName) Then
                                        strStationName = strStationName.SplitString(DashSeparator)(0)
                                        If Not dictItem.lstStationsSim.Contains(strStationName) Then dictItem.lstStationsSim.Add(strStationName)
                                    End If
                                Next
                            ElseIf IsBMD2 Then
                                ' Nothing passed for the Integer k becomes 0, so only segments
                                ' whose K metadata is 0 match.
                                If TryGetBMD2StationName(Calibration.tblSimulated, intI, intJ, Nothing, strStationName) Then
                                    strStationName = strStationName.SplitString(DashSeparator)(0)
                                    If Not dictItem.lstStationsSim.Contains(strStationName) Then dictItem.lstStationsSim.Add(strStationName)
                                End If
                            End If
                        Next
                    Next
                Next
            End If
            UpdateLabels()
        End If
    End Sub

    ''' <summary>
    ''' Merges the active parameter's simulated-parameter names into every parameter of every
    ''' station in the active branch. Names already present are skipped. The lists are modified in
    ''' place through the Select projection.
    ''' </summary>
    Private Sub lnkEfdcBuildParmSim_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs)
        For Each item As clsStation In ActiveBranch.dictStations.Values
            For Each parm As List(Of String) In item.dictParameters.Values.Select(Of List(Of String))(Function(x) x.lstParametersSim)
                For Each strParm As String In ActiveParameter.lstParametersSim
                    If Not parm.Contains(strParm) Then
                        parm.Add(strParm)
                    End If
                Next
            Next
        Next
    End Sub

    Private Sub txtEfdcParmList_Validated(ByVal sender As Object, e As EventArgs) Handles txtEfdcParmList.Validated
        ' Runs after validation succeeds, storing the typed list in upper case.
        txtEfdcParmList.Text = txtEfdcParmList.Text.ToUpper
    End Sub

    ''' <summary>
    ''' Reads I, J and K from the segment's metadata and returns False at the first missing key,
    ''' leaving the later ByRef arguments unchanged. Val parses leading digits, so "12abc" gives 12.
    ''' </summary>
    Private Function TryGetBMD2IJK(ByVal tbl As clsTable, ByVal index As Integer, ByRef i As Integer, ByRef j As Integer, ByRef k As Integer) As Boolean
        With tbl.dsBMD2
            If .SegmentMetaData(index).ContainsKey("I") Then
                i = CInt(Val(.SegmentMetaData(index)("I")))
            Else
                Return False
            End If
            If .SegmentMetaData(index).ContainsKey("J") Then
                j = CInt(Val(.SegmentMetaData(index)("J")))
            Else
                Return False
            End If
            If .SegmentMetaData(index).ContainsKey("K") Then
                k = CInt(Val(.SegmentMetaData(index)("K")))
            Else
                Return False
            End If
        End With
        Return True
    End Function

    ''' <summary>
    ''' Linear scan over all segments. The first segment with matching I, J and K decides the
    ''' result. If that segment's name is empty, the search stops with False instead of trying later
    ''' segments.
    ''' </summary>
    Private Function TryGetBMD2StationName(ByVal tbl As clsTable, ByVal i As Integer, ByVal j As Integer, ByVal k As Integer, ByRef name As String) As Boolean
        For intSeg As Integer = 0 To tbl.dsBMD2.NumSegments - 1
            Dim intSegI, intSegJ, intSegK As Integer
            If TryGetBMD2IJK(tbl, intSeg, intSegI, intSegJ, intSegK) AndAlso intSegI = i AndAlso intSegJ = j AndAlso intSegK = k Then
                name = tbl.dsBMD2.SegmentName(intSeg)
                Return Not String.IsNullOrEmpty(name)
            End If
        Next
        Return False
    End Function

    Private Function TryGetEfdcDepth(ByVal index As Integer, ByRef depth As String, ByRef parm As String) As Boolean
        Return TryGetEfdcDepth(chkParmsSim.Items(index).ToString, depth, parm)
    End Function

    ''' <summary>
    ''' Splits a simulated-parameter item into a depth prefix and a parameter name, and always
    ''' returns True. Examples: "Bot TEMP" gives "Bot"/"TEMP", "K=12 TEMP" gives "K=12"/"TEMP",
    ''' "Surf TEMP" gives "Surf"/"TEMP", and "layer K=12 TEMP" gives "layer K=12"/"TEMP". Any other
    ''' text is depth-averaged with the whole text as the parameter.
    ''' </summary>
    Private Function TryGetEfdcDepth(ByVal name As String, ByRef depth As String, ByRef parm As String) As Boolean
        If name.StartsWith("Bot") And name.Length > 4 Then
            depth = name.Substring(0, 3)
            parm = name.Substring(4)
        ElseIf name.StartsWith("K=") And name.Length > 5 Then
            depth = name.Substring(0, 4)
            parm = name.Substring(5)
        ElseIf name.StartsWith("Surf ") And name.Length > 5 Then
            depth = name.Substring(0, 4)
            parm = name.Substring(5)
        ElseIf name.StartsWith("layer K=") And name.Length > 11 Then
            depth = name.Substring(0, 10)
            parm = name.Substring(11)
        Else
            depth = DEPTH_AVERAGED
            parm = name
        End If
        Return True
    End Function

    Private Function TryGetEfdcIJ(ByVal index As Integer, ByRef i As Integer, ByRef j As Integer) As Boolean
        Return TryGetEfdcIJ(chkStationsSim.Items(index).ToString, i, j)
    End Function

    ''' <summary>
    ''' Fixed-column parse matching the "I={0,3} J={1,3}" layout. For "I= 12 J=  5", characters 2 to
    ''' 4 are " 12" and characters 8 to 10 are "  5", which give I=12 and J=5. Shorter names fail.
    ''' </summary>
    Private Function TryGetEfdcIJ(ByVal name As String, ByRef i As Integer, ByRef j As Integer) As Boolean
        If name.Contains("I=") And name.Contains("J=") And name.Length >= 11 Then
            Dim strI As String = name.Substring(2, 3)
            Dim strJ As String = name.Substring(8, 3)
            If IsNumeric(strI) And IsNumeric(strJ) Then
                i = CInt(Val(strI))
                j = CInt(Val(strJ))
                Return True
            End If
        End If
        Return False
    End Function

    Private Function TryGetEfdcParmIndex(ByVal depth As String, ByVal parm As String, ByRef index As Integer) As Boolean
        Dim strName As String = ""
        If TryGetEfdcParmName(depth, parm, strName) Then
            ' The name came from chkParmsSim itself, so IndexOf finds it.
            index = chkParmsSim.Items.IndexOf(strName)
            Return True
        Else
            Return False
        End If
    End Function

    Private Function TryGetEfdcParmName(ByVal depth As String, ByVal parm As String, ByRef name As String) As Boolean
        For i As Integer = 0 To chkParmsSim.Items.Count - 1
            Dim strItem As String = CStr(chkParmsSim.Items(i))
            ' Matches "depth parm", such as "Bot TEMP". For the depth-averaged case it also
            ' matches the bare parameter name. The first match wins.
            If strItem = String.Format("{0} {1}", depth, parm) Or depth = DEPTH_AVERAGED And strItem = parm Then
                name = strItem
                Return True
            End If
        Next
        Return False
    End Function

    Private Function TryGetEfdcStationIndex(ByVal i As Integer, ByVal j As Integer, ByRef index As Integer) As Boolean
        For k As Integer = 0 To chkStationsSim.Items.Count - 1
            ' Prefix match using the same right-aligned width-3 layout that TryGetEfdcIJ parses,
            ' for example "I=  3 J= 10".
            If CStr(chkStationsSim.Items(k)).StartsWith(String.Format("I={0,3} J={1,3}", i, j)) Then
                index = k
                Return True
            End If
        Next
        Return False
    End Function

    Private Function TryGetEfdcStationName(ByVal i As Integer, ByVal j As Integer, ByRef name As String) As Boolean
        Dim intIndex As Integer
        If TryGetEfdcStationIndex(i, j, intIndex) Then
            name = CStr(chkStationsSim.Items(intIndex))
            Return True
        Else
            Return False
        End If
    End Function

    Private Function TryGetWaspIJK(ByVal index As Integer, ByRef i As Integer, ByRef j As Integer, ByRef k As Integer) As Boolean
        Return TryGetWaspIJK(chkStationsSim.Items(index).ToString, i, j, k)
    End Function

    ''' <summary>
    ''' Text after the dash separator is dropped, then the rest is split on "=". For "I=4 J=7 K=2"
    ''' the parts are "I", "4 J", "7 K" and "2". Removing the letters leaves numbers that IsNumeric
    ''' accepts despite their spaces. The labels must appear in I, J, K order.
    ''' </summary>
    Private Function TryGetWaspIJK(ByVal name As String, ByRef i As Integer, ByRef j As Integer, ByRef k As Integer) As Boolean
        If name.Contains("I=") And name.Contains("J=") And name.Contains("K=") Then
            name = name.SplitString(DashSeparator)(0)
            Dim arParts As String() = name.Split("=")
            If arParts.Length >= 4 Then
                Dim strI As String = arParts(1).Replace("J", "")
                Dim strJ As String = arParts(2).Replace("K", "")
                Dim strK As String = arParts(3)
                If IsNumeric(strI) And IsNumeric(strJ) And IsNumeric(strK) Then
                    i = CInt(Val(strI))
                    j = CInt(Val(strJ))
                    k = CInt(Val(strK))
                    Return True
                End If
            End If
        End If
        Return False
    End Function

    Private Function TryGetWaspParmIndex(ByVal parm As String, ByRef index As Integer) As Boolean
        index = chkParmsSim.Items.IndexOf(parm)
        ' IndexOf gives -1 when the name is not listed, which becomes False.
        Return Not index = -1
    End Function

    Private Function TryGetWaspParmName(ByVal parm As String, ByRef name As String) As Boolean
        ' WASP parameter names need no depth prefix, so the name passes through unchanged and the
        ' call always succeeds.
        name = parm
        Return True
    End Function

    ''' <summary>
    ''' Parses every station item and returns the first whose I, J and K all match.
    ''' </summary>
    Private Function TryGetWaspStationIndex(ByVal i As Integer, ByVal j As Integer, ByVal k As Integer, ByRef index As Integer) As Boolean
        For intItem As Integer = 0 To chkStationsSim.Items.Count - 1
            Dim strName As String = CStr(chkStationsSim.Items(intItem))
            Dim intStationI, intStationJ, intStationK As Integer
            If TryGetWaspIJK(strName, intStationI, intStationJ, intStationK) AndAlso intStationI = i AndAlso intStationJ = j AndAlso intStationK = k Then
                index = intItem
                Return True
            End If
        Next
        Return False
    End Function

    Private Function TryGetWaspStationName(ByVal i As Integer, ByVal j As Integer, ByVal k As Integer, ByRef name As String) As Boolean
        Dim intIndex As Integer
        If TryGetWaspStationIndex(i, j, k, intIndex) Then
            name = CStr(chkStationsSim.Items(intIndex))
            Return True
        Else
            Return False
        End If
    End Function

    Public Sub New(ByVal Calib As clsCalibration)
        InitializeComponent()
        ' Set after InitializeComponent so the Load handler can read it.
        Calibration = Calib
    End Sub

    Private Sub frmCalibration_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        ' Saves the window position under the same key that Load reads.
        SaveWindowPos("WRDB6", Me)
    End Sub

    Private Sub frmCalibration_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        ' Any failure while loading is shown in the error dialog, and the form stays open.
        Try
            GetWindowPos("WRDB6", Me, ApplicationSettings.SingleScreen)
            Initialize()
            modHighDpiHelper.AdjustControlImagesDpiScale(Me)
        Catch ex As Exception
            WRDB.Controls.frmError.ErrorMsg("", ex, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Fills the table combo boxes with all open tables except calibration tables, and fills the
    ''' branch list, selecting the first branch. It then sets the four checklists to single
    ''' selection with check-on-click and sets up the I/J/DX/DY grid with four equal fill columns.
    ''' Finally it restores the saved series order.
    ''' </summary>
    Private Sub Initialize()
        With Calibration
            cboTableMeas.Items.Clear()
            cboTableSim.Items.Clear()
            For Each tbl As clsTable In OpenTables
                If tbl.TableType <> clsTable.enumTableType.Calibration Then
                    cboTableMeas.Items.Add(tbl.TableName)
                    cboTableSim.Items.Add(tbl.TableName)
                End If
            Next
            cboBranch.Items.Clear()
            For Each strBranch As String In .dictBranches.Keys
                cboBranch.Items.Add(strBranch)
            Next
            ' An empty list must use -1, because index 0 would be out of range.
            cboBranch.SelectedIndex = IIf(cboBranch.Items.Count = 0, -1, 0)
            If .tblMeasured IsNot Nothing Then cboTableMeas.Text = .tblMeasured.TableName
            If .tblSimulated IsNot Nothing Then cboTableSim.Text = .tblSimulated.TableName
            For i As Integer = 1 To 4
                ' Choose picks the four checklists in turn for identical setup.
                Dim chk As CheckedListBox = Choose(i, chkStationsMeas, chkParmsMeas, chkStationsSim, chkParmsSim)
                chk.CheckOnClick = True
                chk.SelectionMode = SelectionMode.One
                chk.ClearSelected()
            Next
            dgvEFDC = New WRDB.Controls.DGVEditor(dgEFDC, Nothing, Nothing, Nothing, Nothing, Nothing)
            dgvEFDC.SetHeadings("I~J~DX~DY", True, 50, False)
            For c As Integer = 0 To 3
                With dgEFDC.Columns(c)
                    .FillWeight = 25
                    .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                End With
            Next
            cboEfdcBranchType.Items.AddRange(New String() {"Longitudinal", "Lateral"})
            cboEfdcBranchType.SelectedIndex = 0
            FillSeriesList()
            cboSeriesOrder.SelectedIndex = .SeriesOrder
        End With
    End Sub

    Friend Property Calibration As clsCalibration
        Get
            Return _Calibration
        End Get
        Set(ByVal value As clsCalibration)
            _Calibration = value
        End Set
    End Property

    ''' <summary>
    ''' ActiveParameter depends on ActiveStation, and ActiveStation depends on ActiveBranch. Each
    ''' returns Nothing unless its own list and every list above it has a selection. Lookups use the
    ''' displayed text as the key.
    ''' </summary>
    Private Function ActiveBranch() As clsBranch
        If cboBranch.SelectedIndex = -1 Then
            Return Nothing
        Else
            Return Calibration.dictBranches(cboBranch.Text)
        End If
    End Function

    Private Function ActiveParameter() As clsParameter
        If ActiveBranch() Is Nothing OrElse ActiveStation() Is Nothing OrElse lstParmsAgg.SelectedIndex = -1 Then
            Return Nothing
        Else
            Return ActiveStation.dictParameters(lstParmsAgg.Text)
        End If
    End Function

    Private Function ActiveStation() As clsStation
        If ActiveBranch() Is Nothing OrElse lstStationsAgg.SelectedIndex = -1 Then
            Return Nothing
        Else
            Return ActiveBranch.dictStations(lstStationsAgg.Text)
        End If
    End Function

    Private Sub ClearCheckboxes(ByVal chk As CheckedListBox)
        With chk
            For i As Integer = 0 To .Items.Count - 1
                .SetItemChecked(i, False)
            Next
        End With
    End Sub

    ''' <summary>
    ''' Lists the active branch's station keys and selects the first one, or none when the branch
    ''' has no stations.
    ''' </summary>
    Private Sub FillStationList()
        If cboBranch.SelectedIndex <> -1 Then
            lstStationsAgg.Items.Clear()
            For Each strStation As String In ActiveBranch.dictStations.Keys
                lstStationsAgg.Items.Add(strStation)
            Next
            lstStationsAgg.SelectedIndex = IIf(lstStationsAgg.Items.Count = 0, -1, 0)
        End If
    End Sub

    ''' <summary>
    ''' Replaces the list contents in place. Station items are stored as their short name before the
    ''' dash separator, and parameter items are stored whole.
    ''' </summary>
    Private Sub SaveChecklist(ByVal chk As CheckedListBox, ByRef lst As List(Of String))
        With lst
            .Clear()
            For Each strItem As String In chk.CheckedItems
                If chk Is chkStationsMeas Or chk Is chkStationsSim Then
                    .Add(strItem.SplitString(DashSeparator)(0))
                Else
                    .Add(strItem)
                End If
            Next
        End With
    End Sub

    ''' <summary>
    ''' For EFDC the simulated parameters are the cross product of checked depths and checked
    ''' parameters. For example, depths {Bot, Surf} with {TEMP} give "Bot TEMP" and "Surf TEMP", and
    ''' combinations absent from chkParmsSim are dropped. For WASP and BMD2 the parameters are
    ''' copied directly, and simulated stations are left to GetCheckedStations. Other tables save
    ''' both simulated lists from the general checklists.
    ''' </summary>
    Private Sub SaveChecklists()
        If ActiveParameter() IsNot Nothing Then
            With ActiveParameter()
                SaveChecklist(chkStationsMeas, .lstStationsMeas)
                SaveChecklist(chkParmsMeas, .lstParametersMeas)
                If IsEfdc Then
                    .lstParametersSim.Clear()
                    For Each strDepth As String In chkEFDCDepth.CheckedItems
                        For Each strParm As String In chkEFDCParms.CheckedItems
                            Dim strName As String = ""
                            If TryGetEfdcParmName(strDepth, strParm, strName) Then
                                .lstParametersSim.Add(strName)
                            End If
                        Next
                    Next
                ElseIf IsWasp Or IsBMD2 Then
                    .lstParametersSim.Clear()
                    For Each strParm As String In chkEFDCParms.CheckedItems
                        .lstParametersSim.Add(strParm)
                    Next
                Else
                    SaveChecklist(chkStationsSim, .lstStationsSim)
                    SaveChecklist(chkParmsSim, .lstParametersSim)
                End If
            End With
            UpdateLabels()
        End If
    End Sub

End Class
