' Collects the user's checked networks, stations, parameters and series from the list views, feeds
' them to the web provider to get a result count, and turns the provider's downloaded records into
' five tab-delimited temp files: data, stations, agencies, parameters and validation values. When
' a project is open, GetMappedResults first shows a mapping dialog that maps incoming station IDs
' and PCodes to project ones. Otherwise it maps every ID to itself and then offers to save the
' files as text or Excel. Once its Try block is entered, it clears the provider's collections and
' the station and parameter lists on every exit, so a new download must refill WebProvider before
' it is called again. Option Compare Text makes = and <> on strings case-insensitive here, but
' List.Contains and dictionary lookups keep their own case-sensitive comparison.
Option Compare Text

Imports System.IO
Imports WRDB.Data
Imports WRDB.Controls

Partial Public Class frmDownload
    Inherits System.Windows.Forms.Form

#Region " Privates "

    ''' <summary>
    ''' Create a list of Network IDs for any networks checked.
    ''' </summary>
    Private Function GetSelectedNetworkIDs() As List(Of String)

        ' Each checked index contributes one ID, chosen by provider type: the item text for WQP
        ' and Ncdc, or the ServiceID of the dictNetworks entry keyed by the item's Tag for Cuahsi.
        ' Any other provider type adds nothing, so the list comes back empty.
        GetSelectedNetworkIDs = New List(Of String)

        For Each i As Integer In lvNetworks.CheckedIndices
            Select Case WebProvider.ProviderType
                Case clsWebProvider.enumProviderType.WQP, clsWebProvider.enumProviderType.Ncdc
                    GetSelectedNetworkIDs.Add(lvNetworks.Items(i).Text)
                Case clsWebProvider.enumProviderType.Cuahsi
                    GetSelectedNetworkIDs.Add(WebProvider.dictNetworks(lvNetworks.Items(i).Tag).ServiceID)
            End Select
        Next i

    End Function

    ''' <summary>
    ''' Create a list of Network names for any networks checked.
    ''' </summary>
    Private Function GetSelectedNetworkNames() As List(Of String)

        ' Returns checked item texts in list order without removing duplicates; UpdateResultCount
        ' uses this to look for the "NCDC Hourly Data" network by exact name.
        GetSelectedNetworkNames = New List(Of String)

        For Each i As Integer In lvNetworks.CheckedIndices
            If lvNetworks.Items(i).Checked Then
                GetSelectedNetworkNames.Add(lvNetworks.Items(i).Text)
            End If
        Next i

    End Function

    ''' <summary>
    ''' Get the list of checked parameter names.
    ''' </summary>
    Private Function GetSelectedParameterNames() As List(Of String)

        ' Duplicates are dropped in first-seen order, but List.Contains is case-sensitive
        ' regardless of Option Compare Text, so "abc" and "ABC" are both kept.
        GetSelectedParameterNames = New List(Of String)

        With lvParameters
            For i As Integer = 0 To .Items.Count - 1

                If .Items(i).Checked Then
                    If GetSelectedParameterNames.Contains(.Items(i).Text) = False Then
                        GetSelectedParameterNames.Add(.Items(i).Text)
                    End If
                End If

            Next i
        End With

    End Function

    ''' <summary>
    ''' Get the list of checked parameter IDs (PCodes usually).
    ''' </summary>
    Private Function GetSelectedParameters() As List(Of String)

        ' Builds the same kind of list as GetSelectedParameterNames: the deduplicated Text of each
        ' checked parameter item, so the IDs come from the first column.
        GetSelectedParameters = New List(Of String)

        With lvParameters
            For i As Integer = 0 To .Items.Count - 1

                If .Items(i).Checked Then
                    If GetSelectedParameters.Contains(.Items(i).Text) = False Then
                        GetSelectedParameters.Add(.Items(i).Text)
                    End If
                End If

            Next i
        End With

    End Function

    ''' <summary>
    ''' Get a list of selected series.
    ''' </summary>
    Private Function GetSelectedSeries() As List(Of clsWebProvider.clsSeriesRecord)

        ' Each checked series item's Tag is taken as a clsSeriesRecord. No duplicates are removed,
        ' and a Tag of another type fails the implicit conversion at run time.
        GetSelectedSeries = New List(Of clsWebProvider.clsSeriesRecord)

        With lvSeries
            For i As Integer = 0 To .Items.Count - 1
                If .Items(i).Checked Then
                    Dim sr As clsWebProvider.clsSeriesRecord = lvSeries.Items(i).Tag
                    GetSelectedSeries.Add(sr)
                End If
            Next i
        End With

    End Function

    ''' <summary>
    ''' Get the list of checked station names.
    ''' </summary>
    Private Function GetSelectedStationNames() As List(Of String)

        GetSelectedStationNames = New List(Of String)

        With lvStations
            For i As Integer = 0 To .Items.Count - 1

                If .Items(i).Checked Then
                    ' The name comes from the second column, so a checked item with fewer than two
                    ' subitems throws here.
                    Dim name As String = .Items(i).SubItems(1).Text

                    If GetSelectedStationNames.Contains(name) = False Then
                        GetSelectedStationNames.Add(name)
                    End If
                End If

            Next i
        End With

    End Function

    ''' <summary>
    ''' Get the list of checked station IDs.
    ''' </summary>
    Private Function GetSelectedStations() As List(Of String)

        ' Station IDs come from the first column text, deduplicated case-sensitively in list
        ' order.
        GetSelectedStations = New List(Of String)

        With lvStations
            For i As Integer = 0 To .Items.Count - 1

                If .Items(i).Checked Then
                    If GetSelectedStations.Contains(.Items(i).Text) = False Then
                        GetSelectedStations.Add(.Items(i).Text)
                    End If
                End If

            Next i
        End With

    End Function

    ''' <summary>
    ''' Show a screen to
    ''' map the user's stations -> our stations and
    ''' map the user's parameters -> our parameters.
    ''' </summary>
    Private Function GetMappedResults() As Boolean
        ' This check runs before the Try block, so on this path the Finally cleanup does not run
        ' and the provider data and list views are left as they were.
        If WebProvider.lstData.Count = 0 Then
            WarningMsg("No data were actually available for the stations, parameters, and date range specified.", "", Nothing, False, "WRDB Warning")
            Return False
        End If

        Dim UserStationsDict As Dictionary(Of String, String)
        Dim UserParametersDict As Dictionary(Of String, String())


        ' The writers are declared outside Try so that Finally can close whichever of them were
        ' opened before an error.
        Dim spwrStations As StreamWriter = Nothing
        Dim spwrAgencies As StreamWriter = Nothing
        Dim spwrData As StreamWriter = Nothing
        Dim spwrPCodes As StreamWriter = Nothing
        Dim spwrValidation As StreamWriter = Nothing

        Try

            '-----
            'Nothing has been read from the csv file in this case so just look
            'for all stations in the live dataset.
            '-----

            Dim StationIDsInstream As New List(Of String)
            Dim PCodesInstream As New List(Of String)
            Dim strData As String
            Dim strPCodes As String

            If _Project Is Nothing Then
                ' With no project, the mapping is the identity. Each station maps to itself, and
                ' each PCode maps to {itself, factor}. The factor is stored as text, so 1.0
                ' becomes "1" and is converted back to Single when results are scaled.
                UserStationsDict = New Dictionary(Of String, String)
                UserParametersDict = New Dictionary(Of String, String())
                For Each dr As clsDataRecord In WebProvider.lstData
                    If UserStationsDict.ContainsKey(dr.StationID) = False Then
                        UserStationsDict.Add(dr.StationID, dr.StationID)
                    End If
                    If UserParametersDict.ContainsKey(dr.PCode) = False Then
                        UserParametersDict.Add(dr.PCode, New String() {dr.PCode, 1.0})
                    End If
                Next
                MinDate = dtStart.Value
                MaxDate = dtEnd.Value
            Else

                With WebProvider

                    For Each dr As clsDataRecord In .lstData

                        ' Each distinct "ID<tab>Name" pair becomes one row of the mapping dialog.
                        ' Every station in the data must exist in dictStations, or the lookup
                        ' throws and the Catch returns False.
                        strData = dr.StationID & vbTab & .dictStations(dr.StationID).StationName
                        If StationIDsInstream.Contains(strData) = False Then
                            StationIDsInstream.Add(strData)
                        End If

                        Dim ParmName As String = ""
                        Dim Units As String = ""

                        Dim Parameter As clsWebProvider.clsParameter = Nothing
                        If .dictParameters.TryGetValue(dr.PCode, Parameter) Then
                            ParmName = Parameter.ParmName
                            Units = Parameter.Units
                        Else
                            'This parameter is not yet in the .dictParameters table. Look for the first parameter
                            'in the WebProvider dictionary that starts with this parameter.
                            ParmName = dr.PCode
                            For Each ParmID As String In .dictParameters.Keys
                                ' For an unknown PCode, the first dictionary key that is a prefix
                                ' of it, or that it is a prefix of, supplies the name and units.
                                ' For example, PCode "ABC1" matches key "ABC", and PCode "AB" also
                                ' matches key "ABC". If nothing matches, the name stays the PCode
                                ' and the units stay empty.
                                If CStr(TestNull(dr.PCode, "")).StartsWith(ParmID) Or ParmID.StartsWith(dr.PCode) Then
                                    ParmName = .dictParameters(ParmID).ParmName
                                    Units = .dictParameters(ParmID).Units
                                    Exit For
                                End If
                            Next ParmID

                            ' The new entry is stored under the record's own PCode, so later
                            ' records with that code hit TryGetValue directly and the PCodes file
                            ' loop can look it up.
                            .dictParameters.Add(dr.PCode, New clsWebProvider.clsParameter(dr.StationID, dr.PCode, dr.PCode, ParmName, Units, 0, Date.MinValue, Date.MaxValue, "", "", "", ""))
                        End If

                        strPCodes = dr.PCode & vbTab & ParmName & vbTab & Units
                        If PCodesInstream.Contains(strPCodes) = False Then
                            PCodesInstream.Add(strPCodes)
                        End If

                    Next

                End With

                ' The dialog receives the distinct station and parameter rows plus the project,
                ' and it returns the user's mappings.
                Dim frm As New frmMapping(StationIDsInstream, PCodesInstream, _Project)

                With frm.dtStart
                    ' What are limiting dates for the records obtained
                    .MinDate = dtStart.Value ' May be a filter by the User, so use that, saves time by avoiding extra data
                    ' Limits are set before Value, so the assigned value falls inside the allowed
                    ' range; the start cannot be set earlier than the main form's start.
                    .MaxDate = Now ' The most recent we would want data for
                    .Value = dtStart.Value
                End With

                With frm.dtEnd
                    .MinDate = dtStart.Value
                    ' Max keeps an end date that is already in the future selectable.
                    .MaxDate = Max(Now, dtEnd.Value)
                    .Value = dtEnd.Value
                End With

                ' Cancel returns False from inside Try, so Finally still clears the provider.
                ' spwrData is still Nothing at this point, so no save dialog appears.
                If frm.ShowDialog(Me) = System.Windows.Forms.DialogResult.Cancel Then
                    frm.Dispose()
                    Return False
                End If

                ' The station map takes a provider ID to a user ID. The parameter map takes a
                ' provider PCode to {target PCode, factor}. An empty target keeps the original
                ' value.
                UserStationsDict = frm.SelectedStations()
                UserParametersDict = frm.SelectedParameters()

                MinDate = frm.dtStart.Value
                MaxDate = frm.dtEnd.Value

                frm.Dispose()

            End If

            If _dictPCodeLookup Is Nothing Then
                _dictPCodeLookup = New Dictionary(Of String, String)
            End If

            ' Every call overwrites the five temp files, because each writer opens with append set
            ' to False.
            CreateDirectoryIfNotExists(_TempPath)

            spwrData = New StreamWriter(System.IO.Path.Combine(_TempPath, "Data.txt"), False)
            ' The header column order must match the field order of the data lines written in the
            ' loop below.
            spwrData.WriteLine(Extensions_String.ToFmt("Station_ID\tDate_Time\tPCode\tDepth_M\tCCode\tSCode\tLCode\tRCode\tResult"))

            spwrStations = New StreamWriter(System.IO.Path.Combine(_TempPath, "Stations.txt"), False)
            spwrStations.WriteLine(Extensions_String.ToFmt("Station_ID\tStation_Name\tStation_Type\tCounty_Name\tState\tFIPS_Code\tAgency\tAgency_Name\tLatitude\tLongitude\tElevation\tRemarks\tOther\tEcoRegion\tBasin_Name\tHUC\tReach_ID\tBranch_ID\tDr_Area"))

            spwrAgencies = New StreamWriter(System.IO.Path.Combine(_TempPath, "Agencies.txt"), False)
            spwrAgencies.WriteLine(Extensions_String.ToFmt("Agency\tAgency_Name"))

            spwrPCodes = New StreamWriter(System.IO.Path.Combine(_TempPath, "PCodes.txt"), False)
            spwrPCodes.WriteLine(Extensions_String.ToFmt("PCode\tAnal_Name\tUnits\tWQX_CharacteristicName\tWQX_ResultSampFraction\tWQX_ResultMeasureUnit"))

            spwrValidation = New StreamWriter(System.IO.Path.Combine(_TempPath, "Validation.txt"), False)
            spwrValidation.WriteLine(Extensions_String.ToFmt("Field_Name\tValid_Value"))

            ' These lists keep provider IDs from before mapping, because the station and PCode
            ' loops later look them up in the provider dictionaries.
            Dim StationIDs As New List(Of String)
            Dim sPCodes As New List(Of String)
            Dim Agencies As New List(Of String)

            _DataCount = 0

            '-----
            'Go through and find the new rows to write.
            '-----
            For Each dr As clsDataRecord In WebProvider.lstData

                ' A record is kept only if both its station and its PCode are mapped. The date
                ' range takes whole days, and a record with no date always passes.
                If UserStationsDict.ContainsKey(dr.StationID) AndAlso UserParametersDict.ContainsKey(dr.PCode) Then
                    ' Example: MinDate 2020-03-01 14:00 and MaxDate 2020-03-05 09:00 keep records
                    ' from 2020-03-01 00:00 up to, but not including, 2020-03-06 00:00.
                    If IsDBNull(dr.DateTime) OrElse ((dr.DateTime >= MinDate.Date) AndAlso (dr.DateTime < MaxDate.Date.AddDays(1))) Then
                        If StationIDs.Contains(dr.StationID) = False Then
                            StationIDs.Add(dr.StationID)
                        End If
                        If sPCodes.Contains(dr.PCode) = False Then
                            sPCodes.Add(dr.PCode)
                        End If

                        ' Record fields are overwritten in place, so after this loop lstData holds
                        ' mapped IDs; the provider ID was already saved in StationIDs.
                        If UserStationsDict(dr.StationID) <> "" Then
                            dr.StationID = UserStationsDict(dr.StationID)
                        End If

                        ' The factor scales each non-null result. For example, a factor of "0.001"
                        ' and a result of 2500 give 2.5. The target PCode is uppercased.
                        Dim Factor As Single = UserParametersDict(dr.PCode)(1)
                        If UserParametersDict(dr.PCode)(0).ToUpper <> "" Then
                            dr.PCode = UserParametersDict(dr.PCode)(0).ToUpper
                        End If

                        If Not IsDBNull(dr.Result) Then dr.Result *= Factor

                        ' A row whose station or PCode is empty is not written but is still
                        ' counted in _DataCount.
                        If Not (String.IsNullOrEmpty(dr.StationID) Or String.IsNullOrEmpty(dr.PCode)) Then
                            spwrData.WriteLine(Extensions_String.ToFmt($"{dr.StationID}\t{dr.DateTime}\t{dr.PCode}\t{TestNull(dr.DepthM, DBNull.Value)}\t{dr.CCode}\t{dr.SCode}\t{dr.LCode}\t{dr.RCode}\t{TestNull(dr.Result, "")}"))
                        End If

                        _DataCount += 1
                    End If
                End If

                ' Progress is reported for every record, including those the filters reject.
                WriteProgress(Me, "Saving data...")

            Next dr

            ' The data file is closed here so that it is complete before the save step in Finally
            ' copies or reads it.
            spwrData.Close()

            'New code for combining user selected sites to our sites, if we are writing into a project database
            If _Project IsNot Nothing Then
                _Project.DB.GetRecordList("Stations", "Station_ID", "")
            End If

            For i As Integer = 0 To StationIDs.Count - 1

                Dim station_id As String = StationIDs(i)

                Dim sr As clsWebProvider.clsStation = WebProvider.dictStations(station_id)
                ' The first column holds the mapped ID from UserStationsDict, and the remaining
                ' columns come from the provider's station record.
                spwrStations.WriteLine(Extensions_String.ToFmt($"{UserStationsDict(sr.StationID)}\t{sr.StationName}\t{sr.StationType}\t{sr.CountyName}\t{sr.State}\t{sr.FIPSCode}\t{sr.AgencyCode}\t{sr.AgencyName}\t{sr.Latitude}\t{sr.Longitude}\t{sr.Elevation}\t{sr.Remarks}\t{sr.Other}\t{sr.EcoRegion}\t{sr.BasinName}\t{sr.HUC}\t{sr.ReachID}\t{sr.BranchID}\t{sr.DrArea}"))

                ' Agencies are collected only from stations that actually appear in the kept data.
                If Agencies.Contains(sr.AgencyCode) = False Then
                    Agencies.Add(sr.AgencyCode)
                End If

                WriteProgress(Me, "Saving data...")

            Next i

            spwrStations.Close()
            ShowProgress(False, -1, -1, "")

            ' now we should have all of the station information we need
            ' for the stations actually found in the data queries.

            _StationCount = StationIDs.Count

            For Each a As String In Agencies
                ' Every agency code on a written station must exist in dictAgencies, or the lookup
                ' throws and the method returns False.
                Dim sr As clsWebProvider.clsAgency = WebProvider.dictAgencies(a)
                spwrAgencies.WriteLine(Extensions_String.ToFmt($"{sr.AgencyCode}\t{sr.AgencyName}"))
                WriteProgress(Me, "Saving data...")
            Next a

            spwrAgencies.Close()

            If _Project IsNot Nothing Then
                _Project.DB.GetRecordList("PCodes", "PCode", "")
            End If

            For Each p As String In sPCodes
                Dim pr As clsWebProvider.clsParameter = WebProvider.dictParameters(p)
                ' There is one row per provider PCode, with the mapped code in upper case first.
                ' Two provider codes mapped to the same target therefore give two rows with the
                ' same PCode.
                spwrPCodes.WriteLine(Extensions_String.ToFmt($"{UserParametersDict(pr.ParmID)(0).ToUpper}\t{pr.ParmName}\t{pr.Units}\t{pr.WQX_CharacteristicName}\t{pr.WQX_ResultSampFraction}\t{pr.WQX_ResultMeasureUnit}"))
                WriteProgress(Me, "Saving data...")
            Next p

            spwrPCodes.Close()

            _PCodeCount = sPCodes.Count


            ' All collected validation pairs are written, whether or not their data rows passed
            ' the filters above.
            For Each v As clsWebProvider.clsValidate In WebProvider.dictValidates.Values
                spwrValidation.WriteLine(Extensions_String.ToFmt($"{v.FieldName}\t{v.ValidValue}"))
                WriteProgress(Me, "Saving data...")
            Next v

            spwrValidation.Close()

            Return True

        Catch ex As Exception
            ' Any failure is reported and returns False; Finally still runs its cleanup.
            frmError.ErrorMsg("", ex, Nothing)
            Return False

        Finally

            ' The save prompt appears only when no project is open and the data file was at least
            ' opened. It therefore also appears after an error that occurs later.
            If _Project Is Nothing AndAlso spwrData IsNot Nothing Then

                ' The loop repeats until the user cancels or picks a file that no other
                ' application has open.
                Do
                    Dim SaveDialog As New SaveFileDialog With {
                        .AddExtension = True,
                        .DefaultExt = ".txt",
                        .Filter = "txt files (*.txt)|*.txt|Excel File (*.xlsx)|*.xlsx",
                        .OverwritePrompt = True,
                        .RestoreDirectory = True,
                        .Title = "Save Downloaded Data"
                    }

                    If SaveDialog.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then Exit Do

                    Dim filePath As String = SaveDialog.FileName

                    If IsFileOpen(filePath) Then
                        WarningMsg("The selected file is already open by another application. Please close it or reselect.", "", Nothing, False, "WRDB Warning")
                    Else

                        Select Case IO.Path.GetExtension(filePath).ToLower

                            Case ".txt"

                                System.IO.File.Copy(System.IO.Path.Combine(_TempPath, "Data.txt"), filePath, True)
                                ' Companion names come from replacing ".txt" in the chosen path.
                                ' For example, "Results.txt" gives "Results-Stations.txt",
                                ' "Results-Parameters.txt", "Results-Agencies.txt" and
                                ' "Results-Validate.txt".
                                System.IO.File.Copy(System.IO.Path.Combine(_TempPath, "Stations.txt"), filePath.Replace(".txt", "-Stations.txt"), True)
                                System.IO.File.Copy(System.IO.Path.Combine(_TempPath, "PCodes.txt"), filePath.Replace(".txt", "-Parameters.txt"), True)
                                System.IO.File.Copy(System.IO.Path.Combine(_TempPath, "Agencies.txt"), filePath.Replace(".txt", "-Agencies.txt"), True)
                                System.IO.File.Copy(System.IO.Path.Combine(_TempPath, "Validation.txt"), filePath.Replace(".txt", "-Validate.txt"), True)

                            Case ".xlsx"

                                DeleteFileIfExists(filePath)

                                Dim Excel As New clsExcel

                                Excel.Create()

                                Excel.AddSheet("Data")
                                ' Each sheet is filled by putting the temp file's text on the
                                ' clipboard and pasting it, which replaces whatever the user had
                                ' on the clipboard.
                                My.Computer.Clipboard.SetText(System.IO.File.ReadAllText(System.IO.Path.Combine(_TempPath, "Data.txt")))
                                Excel.PasteToSheet(True)

                                Excel.AddSheet("Stations")
                                My.Computer.Clipboard.SetText(System.IO.File.ReadAllText(System.IO.Path.Combine(_TempPath, "Stations.txt")))
                                Excel.PasteToSheet(True)

                                Excel.AddSheet("Parameters")
                                My.Computer.Clipboard.SetText(System.IO.File.ReadAllText(System.IO.Path.Combine(_TempPath, "PCodes.txt")))
                                Excel.PasteToSheet(True)

                                Excel.AddSheet("Agencies")
                                My.Computer.Clipboard.SetText(System.IO.File.ReadAllText(System.IO.Path.Combine(_TempPath, "Agencies.txt")))
                                Excel.PasteToSheet(True)

                                Excel.AddSheet("Validate")
                                My.Computer.Clipboard.SetText(System.IO.File.ReadAllText(System.IO.Path.Combine(_TempPath, "Validation.txt")))
                                Excel.PasteToSheet(True)

                                Excel.DeleteSheet(0)

                                Excel.Save(filePath)
                                Excel.Close()

                        End Select

                        ' The saved file is opened once, and the loop then ends.
                        StartProcess(filePath, Nothing)

                        Exit Do
                    End If
                Loop

            End If

            ' These writers may already be closed; closing them again has no effect and covers any
            ' writers left open by an exception.
            If spwrData IsNot Nothing Then
                spwrData.Close()
                spwrData.Dispose()
            End If

            If spwrStations IsNot Nothing Then
                spwrStations.Close()
                spwrStations.Dispose()
            End If

            If spwrPCodes IsNot Nothing Then
                spwrPCodes.Close()
                spwrPCodes.Dispose()
            End If

            If spwrAgencies IsNot Nothing Then
                spwrAgencies.Close()
                spwrAgencies.Dispose()
            End If

            If spwrValidation IsNot Nothing Then
                spwrValidation.Close()
                spwrValidation.Dispose()
            End If

            ' Clearing the provider on every exit from Try means GetMappedResults cannot be run
            ' twice on one download.
            With WebProvider
                .lstData.Clear()
                .dictAgencies.Clear()
                .dictParameterGroups.Clear()
                .dictParameters.Clear()
                .dictStations.Clear()
                .dictValidates.Clear()
            End With

            ' clear download choices, so that  next download fetch is only of new selections
            ClearAOI()
            ClearStations()

            lvStations.Items.Clear()
            lvParameters.Items.Clear()

            tabSelect.SelectedIndex = 0

            ShowProgress(False, -1, -1, "")

        End Try

    End Function

    ''' <summary>
    ''' Get the number of results (or optionally a quick idea of the number of results).
    ''' This updates both the form and the .DataCount property.
    ''' </summary>
    Private Sub UpdateResultCount(QuickCount As Boolean)

        Try
            ' DoEvents lets pending UI messages run before the provider query blocks the form.
            Application.DoEvents()

            ' The data label shows "Unknown" until a non-negative count arrives.
            _StationCount = lvStations.CheckedItems.Count
            lblDataCount.Text = "Unknown"

            If Not QuickCount Then ShowProgress(False, -1, -1, "")

            With WebProvider

                ' The provider is reinitialized with the date range and all four selection lists
                ' before every count. It reports failures through LastException rather than
                ' throwing, so the exception is rethrown here to reach the Catch.
                .Initialize(dtStart.Value, dtEnd.Value, GetSelectedNetworkIDs, GetSelectedStations, GetSelectedParameters, GetSelectedSeries)
                .GetResultCount(QuickCount)

                If .LastException IsNot Nothing Then
                    Throw .LastException
                End If

                lblStationCount.Text = _StationCount
                lblParmCount.Text = lvParameters.CheckedItems.Count
                ' A negative DataCount leaves the label at "Unknown".
                If .DataCount >= 0 Then
                    lblDataCount.Text = .DataCount
                End If

            End With

            ' OK is enabled for any nonzero count, including a negative unknown count, or whenever
            ' the NCDC Hourly network is checked, whatever its count.
            btnOK.Enabled = (WebProvider.DataCount <> 0) Or GetSelectedNetworkNames().Contains("NCDC Hourly Data")

        Catch ex As Exception
            frmError.ErrorMsg("", ex, Nothing)
            Exit Sub
        Finally
            If QuickCount = False Then
                ShowProgress(False, -1, -1, "")
            End If
        End Try

    End Sub

    ''' <summary>
    ''' The key joins the field and value with " ~ ", so the same value under two fields stays
    ''' distinct. Empty values and repeated pairs are ignored, and these pairs later fill
    ''' Validation.txt.
    ''' </summary>
    Private Sub AddValidate(FieldName As String, ValidValue As String)

        Dim key As String = FieldName & " ~ " & ValidValue

        If ValidValue <> "" Then
            If WebProvider.dictValidates.ContainsKey(key) = False Then
                WebProvider.dictValidates.Add(key, New clsWebProvider.clsValidate(FieldName, ValidValue))
            End If
        End If

    End Sub

#End Region   '----- Privates -----

    Private Sub btnFilterParmNameClear_Click(sender As Object, e As EventArgs) Handles btnFilterParmNameClear.Click
        ' Clearing the text and unchecking the filter before refilling brings back the full
        ' parameter list.
        txtFilterParmName.Text = ""
        chkFilterParmName.Checked = False
        FillParameterList()
    End Sub

    Private Sub btnFilterParmName_Click(sender As Object, e As EventArgs) Handles btnFilterParmName.Click
        ' Refills the parameters using the current filter text and checkbox.
        FillParameterList()
    End Sub

    Private Sub btnFilterStaNameClear_Click(sender As Object, e As EventArgs) Handles btnFilterStaNameClear.Click
        ' Resets the station name filter before refilling, so every station is listed again.
        txtFilterStaName.Text = ""
        chkFilterStaName.Checked = False
        FillStationList()
    End Sub

    Private Sub btnFilterStaName_Click(sender As Object, e As EventArgs) Handles btnFilterStaName.Click
        ' Refills the stations using the current filter settings.
        FillStationList()
    End Sub

End Class
