' Queries the USGS NWIS web services for stations, parameters and daily values inside the
' inherited area of interest, and loads the answers into inherited collections. Station lookups
' fill dictStations and dictAgencies, parameter lookups join a locally cached parameter-code table
' with an availability query to fill dictParameters, and GetResults turns the selected stations
' and parameters into one request and fills lstData. All methods share base-class state:
' AreaOfInterest, StartDate, EndDate, Cancelled and LastException. The isIV flag switches the
' station and parameter queries between "iv" and "dv". Option Compare Text makes string = and <>
' comparisons case-insensitive.
Option Compare Text

Imports System.IO

Public Class clsNwisDv
    Inherits clsWebProvider

    ''' <summary>
    ''' Defaults give SiteCode "all", which is used only by the WaterML station query, and isIV
    ''' False, which selects "dv" in the RDB station and parameter queries.
    ''' </summary>
    Sub New()
        MyBase.New()
        SiteCode = "all"
        isIV = False
    End Sub

    Public Overrides ReadOnly Property Description As String
        Get
            Return "The USGS NWIS (U.S. Geological Survey National Water Information System) provides native access to " &
                "USGS daily value data."
        End Get
    End Property

    Public Overrides ReadOnly Property URL As String
        Get
            Return "https://waterdata.usgs.gov/nwis"
        End Get
    End Property

    ''' <summary>
    ''' Declared without a type, so it is Object; its value is interpolated as text into the
    ''' SiteCode query argument.
    ''' </summary>
    Protected Overridable Property SiteCode

    Protected Overridable Property isIV

    ''' <summary>
    ''' Downloads the stations as WaterML and walks the nested tables site → siteInfo →
    ''' siteCode/geolocation → geoglocation, using the relations the DataSet builds from nested XML.
    ''' When an inner loop has several rows, the last one wins.
    ''' </summary>
    Public Async Function GetStationsWaterML(Optional NameFilter As String = "") As Task(Of Boolean)

        Cancelled = False

        Dim NationalWatershedSites As DataSet = Nothing

        Dim aoi = MyBase.AreaOfInterest

        ' Min/Max let the corners be given in either order: Left -84, Right -85, Bottom 34, Top 33
        ' yields bbox=-85,33,-84,34.
        Dim q As String =
            $"http://waterservices.usgs.gov/nwis/site?bbox={Math.Min(aoi.Left, aoi.Right)}," &
            $"{Math.Min(aoi.Bottom, aoi.Top)}," &
            $"{Math.Max(aoi.Left, aoi.Right)}," &
            $"{Math.Max(aoi.Bottom, aoi.Top)}&SiteType=sw,gw,sp,at,ot&SiteCode={SiteCode}&Format=WaterML"

        ' Download the data.  An asynchronous function is called, and we get back here after it finishes. 
        NationalWatershedSites = Await DownloadDataset(q)

        ' A failed download returns before the clear below, so the earlier stations survive.
        If NationalWatershedSites Is Nothing Then Return False

        ' If the download succeeded, then move the stations from the dataset to the dictionary.
        MyBase.dictStations.Clear()

        Dim SiteID As String = ""
        Dim SiteName As String = ""
        ' Single.MinValue widened to Double is the starting value until a geolocation row supplies
        ' coordinates.
        Dim dbLatitude As Double = Single.MinValue
        Dim dbLongitude As Double = Single.MinValue
        Dim Network As String = ""

        For Each drSites As DataRow In NationalWatershedSites.Tables("site").Rows

            Dim drSiteInfos = drSites.GetChildRows("site_siteInfo")
            For Each drSiteInfo In drSiteInfos

                SiteName = GetValue(drSiteInfo, "siteName", "")

                Dim drCodes = drSiteInfo.GetChildRows("siteInfo_siteCode")
                For Each drCode In drCodes
                    Network = GetValue(drCode, "network", "")
                    SiteID = GetValue(drCode, "sitecode_text", "")
                Next

                Dim drGeolocs = drSiteInfo.GetChildRows("siteInfo_geolocation")
                For Each drGeoloc In drGeolocs
                    Dim drGeoLats = drGeoloc.GetChildRows("geolocation_geoglocation")
                    For Each drGeolat In drGeoLats
                        ' GetValue's result goes into a Double through implicit conversion, and
                        ' the default text "0" becomes 0.
                        dbLatitude = GetValue(drGeolat, "latitude", "0"
                                              )
                        dbLongitude = GetValue(drGeolat, "longitude", "0")
                    Next
                Next

            Next

            ' Keys carry the network prefix: network "N1" and code "123" give "N1:123".
            SiteID = Network & ":" & SiteID

            ' Only the first row for a key is kept, and later duplicates are ignored.
            If Not MyBase.dictStations.ContainsKey(SiteID) Then MyBase.dictStations.Add(SiteID, New clsStation(
                SiteID,
                SiteID,
                SiteName,
                "",
                "USGS",
                "USGS", dbLatitude, dbLongitude, "", "", "", "", "", "", "", "", "", "", "", "", ""))

        Next

        ' Agencies are replaced by a single USGS entry, whatever the downloaded rows contain.
        MyBase.dictAgencies.Clear()
        MyBase.dictAgencies.Add("USGS", New clsAgency("USGS", "U.S. Geological Survey", ""))

        Return True

    End Function

    ''' <summary>
    ''' Fetches the sites in the area as an RDB table, limited by data type (iv or dv) and by the
    ''' StartDate–EndDate window. Unlike the WaterML path, dictStations is not cleared, so repeated
    ''' calls add to it. Any exception is stored in LastException and gives False.
    ''' </summary>
    Public Overrides Async Function GetStationsAsync(Optional NameFilter As String = "") As Task(Of Boolean)

        Try

            Cancelled = False

            Dim dtSites As DataTable = Nothing

            Dim endAOI = MyBase.AreaOfInterest

            ' Placeholders {0}–{3} take the bounding box and {4}–{5} take the dates, filled in the
            ' next statement.
            Dim URL As String = "https://waterservices.usgs.gov/nwis/site/?bbox={0},{1},{2},{3}" &
                                "&startDT={4}&endDT={5}" &
                                "&siteStatus=all&hasDataTypeCd=" & IIf(isIV, "iv", "dv") & "&format=rdb"

            ' Only .Date is formatted, so the time of day is dropped and both ends are whole days
            ' in yyyy-MM-dd.
            URL = String.Format(URL, Math.Min(endAOI.Left, endAOI.Right), Math.Min(endAOI.Bottom,
                                                                                   endAOI.Top),
                                Math.Max(endAOI.Left, endAOI.Right), Math.Max(endAOI.Bottom, endAOI.Top),
                                StartDate.Date.ToString("yyyy-MM-dd"), EndDate.Date.ToString("yyyy-MM-dd"))

            ' Download the data.  An asynchronous function is called, and we get back here 
            '  after it finishes. 

            Dim EndURL As String = String.Format(URL)
            dtSites = Await DownloadDataTableRDB(EndURL)

            ' Nothing means the download gave no table, so the dictionaries are left unchanged.
            If dtSites Is Nothing Then Return False

            ' If the download succeeded, then move the stations from the datatable to the dictionary.

            Dim siteID As String = ""
            Dim siteName As String = ""
            Dim siteType As String = ""
            Dim dbLatitude As Double = Single.MinValue
            Dim dbLongitude As Double = Single.MinValue
            Dim Agency As String = ""
            Dim Altitude As String = ""
            ' Counts the rows rejected by the name filter.
            Dim intBadNameCount As Integer = 0

            For Each row As DataRow In dtSites.Rows

                ' site_no is read directly rather than through GetValue, so a missing column
                ' throws and reaches the Catch.
                siteID = row("site_no")
                siteName = GetValue(row, "station_nm", "")

                ' A blank or whitespace filter accepts every row. Otherwise the match is a
                ' case-insensitive substring test through ToUpper: "creek" matches "BIG CREEK NR
                ' X".
                If NameFilter.Trim = "" OrElse siteName.ToUpper.Contains(NameFilter.ToUpper) Then

                    'Do not allow duplicate sites.  This could be problematic for several reasons.
                    If Not dictStations.ContainsKey(siteID) Then

                        ' These columns are read only for sites not already in the dictionary.
                        Agency = GetValue(row, "agency_cd", "")
                        siteType = GetValue(row, "site_tp_cd", "")
                        dbLatitude = GetValue(row, "dec_lat_va", "0")
                        dbLongitude = GetValue(row, "dec_long_va", "0")
                        Altitude = GetValue(row, "alt_va", "")

                        dictStations.Add(siteID, New clsStation(
                            siteID,
                            siteID,
                            siteName,
                            siteType,
                            Agency,
                            Agency,
                            dbLatitude,
                            dbLongitude,
                            "",
                            "",
                            Altitude,
                            "",
                            "",
                            "",
                            "",
                            "",
                            "",
                            "",
                            "",
                            "",
                            ""
                        ))

                    End If

                    'Do not allow duplicate agencies.
                    If Not dictAgencies.ContainsKey(Agency) Then dictAgencies.Add(Agency, New clsAgency(Agency, Agency, ""))

                Else
                    ' Rows that fail the filter add nothing to either dictionary.
                    intBadNameCount += 1
                End If

            Next

            Return True

        Catch ex As Exception
            LastException = ex
            Return False
        End Try

    End Function

    ''' <summary>
    ''' The groups are a fixed list, added on a thread-pool task. Each one is stored with "NWIS" as
    ''' its value.
    ''' </summary>
    Public Overrides Async Function GetParameterGroups() As Task(Of Boolean)

        Return Await Task.Run(Function()

                                  ' The water quality parameter groups are hard-coded.
                                  For Each Group As String In {
                                      "Biological",
                                      "Information",
                                      "Nutrient",
                                      "Physical",
                                      "Population/Community",
                                      "Radiochemical",
                                      "Sediment",
                                      "Stable Isotopes",
                                      "Toxicity"
                                  }

                                      dictParameterGroups.Add(Group, "NWIS")

                                  Next

                                  Return True

                              End Function)

    End Function

    ''' <summary>
    ''' Loads the full parameter-code table from NWISParameters.xml in the WRDB folder, and
    ''' downloads and caches it when the file is absent, unreadable or empty. It then asks which
    ''' parameter codes have data in the area. It keeps those that match the date, the name filter
    ''' and exactly one table row.
    ''' </summary>
    Public Overrides Async Function GetParametersAsync(
        Optional ByVal ParameterGroup As String = "",
        Optional ByVal NameFilter As String = "") As Task(Of Boolean)

        ' Save the parameters elements into a parameter dictionary.
        Try

            ' Get the USGS parameters XML file.
            Dim WRDBFolder As String = WRDBPath()

            ' The folder must exist before WriteXml below can create the cache file there.
            CreateDirectoryIfNotExists(WRDBFolder)

            Dim ParamsExistPath As String = Path.Combine(WRDBFolder, "NWISParameters.xml")
            Dim dtParameters As New DataTable("Parameters")

            ' A file that fails to parse is cleared to zero rows, which sends the flow down the
            ' download branch.
            If My.Computer.FileSystem.FileExists(ParamsExistPath) Then
                Try
                    dtParameters.ReadXml(ParamsExistPath)
                Catch ex As Exception
                    dtParameters.Clear()
                End Try
            End If

            'If it doesn't exist, download it and save it.
            If dtParameters.Rows.Count = 0 Then
                ' The % group code asks for every parameter group in a single RDB download.
                dtParameters = Await DownloadDataTableRDB("https://help.waterdata.usgs.gov/code/parameter_cd_query?fmt=" &
                "rdb&group_cd=%")
                If dtParameters Is Nothing Then Return False
                dtParameters.TableName = "Parameters"
                ' WriteSchema stores the column definitions beside the rows, so a later ReadXml
                ' into an empty DataTable can rebuild the columns.
                dtParameters.WriteXml(ParamsExistPath, XmlWriteMode.WriteSchema)
            End If

            Dim dtAvailable As DataTable = Nothing

            Dim endAOI = MyBase.AreaOfInterest

            ' isIV picks the iv or dv service path, and siteStatus=all includes inactive sites.
            Dim ParamURL As String =
                $"https://waterservices.usgs.gov/nwis/" &
                $"{IIf(isIV, "iv/", "dv")}?bbox={Math.Min(endAOI.Left, endAOI.Right)}," &
                $"{Math.Min(endAOI.Bottom, endAOI.Top)}," &
                $"{Math.Max(endAOI.Left, endAOI.Right)}," &
                $"{Math.Max(endAOI.Bottom, endAOI.Top)}&siteStatus=all" &
                $"&format=rdb"

            ' Download the data.  An asynchronous function is called, and we get back here 
            '  after it finishes. 
            dtAvailable = Await DownloadDataTable(String.Format(ParamURL))

            If dtAvailable Is Nothing Then Return False

            For Each Param In dtAvailable.Rows

                Dim ParamCode As String = Param("PCode")

                ' The code is inserted unquoted, so "123" gives the filter "parm_cd = 123", and
                ' the comparison follows the parm_cd column's type.
                Dim ParameterRow() As DataRow = dtParameters.Select($"parm_cd = {ParamCode}")

                ' The date test keeps codes whose DateTime is on or after StartDate's day.
                ' ParameterRow(0) is read only after Count > 0 has passed through AndAlso. Length
                ' = 1 rejects codes that match several table rows.
                If CDate(Param("DateTime")) >= StartDate.Date AndAlso
                    ParameterRow.Count > 0 AndAlso
                    (NameFilter.Trim = "" OrElse ParameterRow(0)("parm_nm").ToUpper.Contains(
                    NameFilter.ToUpper)) AndAlso
                    Not dictParameters.ContainsKey(ParamCode) And ParameterRow.Length = 1 Then

                    ' The name and unit come from the cached table's parm_nm and parm_unit
                    ' columns.
                    dictParameters.Add(ParamCode,
                           New clsParameter(
                           "", ParamCode, ParamCode,
                           ParameterRow(0)("parm_nm"),
                           ParameterRow(0)("parm_unit"), 0, Now, Now, "", "", "", ""))

                End If

            Next

            Cancelled = False

            'Need to refresh the agencies.
            dictAgencies.Clear()
            ' The agencies are reset to a single USGS entry, which drops any per-agency entries
            ' the RDB station query added.
            dictAgencies.Add("USGS", New clsAgency("USGS", "U.S. Geological Survey", ""))

            Return True

        Catch ex As Exception
            LastException = ex
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Builds one daily-value request from the selections, downloads it and turns each usable row
    ''' into a clsDataRecord in lstData. Empty selections give a warning and False, and exceptions
    ''' go to LastException.
    ''' </summary>
    Public Overrides Async Function GetResults() As Task(Of Boolean)

        Try

            Cancelled = False
            LastException = Nothing

            ' Both lists must be non-empty, so a query is never sent without sites or parameters.
            If SelectedStations.Count = 0 Or SelectedParameters.Count = 0 Then

                WarningMsg("You must select one or more station and parameter.", "", Nothing, False, "WRDB Warning")
                Return False

            End If

            ' Clearing here keeps DataCount equal to the number of records added below.
            DataCount = 0
            lstData.Clear()
            Dim Counter = 0
            ' The product is used only for progress: 3 stations × 4 parameters gives 12.
            Dim TotalCount = SelectedStations.Count * SelectedParameters.Count

            Dim ParameterStatistics = "All"
            Dim QuerySites As String = ""
            ' When more than 100 sites are selected, the area's bounding box replaces the site
            ' list.
            If SelectedStations.Count > 100 Then

                WarningMsg("Because more than 100 stations have been selected, all stations in your area of interest " &
                           "are being retrieved.", "", Nothing, False, "WRDB Warning")
                Dim endAoi = AreaOfInterest
                QuerySites =
                    $"bbox={Math.Min(endAoi.Left, endAoi.Right)}," &
                    $"{Math.Min(endAoi.Bottom, endAoi.Top)}," &
                    $"{Math.Max(endAoi.Left, endAoi.Right)}," &
                    $"{Math.Max(endAoi.Bottom, endAoi.Top)}"

            Else

                For Each SiteNumber In SelectedStations
                    ' Joins with commas, so selections A and B give "sites=A,B".
                    QuerySites &= IIf(QuerySites = "", "", ",") & SiteNumber
                Next

                QuerySites = $"sites={QuerySites}"

            End If

            Dim QueryParameters As String = ""

            ' When more than 100 parameters are selected, QueryParameters stays empty, so no
            ' parameterCd filter goes into the request.
            If SelectedParameters.Count > 100 Then

                WarningMsg("Because more than 100 parameters have been selected, all parameters are " &
                           "being retrieved.", "", Nothing, False, "WRDB Warning")

            Else

                For Each ParameterC In SelectedParameters
                    QueryParameters &= IIf(QueryParameters = "", "", ",") & ParameterC
                Next

                QueryParameters = $"parameterCd={QueryParameters}"

            End If

            ' A False return from SetProgress ends the method before any download.
            If SetProgress(Counter, TotalCount, "Getting results...") = False Then

                Return False

            End If

            ' statCd=All asks for every statistic of each parameter, over StartDate to EndDate as
            ' yyyy-MM-dd.
            Dim QueryString As String = String.Format($"https://waterservices.usgs.gov/nwis/dv?" &
                                                      $"format=rdb&{QuerySites}&StartDT={StartDate.ToString(
                                                                                               "yyyy-MM-dd")}" &
                                                      $"&endDT={EndDate.ToString("yyyy-MM-dd")}&{QueryParameters}" &
                                                      $"&statCd={ParameterStatistics}")
            Dim dtData As DataTable = Nothing

            ' Download the data.  An asynchronous function is called, and we get back here after it finishes.
            dtData = Await DownloadDataTable(QueryString)

            If dtData Is Nothing Then Return False

            Dim Remark As String = ""
            Dim Track As String = ""

            For Each row In dtData.Rows

                Dim Agency As String = row("Agency")
                Dim SiteId As String = row("StationID")

                Dim cSData As String = row("PCode")
                Dim dtsdate As Date = Nothing
                ' A DateTime that is not a date leaves dtsdate as Nothing, and the test below then
                ' skips the row.
                If IsDate(row("DateTime")) Then dtsdate = row("DateTime")
                ' Single.MinValue is the "no result" value tested below.
                Dim fResult As Single = TestNull(row("Result"), Single.MinValue)
                ' String.Replace is ordinal and ignores Option Compare Text, so "lt" becomes "<"
                ' but "LT" stays as it is. "nd" also maps to "<", "nc" is removed and "pnq"
                ' becomes "P".
                Dim sUnit As String = row("RCode").Replace("lt", "<").Replace("gt", ">").Replace("nc", "").Replace("nd", "<").
                    Replace("pnq", "P")
                Dim SamplingMedium As String = row("SCode")

                ' A row needs a site, a date and a parameter code.
                If SiteId <> "" AndAlso dtsdate <> Nothing AndAlso cSData <> "" Then

                    ' A row with no numeric value is still kept when its remark code is not empty
                    ' after translation.
                    If fResult <> Single.MinValue OrElse sUnit <> "" Then

                        lstData.Add(
                        New Data.clsDataRecord(
                        SiteId, dtsdate, cSData, fResult,
                        Remark, sUnit, Nothing, Nothing, Agency, Nothing, Nothing, Nothing, SamplingMedium, Track,
                        Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing))

                        ' DataCount grows only alongside lstData.Add.
                        DataCount += 1

                    End If

                End If

            Next

            Return True

        Catch ex As Exception
            LastException = ex
            Return False
        End Try

    End Function

End Class
