' Fetches USGS water-quality data over HTTP as XML datasets and loads it into the stations,
' agencies, parameters and data records held by the clsWebProvider base. GetParametersAsync and
' GetStationsAsync both start from the same characteristic-type code list. GetResults then queries
' the result service for each selected station, using the selected parameters and the date range.
' Each method clears Cancelled and returns False either when progress reporting stops it or when
' an exception occurs, which it stores in LastException. With Option Compare Text, every = and <>
' string test here ignores case, so "not detected" also matches "Not Detected".
Option Compare Text

Public Class clsNwisQw
    Inherits clsWebProvider
    ''' <summary>
    ''' Declared without As, so the field is Object. It is the root that the station and result
    ''' search URLs are formatted onto.
    ''' </summary>
    Private BaseURL = "http://qwwebservices.usgs.gov"
    Public Overrides ReadOnly Property Description() As String
        Get
            Return "The USGS NWIS (U.S. Geological Survey National Water Information System) provides native access to USGS water quality data."
        End Get
    End Property
    Public Overrides ReadOnly Property URL() As String
        Get
            Return "http://waterdata.usgs.gov/nwis"
        End Get
    End Property
    ''' <summary>
    ''' Only resets the error and cancel state before returning True. Any exception is stored in
    ''' LastException and reported as False.
    ''' </summary>
    Public Function GetStationsWebService(Optional ByVal NameFilter As String = "") As Boolean
        Try
            LastException = Nothing
            Cancelled = False

            Return True
        Catch ex As Exception
            LastException = ex
            Return False
        End Try
    End Function
    Public Function GetResultsWebService() As Boolean
        Try
            LastException = Nothing
            Cancelled = False

            lstData.Clear()

            ' SetProgress is called once per selected station. When it returns False, the loop
            ' stops and the method returns False.
            For i As Integer = 0 To SelectedStations.Count - 1
                If Not SetProgress(i, SelectedStations.Count - 1, String.Format("Getting results for {0}; {1} values so far...", SelectedStations(i), DataCount)) Then Return False
            Next

            Return True
        Catch ex As Exception
            LastException = ex
            Return False
        End Try
    End Function
    Public Overrides Function GetResultCount(ByVal QuickCount As Boolean) As Boolean
        Try
            ' With no parameters selected, the method returns False before LastException is
            ' cleared, so that field keeps any earlier error.
            If SelectedParameters.Count = 0 Then Return False
            LastException = Nothing
            Cancelled = False

            ' A quick count does not compute anything; DataCount is set to -1 to mark the count as
            ' unknown.
            If QuickCount Then
                DataCount = -1
                Return True
            End If

            Dim strSites As String = ""
            For Each strSite As String In SelectedStations
                ' Joins the station IDs with semicolons; for example, stations A and B give "A;B".
                strSites &= IIf(strSites = "", "", ";") & strSite
            Next

            Return True
        Catch ex As Exception
            LastException = ex
            Return False
        End Try
    End Function
    Public Overrides Async Function GetStationsAsync(Optional ByVal NameFilter As String = "") As Task(Of Boolean)
        Try
            Cancelled = False

            Dim ds As DataSet = Nothing

            Dim dsChar As DataSet = Nothing

            Dim strURL As String = "http://qwwebservices.usgs.gov/Codes/CharacteristicType"

            Dim lstParameters As New List(Of String)
            dsChar = Await DownloadDataset(strURL)
            If dsChar Is Nothing Then
                Return False
            Else
                ' The first column of the first table holds the characteristic names, and each one
                ' becomes a separate station search below.
                For Each drChar As DataRow In dsChar.Tables(0).Rows
                    lstParameters.Add(drChar(0))
                Next
            End If
            lstParameters.Sort()

            For Each strParameter As String In lstParameters
                ' IndexOf returns the first matching position, so a name that appears twice
                ' reports the earlier index as its progress.
                If Not SetProgress(lstParameters.IndexOf(strParameter), lstParameters.Count - 1, String.Format("Getting stations having {0} data... ({1} so far)", strParameter, dictStations.Count)) Then Return False
                Dim aoi As RectangleF = AreaOfInterest

                ' Min and max normalise the rectangle, so the box is always west, north, east,
                ' south. For example, Left -85, Right -84, Top 33, Bottom 34 gives
                ' bBox=-85,34,-84,33.
                strURL = String.Format("{0}/Station/search?bBox={1},{2},{3},{4}&characteristicType={5}&mimeType=xml", BaseURL, Math.Min(aoi.Left, aoi.Right), Math.Max(aoi.Bottom, aoi.Top), Math.Max(aoi.Left, aoi.Right), Math.Min(aoi.Bottom, aoi.Top), strParameter)
                ds = Await DownloadDataset(strURL)

                ' A failed download of any one characteristic ends the whole search with False,
                ' while the stations already added stay in dictStations.
                If ds Is Nothing Then Return False
                If ds.Tables.Count > 0 Then
                    ' If a response has tables but no Organization table, the loop throws, the
                    ' Catch handles it, and the method returns False.
                    For Each drOrg As DataRow In ds.Tables("Organization").Rows
                        Dim OrganizationIdentifier As String = ""
                        Dim OrganizationFormalName As String = ""
                        ' When there are several child rows, the last one wins; the same holds for
                        ' each nested loop below.
                        For Each drChild As DataRow In drOrg.GetChildRows("Organization_OrganizationDescription")
                            OrganizationIdentifier = GetValue(drChild, "OrganizationIdentifier", "")
                            OrganizationFormalName = GetValue(drChild, "OrganizationFormalName", "")
                        Next

                        For Each drChild As DataRow In drOrg.GetChildRows("Organization_MonitoringLocation")
                            Dim MonitoringLocationIdentifier As String = ""
                            Dim MonitoringLocationName As String = ""
                            Dim MonitoringLocationTypeName As String = ""
                            Dim LatitudeMeasure As String = ""
                            Dim LongitudeMeasure As String = ""
                            Dim InternationalCountyCode As String = ""
                            Dim MeasureValue As String = ""
                            Dim HUCEightDigitCode As String = ""

                            For Each drChild3 As DataRow In drChild.GetChildRows("MonitoringLocation_MonitoringLocationIdentity")
                                MonitoringLocationIdentifier = GetValue(drChild3, "MonitoringLocationIdentifier", "")
                                MonitoringLocationName = GetValue(drChild3, "MonitoringLocationName", "")
                                MonitoringLocationTypeName = GetValue(drChild3, "MonitoringLocationTypeName", "")
                                HUCEightDigitCode = GetValue(drChild3, "HUCEightDigitCode", "")
                            Next

                            For Each drChild2 As DataRow In drChild.GetChildRows("MonitoringLocation_MonitoringLocationGeospatial")
                                LatitudeMeasure = GetValue(drChild2, "LatitudeMeasure", "")
                                LongitudeMeasure = GetValue(drChild2, "LongitudeMeasure", "")
                                ' The state and county codes are joined with no separator; for
                                ' example, "13" and "121" give "13121".
                                InternationalCountyCode = GetValue(drChild2, "StateCode", "") & GetValue(drChild2, "CountyCode", "")

                                For Each drChild4 As DataRow In drChild2.GetChildRows("MonitoringLocationGeospatial_VerticalMeasure")
                                    MeasureValue = GetValue(drChild4, "MeasureValue", "")
                                Next
                            Next

                            Dim strKey As String = MonitoringLocationIdentifier.Trim
                            ' Stations are found again under each characteristic, so only the
                            ' first occurrence of a trimmed identifier is kept. The name filter is
                            ' a case-insensitive substring test, and an empty or blank filter
                            ' accepts every station.
                            If Not dictStations.ContainsKey(strKey) Then
                                If NameFilter.Trim = "" OrElse MonitoringLocationName.ToUpper.Contains(NameFilter.Trim.ToUpper) Then
                                    dictStations.Add(strKey.Trim, New clsStation(strKey, strKey, MonitoringLocationName, MonitoringLocationTypeName, OrganizationIdentifier, OrganizationFormalName, LatitudeMeasure, LongitudeMeasure, InternationalCountyCode, HUCEightDigitCode, MeasureValue, "", "", "", "", "", "", "", "", "", ""))
                                End If
                            End If

                            ' Agencies are recorded even when the name filter rejects the station.
                            ' An organization that has no description row is stored under an empty
                            ' identifier.
                            If Not dictAgencies.ContainsKey(OrganizationIdentifier) Then
                                dictAgencies.Add(OrganizationIdentifier, New clsAgency(OrganizationIdentifier, OrganizationFormalName, ""))
                            End If
                        Next
                    Next
                End If
            Next

            Return True
        Catch ex As Exception
            LastException = ex
            Return False
        End Try
    End Function
    Public Overrides Async Function GetParametersAsync(Optional ByVal ParameterGroup As String = "", Optional ByVal NameFilter As String = "") As Task(Of Boolean)
        Try
            LastException = Nothing
            Cancelled = False

            Dim ds As DataSet = Nothing

            Dim strURL As String = "http://qwwebservices.usgs.gov/Codes/CharacteristicType"

            Dim lstParameters As New List(Of String)
            ds = Await DownloadDataset(strURL)

            If ds Is Nothing Then Return False
            ' Uses the same code list as GetStationsAsync, taking its first column as the
            ' parameter name.
            For Each dr As DataRow In ds.Tables(0).Rows
                lstParameters.Add(dr(0))
            Next
            lstParameters.Sort()

            For Each strParameter As String In lstParameters
                ' The empty-filter test uses the untrimmed NameFilter, so a filter of spaces only
                ' is trimmed to an empty string in Contains and still matches every name.
                If NameFilter = "" OrElse strParameter.ToUpper.Contains(NameFilter.Trim.ToUpper) Then
                    ' The key here is the characteristic name alone. GetResults adds its own keys
                    ' built from name, fraction and unit.
                    If Not dictParameters.ContainsKey(strParameter) Then dictParameters.Add(strParameter, New clsParameter("", strParameter, strParameter, strParameter, "", 0, Now, Now, "", "", "", ""))
                End If
            Next

            Return True
        Catch ex As Exception
            LastException = ex
            Return False
        End Try
    End Function
    Public Overrides Async Function GetResults() As Task(Of Boolean)
        Try
            LastException = Nothing
            Cancelled = False

            DataCount = 0
            lstData.Clear()

            ' All parameters count as selected when the counts are equal. In that case one request
            ' per station omits characteristicType, so the service returns every characteristic.
            Dim blnAllParams As Boolean = SelectedParameters.Count = dictParameters.Count
            Dim intCounter As Integer = 0
            ' Upper bound for progress. For example, 3 stations with 2 of 5 parameters selected
            ' give 3*2-1 = 5, and the counter runs from 0 to 5.
            Dim intMaxCtr As Integer = IIf(blnAllParams, SelectedStations.Count, SelectedStations.Count * SelectedParameters.Count) - 1

            For intStation As Integer = 0 To SelectedStations.Count - 1
                Dim strStation As String = SelectedStations(intStation)
                ' Despite its name, this is the inner loop's upper bound: 0 gives a single pass
                ' for all parameters, and otherwise there is one pass per selected parameter.
                Dim intStart As Integer = IIf(blnAllParams, 0, SelectedParameters.Count - 1)
                For intParameter As Integer = 0 To intStart
                    If Not SetProgress(intCounter, intMaxCtr, String.Format("Getting results for {0} ({1}); {2} values so far...", SelectedStations(intStation), If(blnAllParams, "All Parameters", SelectedParameters(intParameter)), DataCount)) Then Return False

                    intCounter += 1

                    Dim strParam As String = If(blnAllParams, "", "&characteristicType=" & SelectedParameters(intParameter))
                    ' Both dates are sent in month-day-year form, for example 03-15-2020.
                    Dim strURL As String = String.Format("{0}/Result/search?siteid={1}{2}&startDateLo={3:MM-dd-yyyy}&startDateHi={4:MM-dd-yyyy}&mimeType=xml", BaseURL, SelectedStations(intStation), strParam, StartDate, EndDate)

                    Dim ds As DataSet = Nothing
                    ds = Await DownloadDataset(strURL)

                    ' A Nothing dataset means the download failed, and that request is skipped
                    ' without stopping the run.
                    If ds IsNot Nothing Then
                        If ds IsNot Nothing AndAlso ds.Tables.Count > 0 Then
                            For Each drOrg As DataRow In ds.Tables("Organization").Rows
                                ' Reads the first description row of each organization, so an
                                ' organization that has none makes indexing (0) throw, which ends
                                ' the run through the Catch.
                                Dim OrganizationIdentifier As String = TestNull(drOrg.GetChildRows(ds.Relations("Organization_OrganizationDescription"))(0).Item("OrganizationIdentifier"), "").Trim
                                For Each drActivity As DataRow In drOrg.GetChildRows(ds.Relations("Organization_Activity"))
                                    ' Every result under an activity takes that activity's first
                                    ' description date as its timestamp.
                                    Dim ActivityStartDate As String = GetValue(drActivity.GetChildRows(ds.Relations("Activity_ActivityDescription"))(0), "ActivityStartDate", "")
                                    For Each drResult As DataRow In drActivity.GetChildRows(ds.Relations("Activity_Result"))
                                        For Each drDesc As DataRow In drResult.GetChildRows(ds.Relations("Result_ResultDescription"))
                                            Dim CharacteristicName As String = GetValue(drDesc, "CharacteristicName", "")
                                            Dim ResultSampleFractionText As String = GetValue(drDesc, "ResultSampleFractionText", "")
                                            Dim ResultDetectionConditionText As String = GetValue(drDesc, "ResultDetectionConditionText", "")
                                            ' Detection conditions are turned into short flags:
                                            ' "<" for not detected and "N" for detected but not
                                            ' quantified. Any other text is kept unchanged.
                                            If ResultDetectionConditionText = "Not Detected" Then ResultDetectionConditionText = "<"
                                            If ResultDetectionConditionText = "Detected Not Quantified" Then ResultDetectionConditionText = "N"

                                            Dim Result As String = ""
                                            Dim MeasureUnitCode As String = ""
                                            For Each drMeasure As DataRow In drDesc.GetChildRows("ResultDescription_ResultMeasure")
                                                Result = GetValue(drMeasure, "ResultMeasureValue", "")
                                                MeasureUnitCode = GetValue(drMeasure, "MeasureUnitCode", "")
                                            Next

                                            ' The parameter key combines name, sample fraction and
                                            ' unit, for example "Phosphorus;Total;mg/l", so the
                                            ' same characteristic measured in different fractions
                                            ' or units gets separate keys.
                                            Dim strParam2 As String = CharacteristicName.Trim & ";" & ResultSampleFractionText.Trim & ";" & MeasureUnitCode.Trim
                                            ' A record is kept when it has either a value or a
                                            ' condition flag, so a non-detect with no value is
                                            ' still stored.
                                            If Result <> "" Or ResultDetectionConditionText <> "" Then
                                                ' New keys enlarge dictParameters, so the count
                                                ' comparison at the start of a later call measures
                                                ' SelectedParameters against the larger dictionary.
                                                If Not dictParameters.ContainsKey(strParam2) Then dictParameters.Add(strParam2, New clsParameter("", strParam2, strParam2, CharacteristicName.Trim, MeasureUnitCode.Trim, 0, StartDate, EndDate, "", "", "", ""))
                                                ' Records are filed under the requested station ID,
                                                ' not an identifier read from the response.
                                                lstData.Add(New WRDB.Data.clsDataRecord(strStation, ActivityStartDate, strParam2, Result, Nothing, ResultDetectionConditionText, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing))
                                                DataCount += 1
                                            End If
                                        Next
                                    Next
                                Next
                            Next
                        End If
                    End If
                Next
            Next

            Return True
        Catch ex As Exception
            LastException = ex
            Return False
        End Try
    End Function
End Class
