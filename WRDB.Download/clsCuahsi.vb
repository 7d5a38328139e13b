' Downloads hydrologic series data from a web catalog service and the per-network value services
' it lists. SetAreaOfInterest asks the catalog for the services inside the bounding box and keeps
' them in dictNetworks, keyed by network name. GetStationsAsync then calls GetSeries, which
' requests the series catalog for the box, the selected networks and the date range, fills
' dictSeries, and builds stations and agencies from it. GetParametersAsync narrows dictSeries to
' parameters at SelectedStations, and GetResults calls each selected series' own service to fill
' lstData. Option Compare Text makes the = string tests below case-insensitive.
Option Compare Text

Imports System.IO
Imports System.Text
Imports WRDB.Data
Public Class clsCuahsi
    Inherits clsWebProvider

    Public Overrides ReadOnly Property Description() As String
        Get
            Description = "THIS PROVIDER MAY BE DEPRECATED. CUAHSI (Consortium of Universities for the Advancement of Hydrologic Science, Inc.) provides web services to access many types of data including USEPA STORET water quality data, NWS NCDC weather data, USGS NWIS streamflow, water quality, and groundwater levels, and many other national, regional and local data repositories."
        End Get
    End Property

    Public Overrides ReadOnly Property URL() As String
        Get
            URL = "http://hiscentral.cuahsi.org"
        End Get
    End Property

    Public Overrides Function GetResultCount(ByVal QuickCount As Boolean) As Boolean

        ' Clears any earlier cancel request so that a new count is not stopped by it.
        Me.Cancelled = False
        MyBase.GetResultCount(QuickCount)

        ' When QuickCount is False, only the base class logic runs here. When it is True, the
        ' estimate is the sum of the catalog ValueCount of each selected series, with no values
        ' downloaded; for example, series with 120 and 30 values give DataCount = 150.
        If QuickCount Then
            '--------------------------------------------------
            'Estimate number of results
            '--------------------------------------------------

            'Loop through selected series
            Me.DataCount = 0
            For Each SR As clsSeriesRecord In Me.SelectedSeries
                Me.DataCount += SR.ValueCount
            Next

        End If

        Return True

    End Function

    'Get a list of series that provide data within the specified area of interest
    Private Async Function GetSeries() As Task(Of Boolean)
        'EXAMPLE: http://his.cuahsi.org/dataservices.html
        'May be deprecated; data now available from http://hydroportal.cuahsi.org;
        'EXAMPLE: https://hiscentral.cuahsi.org/webservices/hiscentral.asmx?op=GetSeriesCatalogForBox

        Try
            ' Each call rebuilds the series list from scratch, so series from an earlier area or
            ' date range do not carry over.
            Me.dictSeries.Clear()

            'Get array of selected networks
            If Me.SelectedNetworks.Count = 0 Then Return False

            Dim arrNetworks As New List(Of String)
            For Each s As String In Me.SelectedNetworks
                ' Val turns each selection into its numeric text, so "12" stays "12" and text with
                ' no leading number becomes "0".
                arrNetworks.Add(Val(s))
            Next

            'Return the series within this area that have data between the start and end dates
            'GetSeriesCatalogForBox(X-min,Y-min,X-max,Y-max,Concept Keyword,Network,Start date,end date)
            Dim surl As String = ""
            ' Min and Max put the corners in order whatever the rectangle's orientation; with Top
            ' = 40 and Bottom = 35, ymin is 35 and ymax is 40. The dates use the current culture's
            ' short date pattern.
            surl = "hiscentral.cuahsi.org/webservices/hiscentral.asmx/GetSeriesCatalogForBox2" & _
                String.Format("?xmin={0}&ymin={1}", Math.Min(AreaOfInterest.Left, AreaOfInterest.Right), Math.Min(AreaOfInterest.Bottom, AreaOfInterest.Top)) & _
                String.Format("&xmax={0}&ymax={1}", Math.Max(AreaOfInterest.Left, AreaOfInterest.Right), Math.Max(AreaOfInterest.Bottom, AreaOfInterest.Top)) & _
                String.Format("&conceptKeyword=&networkIDs={0}", arrNetworks.ToCSV(", ", "<NULL>")) & _
                String.Format("&beginDate={0}&endDate={1}", Me.StartDate.ToString("d"), Me.EndDate.ToString("d"))

            Dim ds As DataSet = Await DownloadDataset(surl)

            ' Returns False rather than throwing when the download gives nothing, so the caller
            ' sees no series.
            If ds Is Nothing Then Return False

            Dim dt As DataTable = ds.Tables("SeriesRecord")
            If dt Is Nothing OrElse dt.Rows.Count = 0 Then Return False

            Dim lstSeriesServices As New List(Of String)
            ' Every column read below must exist in the row, or the indexer throws and the Catch
            ' passes the exception on.
            For Each myrow As Object In dt.Rows

                Dim sr As New clsSeriesRecord
                sr.ServCode = myrow("ServCode")
                sr.ConceptKeyword = myrow("ConceptKeyword")
                sr.Location = myrow("Location")
                sr.SiteName = myrow("SiteName")
                sr.Latitude = myrow("Latitude")
                sr.Longitude = myrow("Longitude")
                sr.VarCode = myrow("VarCode")
                sr.VarName = myrow("VarName")
                sr.SampleMedium = myrow("SampleMedium")
                sr.DataType = myrow("DataType")
                sr.ValueType = myrow("ValueType")
                sr.ValueCount = myrow("ValueCount")
                sr.TimeUnits = myrow("TimeUnits")
                sr.BeginDate = myrow("BeginDate")
                sr.EndDate = myrow("EndDate")
                sr.ServURL = myrow("ServURL")

                'Create a unique key that can be filtered on
                Dim ID As String = sr.ServCode & "/" & sr.VarName & "/" & sr.Location & "/" & sr.SampleMedium & "/" & sr.DataType & "/" & sr.ValueType & "/" & sr.TimeUnits
                If Not Me.dictSeries.ContainsKey(ID) Then
                    Me.dictSeries.Add(ID, sr)
                End If

                'Extract provider code to get agency information
                If Not lstSeriesServices.Contains(sr.ServCode) Then lstSeriesServices.Add(sr.ServCode)
            Next

            Return True

        Catch ex As Exception
            Throw
        End Try

    End Function

    Public Overrides Async Function SetAreaOfInterest(ByVal AOI As RectangleF) As Task(Of Boolean)

        ' Nothing returned from a Task(Of Boolean) function gives False, so a failed base call, an
        ' empty box or a failed download all report failure.
        If Not Await MyBase.SetAreaOfInterest(AOI) Then Return Nothing

        Me.Cancelled = False

        'Set URL used to access list
        If AOI.IsEmpty Then Return Nothing

        'Return the services within this area
        'GetServicesInBox2(X-min,Y-min,X-max,Y-max)
        Dim sURL As String = ""
        ' The corners are ordered in the same way as in GetSeries, so any rectangle orientation
        ' gives a valid box.
        sURL = String.Format("hiscentral.cuahsi.org/webservices/hiscentral.asmx/GetServicesInBox2?xmin={0}&ymin={1}&xmax={2}&ymax={3}",
                             Math.Min(AOI.Left, AOI.Right),
                             Math.Min(AOI.Bottom, AOI.Top),
                             Math.Max(AOI.Left, AOI.Right),
                             Math.Max(AOI.Bottom, AOI.Top))

        Dim ds As DataSet = Await Me.DownloadDataset(sURL)

        'Save a dictionary of agencies and services
        Me.dictNetworks.Clear()
        If ds Is Nothing Then Return Nothing

        ' With no tables, control reaches End Function and the result is the default, False.
        If ds.Tables.Count > 0 Then

            Dim dt As DataTable = ds.Tables("ServiceInfo")
            For Each myrow As Object In dt.Rows

                ' Keyed by NetworkName; GetStationsAsync later looks agencies up by a series'
                ' ServCode in this same dictionary.
                Me.dictNetworks.Add(myrow("NetworkName"),
                                    New clsServiceInfo With {.ServiceID = myrow("ServiceID"),
                                        .NetworkName = myrow("NetworkName"),
                                        .Title = myrow("Title"),
                                        .Citation = myrow("Citation"),
                                        .Abstract = myrow("aabstract"),
                                        .Organization = myrow("Organization"),
                                        .OrgWebsite = myrow("OrgWebsite"),
                                        .Email = myrow("Email"),
                                        .Phone = myrow("Phone"),
                                        .ServiceDescriptionURL = myrow("ServiceDescriptionURL"),
                                        .ServURL = myrow("ServURL"),
                                        .ServiceStatus = myrow("ServiceStatus"),
                                        .SiteCount = myrow("SiteCount"),
                                        .VariableCount = myrow("VariableCount"),
                                        .ValueCount = myrow("ValueCount")
                                    }
                                )
            Next

            Return True
        End If

    End Function

    Public Overrides Async Function GetStationsAsync(Optional ByVal NameFilter As String = "") As Task(Of Boolean)

        Me.Cancelled = False
        ' Parameters depend on the station list rebuilt here, so old ones are dropped before the
        ' series are read again.
        Me.dictParameters.Clear()

        'We need to create a distinct list of agencies, stations and parameters which are defined by the series
        If Not Await GetSeries() Then Return False

        'Create distinct lists of stations
        For Each SR As clsSeriesRecord In Me.dictSeries.Values

            'Define the station and check whether it's already added to the entire list
            Dim StationCode As String = SR.Location
            ' dictStations is not cleared in this method, so stations from earlier calls stay, and
            ' a station code seen before is skipped.
            If Not Me.dictStations.ContainsKey(StationCode) Then

                Dim AgencyCode As String = SR.ServCode
                Dim Agency As String = SR.ServCode
                Dim Network As String = ""
                ' The agency title is used only when the series' ServCode matches a network name
                ' stored by SetAreaOfInterest; otherwise the agency name stays as the service
                ' code.
                If Me.dictNetworks.ContainsKey(AgencyCode) Then
                    Agency = Me.dictNetworks(AgencyCode).Title
                End If

                'Look for filter
                If NameFilter = "" OrElse SR.SiteName.ToUpper.Contains(NameFilter.ToUpper) Then

                    'Add series to the distinct list of stations
                    If Not dictStations.ContainsKey(StationCode) Then Me.dictStations.Add(StationCode, New clsStation(SR.Location, SR.Location, SR.SiteName, "", AgencyCode, Agency, SR.Latitude, SR.Longitude, Network, "", "", "", "", "", "", "", "", "", "", "", ""))

                    'Make sure the agency is in the list since we can create it here
                    If Not dictAgencies.ContainsKey(AgencyCode) Then Me.dictAgencies.Add(AgencyCode, New clsAgency(AgencyCode, Agency, ""))

                End If

            End If

        Next
        Return True

    End Function

    ''' <summary>
    ''' Works only on the dictSeries built by an earlier GetStationsAsync call; nothing is
    ''' downloaded here.
    ''' </summary>
    Public Overrides Async Function GetParametersAsync(Optional ByVal ParameterGroup As String = "", Optional ByVal NameFilter As String = "") As Task(Of Boolean)

        Me.Cancelled = False

        'Create a distinct list of parameters which are defined by the series
        Return Await Task.Run(
            Function()
                For Each SR As clsSeriesRecord In Me.dictSeries.Values
                    Dim StationCode As String = SR.Location
                    Dim ParameterCode As String = SR.VarCode
                    If Me.SelectedStations.Contains(StationCode) Then
                        If NameFilter = "" OrElse SR.VarName.ToUpper.Contains(NameFilter.ToUpper) Then
                            ' Keyed by VarCode, so when a variable appears at several selected
                            ' stations, the first series read supplies the station, value count
                            ' and dates.
                            If Not Me.dictParameters.ContainsKey(ParameterCode) Then
                                Me.dictParameters.Add(ParameterCode, New clsParameter(SR.Location, SR.VarCode, ParameterCode, SR.VarName, "", SR.ValueCount, SR.BeginDate, SR.EndDate, "", "", "", ""))
                            End If
                        End If
                    End If
                Next

                Return True
            End Function
        )

    End Function

    Public Overrides Async Function GetResults() As Task(Of Boolean)
        'EXAMPLE: http://hydroportal.cuahsi.org/ghcn/cuahsi_1_1.asmx/GetValues?location=GHCN:USC00296604&variable=GHCN:TOBS/AnalysisMethod=TIME%20OF%20OBSERVATION&startDate=1800-01-01T00:00:00&endDate=2010-01-01T00:00:00&authToken=

        Try
            Me.Cancelled = False

            Dim DataCount As Integer = 0
            Me.lstData.Clear()

            'Define the URL to access the information
            Dim sURL As String
            Dim lngStationCount As Integer = 0

            'Loop through series and download data
            For Each SR As clsSeriesRecord In Me.SelectedSeries
                ' SetProgress returning False ends the download and gives False. The maximum is
                ' count minus one, so with 3 series the progress runs 0, 1, 2.
                If Not Me.SetProgress(lngStationCount, Me.SelectedSeries.Count - 1, String.Format("Getting results for {0} ({1}); {2} values so far...", Left(SR.SiteName, 25), IIf(SR.ConceptKeyword = "", SR.VarName.Trim, SR.ConceptKeyword.Trim), DataCount)) Then Return Nothing

                lngStationCount += 1

                ' Only the part of ServURL before any "?" is kept, so "svc.asmx?WSDL" becomes
                ' "svc.asmx". Both dates are sent at midnight; 5 March 2001 becomes
                ' "2001-03-05T00:00:00".
                sURL = String.Format("{0}/GetValues?location={1}&variable={2}&startDate={3}&endDate={4}&authToken=",
                                        SR.ServURL.Split("?"c)(0), SR.Location, SR.VarCode, StartDate.ToString("yyyy-MM-ddT00:00:00"), EndDate.ToString("yyyy-MM-ddT00:00:00"))

                Dim ds As DataSet = Await DownloadDataset(sURL)

                ' The exception is raised inside the Try, so the Catch below stores it in
                ' LastException, and the earlier LastException becomes its inner exception.
                If ds Is Nothing Then Throw New Exception("Error returned from hydroportal; CUAHSI service may be unavailable.", Me.LastException)
                If ds.Tables.Count = 0 Then Continue For

                'Make sure we got some tables
                If Not Me.ColumnExists(ds, "sitecode", "sitecode_Text") OrElse Not Me.ColumnExists(ds, "variablecode", "variablecode_Text") Then

                    ' A response without site and variable codes stops the whole loop. Values
                    ' already added for earlier series stay in lstData.
                    Return False

                End If

                Dim SiteCode As String = ""
                With ds.Tables("sitecode").Rows(0)
                    ' Network "A" and site code "123" give the station key "A:123".
                    SiteCode = .Item("Network") & ":" & .Item("sitecode_Text")
                End With
                Dim Sitename As String = ""
                Dim sitename2 As String = ds.Tables("sourceInfo").Rows(0)("siteName")

                Dim ParameterName As String = ""
                With ds.Tables("variablecode").Rows(0)
                    ParameterName = .Item("vocabulary") & ":" & .Item("variablecode_Text")
                End With
                Dim ParameterGroup As String = ""
                With ds.Tables("variable").Rows(0)
                    Dim DataType As String = ""
                    If Me.ColumnExists(ds, "variable", "dataType") Then DataType = clsWebProvider.TestNull(.Item("dataType"), "")
                    If Not String.IsNullOrEmpty(DataType) Then
                        ' A nonempty data type is added to the name, so "V:X" with type "Average"
                        ' becomes "V:X/DataType=Average".
                        ParameterName &= "/DataType=" & .Item("dataType")
                    End If
                End With
                Dim ParameterName2 As String = ds.Tables("variable").Rows(0)("variableName")
                Dim Units As String = ""
                If Me.ColumnExists(ds, "units", "unitsAbbreviation") Then Units = ds.Tables("units").Rows(0)("unitsAbbreviation")
                Dim remark As String = ""

                'Now go through the values
                If Not SiteCode = "" AndAlso Not ParameterName = "" AndAlso Me.ColumnExists(ds, "value", "DateTime") AndAlso Me.ColumnExists(ds, "value", "Value_Text") Then

                    'Create a new record
                    Dim dt As DataTable = ds.Tables("value")
                    Dim iMax As Integer = dt.Rows.Count - 1
                    For i As Integer = 0 To iMax
                        Dim myrow As DataRow = dt.Rows(i)
                        Dim dte As DateTime = myrow("DateTime")
                        Dim value As String = myrow("Value_Text")
                        Dim qVal As String = ""
                        If Me.ColumnExists(ds, "value", "censorCode") Then qVal = clsWebProvider.TestNull(myrow("censorCode"), "")
                        'Parse censorCode
                        If Not qVal = "" Then qVal = qVal.Replace("lt", "<").Replace("gt", ">").Replace("nc", "").Replace("nd", "<").Replace("pnq", "P")

                        lstData.Add(New clsDataRecord(SiteCode, dte, ParameterName, value, , qVal, , remark))
                        DataCount += 1

                    Next

                    'Add this to the properties
                    If dictParameters.ContainsKey(ParameterName) Then
                        dictParameters(ParameterName).Units = Units
                    End If

                End If

            Next

            Return True

        Catch ex As Exception
            ' Every failure, including the service error thrown above, ends here with False, and
            ' the cause is kept in LastException.
            Me.LastException = ex
            Return False
        End Try

    End Function

End Class
