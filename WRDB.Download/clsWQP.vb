' Fetches Water Quality Portal code lists, monitoring stations and sample results and stores them
' in the collections inherited from clsWebProvider. SetAreaOfInterest fills lstProviders;
' GetStationsAsync then queries the area set there, limited to SelectedNetworks; the two code-list
' methods fill dictParameterGroups and dictParameters; GetResults builds a single query from the
' selected stations, parameters and dates and fills lstData. Three methods catch exceptions into
' LastException and return False, but SetAreaOfInterest and GetStationsAsync have no Try, so their
' exceptions reach the caller. Option Compare Text makes "=" string comparisons here
' case-insensitive, while String.Contains and String.Replace stay case-sensitive.
Option Compare Text

Imports WRDB.Data

#Disable Warning IDE1006 ' Naming Styles

Public Class clsWQP
    Inherits clsWebProvider

    Public Sub New()

        MyBase.New()

    End Sub

    Public Overrides ReadOnly Property Description As String
        Get
            Return "The Water Quality Portal (WQP) is a cooperative service sponsored by the United States Geological Survey (USGS), the Environmental Protection Agency (EPA), and the National Water Quality Monitoring Council (NWQMC)."
        End Get
    End Property

    Public Overrides ReadOnly Property URL As String
        Get
            Return "https://www.waterqualitydata.us"
        End Get
    End Property

    ''' <summary>
    ''' Filled by the first GetParametersAsync call that downloads successfully and reused on every
    ''' later call. Nothing here resets it, so the characteristic list is fetched at most once per
    ''' instance.
    ''' </summary>
    Private dsParm As System.Data.DataSet = Nothing
    ''' <summary>
    ''' Filled by the first GetParameterGroups call that downloads successfully and reused
    ''' afterwards, in the same way as dsParm.
    ''' </summary>
    Private dsParmGrp As System.Data.DataSet = Nothing

    ''' <summary>
    ''' Rebuilds dictParameterGroups from the cached characteristic types, keyed by type name, with
    ''' that type's providers text as the value. Only types offered by at least one selected network
    ''' are kept.
    ''' </summary>
    Public Overrides Async Function GetParameterGroups() As Task(Of Boolean)

        Try

            Me.Cancelled = False
            Dim requestUri = "https://www.waterqualitydata.us/Codes/Characteristictype?mimeType=xml"

            If Me.dsParmGrp Is Nothing Then Me.dsParmGrp = Await Me.DownloadDataset(requestUri)

            If Me.dsParmGrp Is Nothing OrElse Me.dsParmGrp.Tables.Count = 0 Then Return False

            'set parameter groups
            Me.dictParameterGroups.Clear()
            ' If the response has no "Code" table, the indexer returns Nothing and the loop
            ' throws. The Catch below then records the exception and returns False.
            For Each Row As System.Data.DataRow In Me.dsParmGrp.Tables("Code").Rows
                Dim group As String = Me.GetValue(Row, "value", "")
                Dim oProviders As String = Me.GetValue(Row, "providers", "")

                'filter by Provider/Network
                For Each ntwrk As String In Me.SelectedNetworks
                    ' This is a case-sensitive substring test on the providers text, so a network
                    ' such as "STORET" matches any providers string containing it. Exit For keeps
                    ' one row from being added twice. Two rows with the same type name would still
                    ' make Add throw, leaving the dictionary partly filled and returning False.
                    If oProviders.Contains(ntwrk) Then
                        Me.dictParameterGroups.Add(group, oProviders)

                        Exit For

                    End If
                Next

            Next

            Return True

        Catch ex As Exception

            Me.LastException = ex
            Return False

        End Try

    End Function

    ''' <summary>
    ''' Issues one Result search for all selected stations, then walks the nested XML tables
    ''' Organization → Activity → Result. Each usable result becomes one clsDataRecord, and each
    ''' distinct parameter key gets a clsParameter entry.
    ''' </summary>
    Public Overrides Async Function GetResults() As Task(Of Boolean)

        Try

            'clear old stations and parameters
            Me.LastException = Nothing
            Me.Cancelled = False
            Me.LastException = Nothing

            'clear data arrays
            Me.DataCount = 0
            Me.lstData.Clear()

            Dim numMi As Integer = 0
            ' Only used for the single progress call below; numMi stays 0 for the whole method.
            Dim numTot As Integer = Me.SelectedStations.Count * Me.SelectedParameters.Count

            'Filter by station
            Me.dictParameters.Clear()
            Dim SiteIds As String = ""
            For Each st In Me.SelectedStations
                ' Builds the query string, e.g. stations A and B give "?siteid=A&siteid=B". With
                ' no station selected the string stays empty.
                SiteIds &= IIf(SiteIds = "", "?", "&") & "siteid=" & st
            Next

            'filter by parameter
            Dim CharName As String = ""
            ' With no group, or a group whose text begins with "(", the request names each
            ' selected characteristic. Otherwise it filters by the group's type, taken from the
            ' text before the first ":".
            If Me.SelectedParameterGroup Is Nothing OrElse Me.SelectedParameterGroup.StartsWith("(") Then
                For Each prm In Me.SelectedParameters
                    CharName &= $"&characteristicName={prm}"
                Next

                ' Above 100 names the characteristic filter is dropped entirely. For example, 101
                ' selected parameters send no characteristic filter, so the request is limited
                ' only by site and date.
                If Me.SelectedParameters.Count > 100 Then CharName = ""

            Else
                ' For example, a group "A:B" becomes "&characteristicType=A".
                CharName = "&characteristicType=" & Me.SelectedParameterGroup.Split(":")(0)

            End If

            'update progress
            If Not Me.SetProgress(numMi, numTot, "Getting results...") Then Return False

            Dim dsRslt As System.Data.DataSet = Nothing
            ' Both dates are sent as month-day-year; mimeType=xml is needed because the parsing
            ' below reads the nested XML table and relation names.
            Dim requestUri As String = String.Format("https://www.waterqualitydata.us/data/Result/search{0}&startDateLo={1}&startDateHi={2}{3}&mimeType=xml&sorted=no", SiteIds, Me.StartDate.ToString("MM-dd-yyyy"), Me.EndDate.ToString("MM-dd-yyyy"), CharName)

            dsRslt = Await Me.DownloadDataset(requestUri)
            If dsRslt Is Nothing OrElse dsRslt.Tables.Count = 0 Then Return False

            'iterate through results
            For Each rowOrg As System.Data.DataRow In dsRslt.Tables("Organization").Rows

                Dim oOrgId As String = ""
                ' If an organization has several descriptions, the last one's identifier is used
                ' for all its results.
                For Each rowDesc As System.Data.DataRow In rowOrg.GetChildRows("Organization_OrganizationDescription")
                    oOrgId = Me.GetValue(rowDesc, "OrganizationIdentifier", "")

                Next

                For Each rowAct As System.Data.DataRow In rowOrg.GetChildRows("Organization_Activity")

                    Dim oDate As Date = Nothing
                    Dim oStation As String = ""

                    'find activity start time
                    For Each rowActDesc As System.Data.DataRow In rowAct.GetChildRows("Activity_ActivityDescription")

                        oDate = Me.GetValue(rowActDesc, "ActivityStartDate", Date.MinValue)
                        oStation = Me.GetValue(rowActDesc, "MonitoringLocationIdentifier", "")

                        For Each rowStartTime As System.Data.DataRow In rowActDesc.GetChildRows("ActivityDescription_ActivityStartTime")
                            Dim oTime As String = Me.GetValue(rowStartTime, "Time", "")
                            ' Adds the time to the day only when the text parses as a date. For
                            ' example, 5/1/2020 and "10:30:00" give 5/1/2020 10:30; otherwise the
                            ' time stays midnight.
                            If IsDate(oTime) Then oDate = CDate(oDate.Date & " " & oTime)

                        Next

                    Next

                    For Each rowRslt As System.Data.DataRow In rowAct.GetChildRows("Activity_Result")

                        Dim oParm As String = ""
                        Dim oFraction As String = ""
                        Dim oUnit As String = ""
                        ' Single.MinValue widened to Double is the "no value" marker tested before
                        ' a row is added; oDetLim uses the same marker.
                        Dim oValue As Double = Single.MinValue

                        Dim oDetCond As String = ""
                        Dim oName As String = ""
                        Dim oDetLim As Double = Single.MinValue

                        For Each rowDesc As System.Data.DataRow In rowRslt.GetChildRows("Result_ResultDescription")

                            oParm = Me.GetValue(rowDesc, "CharacteristicName", "")
                            oName = Me.GetValue(rowDesc, "ResultSampleFractionText", "")
                            oDetCond = Me.GetValue(rowDesc, "ResultDetectionConditionText", "")
                            ' Non-detect wordings become "<" and above-quantification wordings
                            ' become ">". "*Text" is cleared, and any other text is kept as it is.
                            If oDetCond.Trim().ToUpper().Contains("NON-DETECT") Then
                                oDetCond = "<"
                            ElseIf oDetCond.Trim().ToUpper().Contains("NOT DETECTED") Then
                                oDetCond = "<"
                            ElseIf oDetCond.Trim().ToUpper().Contains("BELOW QUANTIFICATION") Then
                                oDetCond = "<"
                            ElseIf oDetCond.Trim().ToUpper().Contains("ABOVE QUANTIFICATION") Then
                                oDetCond = ">"
                            ElseIf oDetCond.Trim().ToUpper().Contains(">") Then
                                oDetCond = ">"
                            ElseIf oDetCond.Trim() = "" Then
                                'I don't want "*Passed", "*Text"
                            ElseIf oDetCond.Trim().ToUpper = "*TEXT" Then
                                'I don't want "*Passed", "*Text"
                                oDetCond = ""
                            End If

                            ' When several measures exist, the last one sets both the value and
                            ' the unit.
                            For Each rowMsr As System.Data.DataRow In rowDesc.GetChildRows("ResultDescription_ResultMeasure")
                                oValue = Me.GetValue(rowMsr, "ResultMeasureValue", Single.MinValue)
                                oUnit = Me.GetValue(rowMsr, "MeasureUnitCode", "")
                                ' Because of Option Compare Text, "PPB" or "Ppb" are also
                                ' rewritten.
                                If oUnit = "ppb" Then oUnit = "ug/l"

                            Next

                            ' The parameter key joins name, fraction and unit with "; ", skipping
                            ' blanks. For example, "Nitrate", "Dissolved", "mg/l" give "Nitrate;
                            ' Dissolved; mg/l", and a bare "pH" stays "pH".
                            oFraction = oParm & IIf(oName = "", "", "; " & oName) & IIf(oUnit = "", "", "; " & oUnit)
                            ' A retired characteristic gets an empty key, which keeps its rows out
                            ' of lstData below. An empty-keyed clsParameter is still created.
                            If oFraction.ToUpper().Contains("**RETIRED**") Then oFraction = ""

                        Next

                        For Each rowRsltLab As System.Data.DataRow In rowRslt.GetChildRows("Result_ResultLabInformation")
                            For Each rowDetLimit As System.Data.DataRow In rowRsltLab.GetChildRows("ResultLabInformation_ResultDetectionQuantitationLimit")
                                For Each rowDetLimitMeas As System.Data.DataRow In rowDetLimit.GetChildRows("ResultDetectionQuantitationLimit_DetectionQuantitationLimitMeasure")
                                    ' The last limit found across all lab-information rows is the
                                    ' one kept.
                                    oDetLim = Me.GetValue(rowDetLimitMeas, "MeasureValue", Single.MinValue)

                                Next

                            Next

                        Next

                        'create parameters
                        If Not Me.dictParameters.ContainsKey(oFraction) Then
                            ' Only the first result for each key sets the parameter's unit and
                            ' description, since later results with the same key are skipped.
                            Me.dictParameters.Add(oFraction, New clsParameter("", oFraction, oFraction, oParm, oUnit, 0, Me.StartDate, Me.EndDate, "", "", "", ""))

                        End If

                        'add data rows
                        If oStation <> "" AndAlso oDate <> Nothing AndAlso oFraction <> "" AndAlso (oValue <> Single.MinValue _
                                            Or oDetCond <> "") Then
                            Me.lstData.Add(New clsDataRecord(oStation, oDate, oFraction, oValue, Nothing, oDetCond, oDetLim, Nothing, oOrgId, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing))
                            ' DataCount is incremented together with each Add, so it matches the
                            ' number of records added to lstData.
                            Me.DataCount += 1

                        End If

                    Next

                Next

            Next

            Return True

        Catch ex As Exception

            Me.LastException = ex
            Return False

        End Try

    End Function

    ''' <summary>
    ''' The rectangle is stored even when it has zero width or height; in that case the method
    ''' returns False without downloading. Otherwise lstProviders is replaced with the portal's
    ''' provider codes.
    ''' </summary>
    Public Overrides Async Function SetAreaOfInterest(AOI As RectangleF) As Task(Of Boolean)

        Me.AreaOfInterest = AOI
        If AOI.Width = 0 Or AOI.Height = 0 Then Return False

        'refresh provider information
        Me.Cancelled = False

        Dim dsPrvdr As System.Data.DataSet = Nothing
        Dim requestUri As String = "https://www.waterqualitydata.us/Codes/providers?mimeType=xml"

        dsPrvdr = Await Me.DownloadDataset(requestUri)
        If dsPrvdr Is Nothing OrElse dsPrvdr.Tables.Count = 0 Then Return False

        'set networks
        Me.lstProviders.Clear()
        ' Each row of the "Codes" table holds its provider entries as child rows through the
        ' "Codes_Code" relation, and each entry's "value" is added.
        For Each Row As System.Data.DataRow In dsPrvdr.Tables("Codes").Rows

            Dim ChildRows() As System.Data.DataRow = Row.GetChildRows("Codes_Code")
            For Each ChildRow In ChildRows
                Me.lstProviders.Add(ChildRow.Item("value"))
                ChildRow = Nothing

            Next

        Next

        Return True

    End Function

    ''' <summary>
    ''' Adds the stations inside AreaOfInterest for the selected networks to dictStations and their
    ''' organizations to dictAgencies. Neither dictionary is cleared, so repeated calls accumulate.
    ''' With no network selected it returns True without downloading.
    ''' </summary>
    Public Overrides Async Function GetStationsAsync(Optional NameFilter As String = "") As Task(Of Boolean)

        Dim NetworkString As String = ""
        Dim dsStation As System.Data.DataSet = Nothing

        'get stations in AOI
        Me.Cancelled = False

        If Me.SelectedNetworks.Count = 0 Then Return True

        NetworkString = ""
        For Each ntwrk In Me.SelectedNetworks
            ' For example, networks A and B give "providers=A&providers=B".
            NetworkString &= IIf(NetworkString = "", "", "&") & "providers=" & ntwrk

        Next

        'download station data
        dsStation = Nothing
        ' bBox is min longitude, min latitude, max longitude, max latitude, whichever way the
        ' rectangle is oriented. For example, Left -84, Right -85, Top 34, Bottom 35 give
        ' "bBox=-85,34,-84,35". NetworkString fills both {0} and {5}.
        Dim requestUri = String.Format("https://www.waterqualitydata.us/data/summary/monitoringLocation/search?{0}&bBox={1},{2},{3},{4}&{5}&mimeType=geojson", NetworkString, Math.Min(Me.AreaOfInterest.Left, Me.AreaOfInterest.Right), Math.Min(Me.AreaOfInterest.Bottom, Me.AreaOfInterest.Top), Math.Max(Me.AreaOfInterest.Left, Me.AreaOfInterest.Right), Math.Max(Me.AreaOfInterest.Bottom, Me.AreaOfInterest.Top), NetworkString)
        dsStation = Await Me.DownloadDataset(requestUri)
        If dsStation Is Nothing OrElse dsStation.Tables.Count = 0 Then
            Return False

        End If

        'set sites
        If dsStation.Tables.Contains("properties") Then
            ' The GeoJSON is read as three tables: "properties" for each feature's attributes, and
            ' "geometry" and "coordinates", linked to it through features_Id and geometry_Id.
            For Each row As System.Data.DataRow In dsStation.Tables("properties").Rows

                Dim org As String = ""
                Dim agency As String = ""
                Dim orgName = ""
                orgName = Me.GetValue(row, "ProviderName", "")
                org = Me.GetValue(row, "OrganizationIdentifier", "")
                agency = Me.GetValue(row, "OrganizationFormalName", "")

                Dim stationId As String = ""
                Dim stationName As String = ""
                Dim stationType As String = ""
                Dim stationDesc As String = ""
                Dim HUC8 As String = ""
                Dim Lng As Double = Single.MinValue
                Dim Lat As Double = Single.MinValue
                Dim HUC10 As String = ""
                Dim Dep As String = ""
                Dim Dra As String = ""

                stationId = Me.GetValue(row, "MonitoringLocationIdentifier", "")
                stationName = Me.GetValue(row, "MonitoringLocationName", "")
                ' The name filter is a case-insensitive substring test; an empty filter keeps
                ' every station.
                If NameFilter = "" OrElse stationName.ToUpper().Contains(NameFilter.ToUpper()) Then

                    stationType = Me.GetValue(row, "MonitoringLocationTypeName", "")
                    HUC8 = Me.GetValue(row, "HUCEightDigitCode", "")
                    Dim State As String = Me.GetValue(row, "StateName", "")
                    ' Swaps the state name for its entry in dictStates when one exists; otherwise
                    ' the name returned by the service is kept.
                    If Me.dictStates.ContainsKey(State) Then State = Me.dictStates(State)
                    Dim County As String = Me.GetValue(row, "CountyName", "")
                    ' The case-sensitive replace removes only the word itself, so "Fulton County"
                    ' becomes "Fulton " with the space kept.
                    County = County.Replace("County", "")
                    HUC10 = ""
                    ' Coordinate rows are matched to a station through its feature: the geometry
                    ' row with the same features_Id, then the coordinates of that geometry. Fewer
                    ' than two matching rows makes the index below throw, and this method has no
                    ' Try, so the exception reaches the caller.
                    Dim GeometryRow As System.Data.DataRow = dsStation.Tables("geometry").Select($"features_Id={row.Item("features_Id")}")(0)
                    Dim vertSysRows As System.Data.DataRow() = dsStation.Tables("coordinates").Select($"geometry_Id={GeometryRow.Item("geometry_Id")}")

                    For cCnt = 0 To 1
                        If cCnt = 0 Then
                            Lat = Me.GetValue(vertSysRows(cCnt), "coordinates_Text", Single.MinValue)
                        Else
                            Lng = Me.GetValue(vertSysRows(cCnt), "coordinates_Text", Single.MinValue)

                        End If

                    Next

                    ' The first record for a station ID or an organization wins, and later
                    ' duplicates are ignored.
                    If Not Me.dictStations.ContainsKey(stationId) Then Me.dictStations.Add(stationId, New clsStation(stationId, stationId, stationName, stationType, org, agency, Lng, Lat, HUC10, HUC8, Dep, stationDesc, Dra, "", "", "", "", County, State, "", ""))
                    If Not Me.dictAgencies.ContainsKey(org) Then Me.dictAgencies.Add(org, New clsAgency(org, agency, ""))
                End If
            Next

        End If

        Return True

    End Function

    ''' <summary>
    ''' Adds matching characteristic names from the cached list to dictParameters without clearing
    ''' it, so entries left by GetResults or earlier calls stay. ParameterGroup plays no part in the
    ''' selection.
    ''' </summary>
    Public Overrides Async Function GetParametersAsync(Optional ParameterGroup As String = "", Optional NameFilter As String = "") As Task(Of Boolean)

        Try

            Me.Cancelled = False
            Dim requestUri = "https://www.waterqualitydata.us/Codes/Characteristicname?mimeType=xml"

            If Me.dsParm Is Nothing Then Me.dsParm = Await Me.DownloadDataset(requestUri)
            If Me.dsParm Is Nothing OrElse Me.dsParm.Tables.Count = 0 Then Return False

            For Each Row As System.Data.DataRow In Me.dsParm.Tables("Code").Rows
                Dim parameter As String = Me.GetValue(Row, "value", "")

                'skip empty and already listed parameters
                If String.IsNullOrEmpty(parameter) OrElse Me.dictParameters.ContainsKey(parameter) Then Continue For

                ' The filter is trimmed and matched as a case-insensitive substring, and retired
                ' names are skipped even when they match.
                If NameFilter = "" OrElse parameter.ToUpper.Contains(NameFilter.Trim.ToUpper) Then
                    'exclude **RETIRED** parameters
                    If parameter.ToUpper.Contains("**RETIRED**") Then Continue For
                    If Not Me.dictParameters.ContainsKey(parameter) Then Me.dictParameters.Add(parameter, New clsParameter("", parameter, parameter, parameter, "", 0, Now, Now, "", "", "", ""))

                End If

            Next

            Return True

        Catch ex As Exception

            Me.LastException = ex
            Return False

        End Try

    End Function

End Class
#Enable Warning IDE1006 ' Naming Styles
