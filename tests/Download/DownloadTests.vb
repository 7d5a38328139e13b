' Runs every data-source provider against a local web-services server that WebServicesFixture
' starts once for the "WebServices" collection and points to through the process-wide
' WRDB_WEBSERVICES_URL variable. Each test gets a provider from GetWebProvider, sets the Atlanta
' area, then calls Select_ (Initialize) before GetStationsAsync, GetParametersAsync or GetResults,
' since those read the dates and selections Initialize stores. Replies land in the provider's
' dictionaries and lstData, and Records flattens lstData into pipe-separated text so whole
' downloads compare as arrays. Tests that point the URL elsewhere put the fixture's value back in
' a Finally, because the collection's other tests share it.
Imports System.Globalization
Imports System.IO
Imports System.Threading
Imports WRDB.Download
Imports Xunit

''' <summary>
''' Each data source against the web-services stand-in: the provider builds its requests from an area of
''' interest, dates and selections, and parses the replies into stations, parameters and data records.
''' </summary>
<Collection("WebServices")>
Public Class DownloadTests

    ' An area around Atlanta holding the sample stations; the Savannah ones are outside it.
    Private Shared ReadOnly Atlanta As New RectangleF(-84.6F, 33.6F, 0.4F, 0.3F)

    ''' <summary>
    ''' Taking the fixture lets xUnit inject the shared server. Invariant culture makes CStr and
    ''' date formats predictable, so 14.2 shows as "14.2" in Records and the NCDC MaxDate check uses
    ''' the invariant short date "01/02/2020".
    ''' </summary>
    Public Sub New(fx As WebServicesFixture)
        Thread.CurrentThread.CurrentCulture = CultureInfo.InvariantCulture
    End Sub

    ''' <summary>
    ''' Blocks until the provider's task finishes; GetAwaiter.GetResult rethrows a task's exception
    ''' directly rather than wrapped in an AggregateException.
    ''' </summary>
    Private Shared Function Run(Of T)(tsk As Task(Of T)) As T
        Return tsk.GetAwaiter.GetResult
    End Function

    ''' <summary>
    ''' Each record becomes "Station|yyyy-MM-dd HH:mm|PCode|Result|RCode" in lstData order. For
    ''' example, a non-detect with no value gives "21GAEPD-1001|2020-06-10 09:15|Phosphorus;
    ''' Total||&lt;". A Result that is not numeric also gives an empty field.
    ''' </summary>
    Private Shared Function Records(wp As clsWebProvider) As List(Of String)
        ' A missing value is held as Single.MinValue (or an empty text) and shows as nothing.
        Return wp.lstData.Select(Function(r) $"{r.StationID}|{CDate(r.DateTime):yyyy-MM-dd HH:mm}|{r.PCode}|{If(IsNumeric(r.Result) AndAlso CSng(r.Result) <> Single.MinValue, CStr(r.Result), "")}|{r.RCode}").ToList
    End Function

    ''' <summary>
    ''' Networks left as Nothing become an empty list, and the series list is always empty here; the
    ''' CUAHSI test calls Initialize itself to pass series. Each call replaces the provider's
    ''' earlier selection.
    ''' </summary>
    Private Shared Sub Select_(wp As clsWebProvider, d1 As Date, d2 As Date, Stations As String(), Parameters As String(), Optional Networks As String() = Nothing)
        wp.Initialize(d1, d2, New List(Of String)(If(Networks, {})), Stations.ToList, Parameters.ToList, New List(Of clsWebProvider.clsSeriesRecord))
    End Sub

    ''' <summary>Lists the area's stations for the dates (and networks) and gives their IDs.</summary>
    Private Shared Function StationIDs(wp As clsWebProvider, d1 As Date, d2 As Date, Optional Networks As String() = Nothing) As String()
        ' Listing needs only dates and networks, so no stations or parameters are selected.
        Select_(wp, d1, d2, {}, {}, Networks)
        ' The provider's LastException becomes the failure message, so a failed request shows its
        ' cause.
        Assert.True(Run(wp.GetStationsAsync()), wp.LastException?.ToString)
        Return wp.dictStations.Keys.ToArray
    End Function

    ''' <summary>Downloads the selection and gives the records as text.</summary>
    Private Shared Function Download(wp As clsWebProvider, d1 As Date, d2 As Date, Stations As String(), Parameters As String()) As String()
        ' The selection goes to Initialize before GetResults, which downloads only the selected
        ' stations and parameters within the dates.
        Select_(wp, d1, d2, Stations, Parameters)
        Assert.True(Run(wp.GetResults()), wp.LastException?.ToString)
        Return Records(wp).ToArray
    End Function

    <Fact>
    Public Sub WQP_ListsNetworkStationsAndDownloadsResults()
        ' WQP lists its networks in lstProviders once the area is set; picking only STORET limits
        ' the listing to the 21GAEPD stations.
        Dim wp = clsWebProvider.GetWebProvider(clsWebProvider.enumProviderType.WQP)
        Assert.True(Run(wp.SetAreaOfInterest(Atlanta)))
        Assert.Equal({"NWIS", "STORET"}, wp.lstProviders.ToArray)
        Assert.Equal({"21GAEPD-1001", "21GAEPD-1002"}, StationIDs(wp, #1/1/2020#, #12/31/2020#, {"STORET"}))
        ' Coordinates and state are kept as the reply's text, so they are compared as strings.
        Assert.Equal("33.859", wp.dictStations("21GAEPD-1001").Latitude)
        Assert.Equal("-84.454", wp.dictStations("21GAEPD-1001").Longitude)
        Assert.Equal("GA", wp.dictStations("21GAEPD-1001").State)

        ' The 2019 sample is outside the dates; the non-detect keeps no value and a "<".
        Assert.Equal({"21GAEPD-1001|2020-03-04 10:30|Temperature, water; deg C|14.2|",
                      "21GAEPD-1001|2020-03-04 10:30|Phosphorus; Total; mg/l|0.12|",
                      "21GAEPD-1001|2020-06-10 09:15|Phosphorus; Total||<"}, Download(wp, #1/1/2020#, #12/31/2020#, {"21GAEPD-1001"}, {"Phosphorus", "Temperature, water"}))
    End Sub

    <Fact>
    Public Sub Storet_ListsOnlyStoretStations()
        ' The STORET source lists the same 21GAEPD stations without any network being picked.
        Dim wp = clsWebProvider.GetWebProvider(clsWebProvider.enumProviderType.Storet)
        Run(wp.SetAreaOfInterest(Atlanta))
        Assert.Equal({"21GAEPD-1001", "21GAEPD-1002"}, StationIDs(wp, #1/1/2020#, #12/31/2020#))
        Assert.Equal({"21GAEPD-1002|2020-05-05 11:00|Dissolved oxygen (DO); Dissolved; mg/l|7.9|"}, Download(wp, #1/1/2020#, #12/31/2020#, {"21GAEPD-1002"}, {"Dissolved oxygen (DO)"}))
    End Sub

    <Fact>
    Public Sub NwisDaily_ListsStationsParametersAndDownloadsDailyValues()
        Dim wp = clsWebProvider.GetWebProvider(clsWebProvider.enumProviderType.NwisDV)
        Run(wp.SetAreaOfInterest(Atlanta))
        ' The site service answers 404 for dates without sites: no stations, not a failure.
        Assert.Empty(StationIDs(wp, #1/1/1990#, #1/31/1990#))
        ' The site service is asked for sites with daily values (02336300 has no instantaneous data).
        Assert.Equal({"02336000", "02336300"}, StationIDs(wp, #1/1/2020#, #1/31/2020#))
        ' Parameters are listed for the stations that the last listing found, keyed by USGS
        ' parameter code.
        Assert.True(Run(wp.GetParametersAsync()), wp.LastException?.ToString)
        Assert.Equal({"00010", "00060"}, wp.dictParameters.Keys.ToArray)
        Assert.Equal("ft3/s", wp.dictParameters("00060").Units)

        Assert.Equal({"02336000|2020-01-01 00:00|00060|2450|", "02336000|2020-01-02 00:00|00060|2380|e", "02336300|2020-01-01 00:00|00060|310|"}, Download(wp, #1/1/2020#, #1/31/2020#, {"02336000", "02336300"}, {"00060"}))
        ' The statistic code 00003 is the last part of the daily-value column names, such as
        ' 69000_00060_00003 in the reply built further down.
        Assert.All(wp.lstData, Sub(r) Assert.Equal("00003", r.SCode))

        ' An unreachable service is a failure, kept for the window to show.
        Dim Base = Environment.GetEnvironmentVariable("WRDB_WEBSERVICES_URL")
        ' Port 1 on the loopback address has nothing listening, so the request fails at
        ' connection.
        Environment.SetEnvironmentVariable("WRDB_WEBSERVICES_URL", "http://127.0.0.1:1/")
        Try
            Assert.False(Run(wp.GetStationsAsync()))
            Assert.NotNull(wp.LastException)
        Finally
            ' Restores the fixture's URL even when an assertion fails, because the variable is
            ' shared by the whole process.
            Environment.SetEnvironmentVariable("WRDB_WEBSERVICES_URL", Base)
        End Try
    End Sub

    ''' <summary>An NWIS reply of comment lines only is no data, not a failure; a comment line after the last block ends it.</summary>
    <Fact>
    Public Sub NwisDaily_ReadsRepliesOfOrEndingInCommentLines()
        ' Replies of comment lines only; the listener reads this variable on each request, so
        ' appending to it later changes what the next call receives.
        Dim Reply As String = "# US Geological Survey" & vbLf & "# No data" & vbLf
        ' Binding to port 0 makes the system assign a free port; its number is read and the socket
        ' released for HttpListener to use.
        Dim l As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        l.Start()
        Dim port = CType(l.LocalEndpoint, Net.IPEndPoint).Port
        l.Stop()
        Dim srv As New Net.HttpListener
        srv.Prefixes.Add($"http://127.0.0.1:{port}/")
        srv.Start()
        ' Answers every request with the current Reply until the listener stops.
        Task.Run(Sub()
                     ' srv.Stop in the Finally makes GetContext throw, which ends the loop; the
                     ' empty Catch keeps that exception from escaping the background task.
                     Try
                         Do
                             Dim ctx = srv.GetContext
                             Dim b = Text.Encoding.UTF8.GetBytes(Reply)
                             ctx.Response.OutputStream.Write(b, 0, b.Length)
                             ctx.Response.Close()
                         Loop
                     Catch ex As Exception
                     End Try
                 End Sub)
        Dim Base = Environment.GetEnvironmentVariable("WRDB_WEBSERVICES_URL")
        ' Sends the provider's requests to this listener instead of the fixture's server.
        Environment.SetEnvironmentVariable("WRDB_WEBSERVICES_URL", $"http://127.0.0.1:{port}/")
        Try
            Dim wp = clsWebProvider.GetWebProvider(clsWebProvider.enumProviderType.NwisDV)
            Run(wp.SetAreaOfInterest(Atlanta))
            ' StationIDs and Download both assert success, so these lines show that comment-only
            ' replies give empty results without failing.
            Assert.Empty(StationIDs(wp, #1/1/2020#, #1/31/2020#))
            Assert.Empty(Download(wp, #1/1/2020#, #1/31/2020#, {"02336000"}, {"00060"}))
            ' Adds a tab-separated block: header, field-type row, one row for 02336000, then a
            ' lone "#". The code 00060 comes from the column 69000_00060_00003, and the empty _cd
            ' column gives an empty RCode.
            Reply &= $"agency_cd{vbTab}site_no{vbTab}datetime{vbTab}69000_00060_00003{vbTab}69000_00060_00003_cd{vbLf}5s{vbTab}15s{vbTab}20d{vbTab}14n{vbTab}10s{vbLf}" &
                     $"USGS{vbTab}02336000{vbTab}2020-01-01{vbTab}2450{vbTab}{vbLf}#{vbLf}"
            Assert.Equal({"02336000|2020-01-01 00:00|00060|2450|"}, Download(wp, #1/1/2020#, #1/31/2020#, {"02336000"}, {"00060"}))
        Finally
            Environment.SetEnvironmentVariable("WRDB_WEBSERVICES_URL", Base)
            ' Stopping the listener ends the background loop above.
            srv.Stop()
        End Try
    End Sub

    <Fact>
    Public Sub NwisInstantaneous_DownloadsRecentValuesAndRefusesOldOnes()
        Dim wp = clsWebProvider.GetWebProvider(clsWebProvider.enumProviderType.NwisIV)
        ' Ten days back covers the values the fixture appended two days before today.
        Select_(wp, Today.AddDays(-10), Today, {"02336000"}, {"00060", "00010"})
        Assert.True(Run(wp.GetResults()), wp.LastException?.ToString)
        Dim d = Today.AddDays(-2)
        Assert.Equal({$"02336000|{d:yyyy-MM-dd} 00:00|00060|2470|", $"02336000|{d:yyyy-MM-dd} 00:15|00060|2465|", $"02336000|{d:yyyy-MM-dd} 00:15|00010|11.2|"}, Records(wp).ToArray)

        ' 200 days back exceeds the 120-day limit for instantaneous values, so GetResults returns
        ' False with that limit named in its message.
        Select_(wp, Today.AddDays(-200), Today, {"02336000"}, {"00060"})
        Assert.False(Run(wp.GetResults()))
        Assert.Contains("120 days", wp.LastException.Message)
    End Sub

    <Fact>
    Public Sub NwisQw_ListsCharacteristicTypesStationsAndResults()
        ' For NWIS QW, the parameters are characteristic types, and the listed stations include
        ' both USGS and state sites.
        Dim wp = clsWebProvider.GetWebProvider(clsWebProvider.enumProviderType.NwisQW)
        Run(wp.SetAreaOfInterest(Atlanta))
        Select_(wp, #1/1/2020#, #12/31/2020#, {}, {})
        Assert.True(Run(wp.GetParametersAsync()), wp.LastException?.ToString)
        Assert.Equal({"Inorganics, Minor, Non-metals", "Nutrient", "Physical"}, wp.dictParameters.Keys.ToArray)
        Assert.True(Run(wp.GetStationsAsync()), wp.LastException?.ToString)
        ' GetStationsAsync runs after the parameter listing, using the same dates that Select_
        ' set.
        Assert.Equal({"21GAEPD-1001", "21GAEPD-1002", "USGS-02336000"}, wp.dictStations.Keys.ToArray)

        ' Not every type is selected: one request a station and type.
        Assert.Equal({"21GAEPD-1001|2020-03-04 00:00|Phosphorus;Total;mg/l|0.12|", "21GAEPD-1001|2020-06-10 00:00|Phosphorus;Total;||<"}, Download(wp, #1/1/2020#, #12/31/2020#, {"21GAEPD-1001"}, {"Nutrient"}))
    End Sub

    <Fact>
    Public Sub Cuahsi_ListsNetworksSeriesAndDownloadsValues()
        ' CUAHSI networks are keyed by name; each network's ServiceID, as text, is what Initialize
        ' takes as the network selection.
        Dim wp = clsWebProvider.GetWebProvider(clsWebProvider.enumProviderType.Cuahsi)
        Assert.True(Run(wp.SetAreaOfInterest(Atlanta)))
        Assert.Equal({"GHCN", "NWISDV"}, wp.dictNetworks.Keys.ToArray)
        Assert.Equal({"GHCN:USC00090451", "GHCN:USC00092485"}, StationIDs(wp, #1/1/2020#, #12/31/2020#, {CStr(wp.dictNetworks("GHCN").ServiceID)}))
        ' The listing also fills dictSeries, one entry for each station and variable.
        Assert.Equal(3, wp.dictSeries.Count)

        ' Only the series for this station and variable are passed, so the result count and
        ' download cover that series alone.
        Dim series = wp.dictSeries.Values.Where(Function(s) s.Location = "GHCN:USC00090451" AndAlso s.VarCode = "GHCN:PRCP").ToList
        wp.Initialize(#1/1/2020#, #12/31/2020#, New List(Of String), {"GHCN:USC00090451"}.ToList, {"GHCN:PRCP"}.ToList, series)
        ' GetResultCount(True) puts the expected number of values for the chosen series in
        ' DataCount: here 2, matching the two records downloaded below.
        Assert.True(wp.GetResultCount(True))
        Assert.Equal(2, wp.DataCount)
        Assert.True(Run(wp.GetResults()), wp.LastException?.ToString)
        Assert.Equal({"GHCN:USC00090451|2020-01-01 00:00|GHCN:PRCP|12.7|", "GHCN:USC00090451|2020-01-02 00:00|GHCN:PRCP|0|"}, Records(wp).ToArray)

        ' Another network's series is asked of that network's own service.
        StationIDs(wp, #1/1/2020#, #12/31/2020#, {CStr(wp.dictNetworks("NWISDV").ServiceID)})
        ' Passing every series known after the NWISDV listing lets the provider find the one for
        ' NWISDV:02336000 and ask its own network's service.
        wp.Initialize(#1/1/2020#, #12/31/2020#, New List(Of String), {"NWISDV:02336000"}.ToList, {"NWISDV:00060"}.ToList, wp.dictSeries.Values.ToList)
        Assert.True(Run(wp.GetResults()), wp.LastException?.ToString)
        Assert.Equal({"NWISDV:02336000|2020-01-01 00:00|NWISDV:00060|2450|"}, Records(wp).ToArray)
    End Sub

    <Theory>
    <InlineData(clsWebProvider.enumProviderType.ECHO)>
    <InlineData(clsWebProvider.enumProviderType.Icis)>
    <InlineData(clsWebProvider.enumProviderType.PCS)>
    Public Sub EpaSources_ListFacilitiesAndDownloadDmrValues(Source As clsWebProvider.enumProviderType)
        ' The three EPA sources give the same facilities and values from the sample data, so one
        ' test serves all of them.
        Dim wp = clsWebProvider.GetWebProvider(Source)
        Run(wp.SetAreaOfInterest(Atlanta))
        Assert.Equal({"GA0020575", "GA0038644"}, StationIDs(wp, #1/1/2020#, #12/31/2020#))
        ' Coordinates are parsed as numbers here and compared to three decimal places.
        Assert.Equal(33.83, CDbl(wp.dictStations("GA0020575").Latitude), 3)
        Assert.Equal(-84.45, CDbl(wp.dictStations("GA0020575").Longitude), 3)
        ' The argument "(Show All Parameters)" makes the listing include 00310 as well.
        Assert.True(Run(wp.GetParametersAsync("(Show All Parameters)")), wp.LastException?.ToString)
        Assert.Contains("00310", wp.dictParameters.Keys)

        ' February's value is after the end date and flow (50050) is not selected.
        Assert.Equal({"GA0020575|2020-01-31 00:00|00310|12|<"}, Download(wp, #1/1/2020#, #1/31/2020#, {"GA0020575"}, {"00310"}))
        ' The DMR statistic goes into SCode, and the provider records each such value in
        ' dictValidates under "SCode ~ " plus the value.
        Assert.Equal("MO AVG", wp.lstData(0).SCode)
        Assert.Contains("SCode ~ MO AVG", wp.dictValidates.Keys)
    End Sub

    <Fact>
    Public Sub Ncdc_ListsDatasetsStationsDataTypesAndDownloadsValues()
        ' NCDC's datasets appear in lstProviders; one of them is then passed as the network
        ' selection to Select_.
        Dim wp = clsWebProvider.GetWebProvider(clsWebProvider.enumProviderType.Ncdc)
        Assert.True(Run(wp.SetAreaOfInterest(Atlanta)))
        Assert.Contains("NCDC Hourly Data", wp.lstProviders)
        Select_(wp, #1/1/2020#, #12/31/2020#, {}, {}, {"NCDC Daily Data"})
        ' Parameter groups must be listed with the dataset selected before a group name can be
        ' passed to GetParametersAsync.
        Assert.True(Run(wp.GetParameterGroups()), wp.LastException?.ToString)
        Assert.Equal({"Air Temperature", "Precipitation"}, wp.dictParameterGroups.Keys.OrderBy(Function(k) k).ToArray)
        Assert.True(Run(wp.GetStationsAsync()), wp.LastException?.ToString)
        Assert.Equal({"USC00090451", "USW00013874"}, wp.dictStations.Keys.ToArray)
        ' MaxDate is held as text in the current culture's short date format.
        Assert.Equal(#1/2/2020#.ToString("d"), wp.dictStations("USW00013874").MaxDate)

        ' The network list is unchecked after the dataset is picked: the provider keeps the dataset.
        Select_(wp, #1/1/2020#, #12/31/2020#, {"USW00013874"}, {})
        ' Only the Air Temperature group is listed, yet the download below still returns PRCP,
        ' because Download passes the parameters directly.
        Assert.True(Run(wp.GetParametersAsync("Air Temperature")), wp.LastException?.ToString)
        Assert.Equal({"TMAX", "TMIN"}, wp.dictParameters.Keys.ToArray)
        Assert.Equal({"USW00013874|2020-01-01 00:00|TMAX|17.2|", "USW00013874|2020-01-01 00:00|PRCP|3.3|", "USW00013874|2020-01-02 00:00|TMAX|12.8|"}, Download(wp, #1/1/2020#, #12/31/2020#, {"USW00013874"}, {"TMAX", "PRCP"}))
    End Sub

    ''' <summary>
    ''' Another WRDB project as the source (a SQLite project, in the state InitializeWRDB leaves: project and data table
    ''' set): its stations in the area, the PCodes of its data table and the selected records in the dates.
    ''' </summary>
    <Fact>
    Public Sub WRDBProject_ListsStationsAndParametersAndCopiesRecords()
        ' A unique temporary file, so runs do not share a project.
        Dim fn = Path.Combine(Path.GetTempPath, $"WRDBDlPrj{Guid.NewGuid:N}.sdb")
        Try
            Using Project As New WRDB.Data.clsProject
                Assert.True(Project.CreateTempProject(WRDB.Data.clsDB.enumDBType.SQLite, fn))
                Project.SchemaVersion = WRDB.Data.clsProject.enumSchemaVersion.WRDB_8
                Assert.True(Project.DB.CreateDatabase(""))
                Assert.True(Project.CreateTable(WRDB.Data.clsProject.enumTableTypes.Working, "Data1"))
                Using cn = Project.DB.CreateConnection
                    cn.Open()
                    ' Each row holds the table type, then the column list, then the values in that
                    ' column order.
                    For Each row In {New Object() {WRDB.Data.clsProject.enumTableTypes.Stations, "Station_ID,Station_Name,Agency,Latitude,Longitude", "ST1", "Peachtree Creek", "EPD", 33.82, -84.41},
                                     New Object() {WRDB.Data.clsProject.enumTableTypes.Stations, "Station_ID,Station_Name,Agency,Latitude,Longitude", "ST2", "Savannah River", "EPD", 32.08, -81.09},
                                     New Object() {WRDB.Data.clsProject.enumTableTypes.Agencies, "Agency,Agency_Name", "EPD", "Georgia EPD"},
                                     New Object() {WRDB.Data.clsProject.enumTableTypes.PCodes, "PCode,Anal_Name,Units", "DO", "Dissolved oxygen", "mg/l"}}
                        ' Creates a support table only the first time one of its rows appears.
                        If Not Project.DB.TableExists(Project.TableName(row(0))) Then Assert.True(Project.CreateTable(row(0)))
                        Dim Cols = CStr(row(1)).Split(","c)
                        Using cmd = cn.CreateCommand
                            ' For the PCodes row, this gives "INSERT INTO <table>
                            ' (PCode,Anal_Name,Units) VALUES (@PCode,@Anal_Name,@Units)".
                            cmd.CommandText = $"INSERT INTO {Project.FullTableName(CType(row(0), WRDB.Data.clsProject.enumTableTypes))} ({row(1)}) VALUES (@{String.Join(",@", Cols)})"
                            For i = 0 To Cols.Length - 1
                                Dim prm = cmd.CreateParameter
                                prm.ParameterName = "@" & Cols(i)
                                ' The offset of 2 skips the table type and the column list at the
                                ' start of the row.
                                prm.Value = row(i + 2)
                                cmd.Parameters.Add(prm)
                            Next
                            cmd.ExecuteNonQuery()
                        End Using
                    Next
                End Using
                Dim tbl As New WRDB.Data.clsWRDBTable(Project, "Data1")
                tbl.InsertRecord(New WRDB.Data.clsDataRecord("ST1", #3/4/2020 10:30#, "DO", 7.5F))
                tbl.InsertRecord(New WRDB.Data.clsDataRecord("ST1", #3/4/2021 10:30#, "DO", 6.5F))
                tbl.InsertRecord(New WRDB.Data.clsDataRecord("ST1", #3/4/2020 10:30#, "TEMP", 14.2F))
                tbl.InsertRecord(New WRDB.Data.clsDataRecord("ST2", #3/5/2020 10:30#, "DO", 8.1F))
                ' The inserts are committed and the table closed before the provider opens the
                ' project, so it reads them.
                tbl.EndTransaction(WRDB.Data.clsWRDBTable.enumEndTransaction.Commit)
                tbl.Close()

                Dim wp = clsWebProvider.GetWebProvider(clsWebProvider.enumProviderType.WRDB)
                ' The provider works on the same open project and table that were filled above.
                wp.WRDBProject = Project
                wp.WRDBTableName = "Data1"
                Run(wp.SetAreaOfInterest(Atlanta))
                ' The Atlanta rectangle covers longitudes −84.6 to −84.2 and latitudes 33.6 to
                ' 33.9, so ST1 at (33.82, −84.41) is inside and ST2 at (32.08, −81.09) is outside.
                Assert.Equal({"ST1"}, StationIDs(wp, #1/1/2020#, #12/31/2020#))
                Assert.Equal("Georgia EPD", wp.dictAgencies("EPD").AgencyName)
                Assert.True(Run(wp.GetParametersAsync()), wp.LastException?.ToString)
                Assert.Equal({"DO", "TEMP"}, wp.dictParameters.Keys.OrderBy(Function(k) k).ToArray)
                Assert.Equal("mg/l", wp.dictParameters("DO").Units)
                ' 2021 is after the end date; TEMP and ST2 are not selected.
                Assert.Equal({"ST1|2020-03-04 10:30|DO|7.5|"}, Download(wp, #1/1/2020#, #12/31/2020#, {"ST1"}, {"DO"}))
            End Using
        Finally
            ' Runs in the Finally so the temporary project is removed even after a failed
            ' assertion.
            GraphJobTests.DeleteProject(fn)
        End Try
    End Sub

    ''' <summary>The data-source list is filled in this order, and its index is handed to GetWebProvider.</summary>
    <Fact>
    Public Sub GetWebProvider_GivesAProviderForEveryDataSource()
        ' Each enum value must give a provider that reports that same type back.
        For Each t As clsWebProvider.enumProviderType In [Enum].GetValues(GetType(clsWebProvider.enumProviderType))
            Assert.Equal(t, clsWebProvider.GetWebProvider(t).ProviderType)
        Next
    End Sub

End Class

''' <summary>
''' Starts the web-services stand-in on a free port with the sample data (plus instantaneous values two days old)
''' and points the providers at it through the WRDB_WEBSERVICES_URL setting.
''' </summary>
<CollectionDefinition("WebServices")>
Public Class WebServicesCollection
    Implements ICollectionFixture(Of WebServicesFixture)
End Class

Public Class WebServicesFixture
    Implements IDisposable

    Private ReadOnly Server As WebServices.Server
    ''' <summary>
    ''' A unique folder for each fixture, deleted in Dispose.
    ''' </summary>
    Private ReadOnly DataFolder As String = Path.Combine(Path.GetTempPath, "WRDBTestWS" & Guid.NewGuid.ToString("N"))

    Public Sub New()
        ' The stub data lies two levels above the test binaries' folder.
        Dim src = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "stubs", "WebServices", "Data")
        Directory.CreateDirectory(DataFolder)
        For Each f In Directory.GetFiles(src)
            ' The server reads the copy, so the appended rows below leave the source files
            ' untouched.
            File.Copy(f, Path.Combine(DataFolder, Path.GetFileName(f)))
        Next
        ' Values dated two days back stay within the 120-day window for instantaneous values on
        ' every run; the rows use the tab-separated layout of results.txt, with empty trailing
        ' fields.
        Dim d = Today.AddDays(-2).ToString("yyyy-MM-dd")
        File.AppendAllText(Path.Combine(DataFolder, "results.txt"),
                           $"NWIS{vbTab}02336000{vbTab}{d} 00:00{vbTab}00060{vbTab}2470{vbTab}{vbTab}" & vbLf &
                           $"NWIS{vbTab}02336000{vbTab}{d} 00:15{vbTab}00060{vbTab}2465{vbTab}{vbTab}" & vbLf &
                           $"NWIS{vbTab}02336000{vbTab}{d} 00:15{vbTab}00010{vbTab}11.2{vbTab}{vbTab}" & vbLf)
        Server = New WebServices.Server(DataFolder)
        ' Binds to port 0 for a system-assigned free port, then releases it for the server.
        Dim l As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        l.Start()
        Dim port = CType(l.LocalEndpoint, Net.IPEndPoint).Port
        l.Stop()
        Server.Start(port)
        Environment.SetEnvironmentVariable("WRDB_WEBSERVICES_URL", $"http://127.0.0.1:{port}/")
        ' Threads created later default to invariant culture as well, not only the thread that
        ' builds the fixture.
        CultureInfo.DefaultThreadCurrentCulture = CultureInfo.InvariantCulture
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Server.Stop()
        ' Clears the URL so nothing run after the collection reaches the stopped server.
        Environment.SetEnvironmentVariable("WRDB_WEBSERVICES_URL", Nothing)
        Directory.Delete(DataFolder, True)
    End Sub
End Class
