' Stand-in for the data web services the download providers call: answers each request by filtering the stations/parameters/results files of a data folder.
Imports System.Globalization
Imports System.IO
Imports System.Net
Imports System.Text
Imports System.Threading
Imports System.Web
Imports System.Xml.Linq
Imports Newtonsoft.Json.Linq

Public Module Program

    ''' <summary>Arguments: port [data folder]; the folder defaults to Data beside the program.</summary>
    Public Sub Main(args As String())
        Dim port As Integer = If(args.Length > 0, CInt(args(0)), 8765)
        Dim folder As String = If(args.Length > 1, args(1), Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Data"))
        Dim srv As New Server(folder)
        srv.Start(port)
        Console.WriteLine($"Web services stand-in listening on http://127.0.0.1:{port}/ (data: {folder})")
        Thread.Sleep(Timeout.Infinite)
    End Sub

End Module

''' <summary>
''' HTTP server on 127.0.0.1. A request's path starts with the host the provider named
''' (http://127.0.0.1:port/www.waterqualitydata.us/data/...), the rest is the service's own path and query.
''' </summary>
Public Class Server

    Private ReadOnly Stations As List(Of Dictionary(Of String, String))
    Private ReadOnly Parameters As List(Of Dictionary(Of String, String))
    Private ReadOnly Results As List(Of Dictionary(Of String, String))
    Private Listener As HttpListener
    Private Shared ReadOnly Inv As CultureInfo = CultureInfo.InvariantCulture

    Public Sub New(DataFolder As String)
        Stations = ReadTable(Path.Combine(DataFolder, "stations.txt"))
        Parameters = ReadTable(Path.Combine(DataFolder, "parameters.txt"))
        Results = ReadTable(Path.Combine(DataFolder, "results.txt"))
    End Sub

    Private Shared Function ReadTable(FileName As String) As List(Of Dictionary(Of String, String))
        Dim lst As New List(Of Dictionary(Of String, String))
        Dim lines = File.ReadAllLines(FileName).Where(Function(l) l.Trim <> "").ToArray
        Dim names = lines(0).Split(vbTab)
        For Each ln In lines.Skip(1)
            Dim vals = ln.Split(vbTab)
            Dim d As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
            For i = 0 To names.Length - 1
                d(names(i)) = If(i < vals.Length, vals(i).Trim, "")
            Next
            lst.Add(d)
        Next
        Return lst
    End Function

    Public Sub Start(Port As Integer)
        Listener = New HttpListener
        Listener.Prefixes.Add($"http://127.0.0.1:{Port}/")
        Listener.Start()
        Dim t As New Thread(AddressOf Serve) With {.IsBackground = True}
        t.Start()
    End Sub

    Public Sub [Stop]()
        Listener.Stop()
        Listener.Close()
    End Sub

    Private Sub Serve()
        Do While Listener.IsListening
            Dim ctx As HttpListenerContext
            Try
                ctx = Listener.GetContext()
            Catch ex As Exception
                Exit Do
            End Try
            Dim status As Integer = 200, body As String, type As String = "text/plain"
            Try
                body = Route(ctx.Request.Url, status, type)
            Catch ex As Exception
                status = 500 : body = ex.Message
            End Try
            Try
                Dim bytes = Encoding.UTF8.GetBytes(body)
                ctx.Response.StatusCode = status
                ctx.Response.ContentType = type & "; charset=utf-8"
                ctx.Response.ContentLength64 = bytes.Length
                ctx.Response.OutputStream.Write(bytes, 0, bytes.Length)
                ctx.Response.OutputStream.Close()
            Catch ex As Exception
            End Try
        Loop
    End Sub

#Region "Helpers"

    Private Class Box
        Public W, S, E, N As Double
        Public Function Contains(st As Dictionary(Of String, String)) As Boolean
            Dim lat = Num(st("Latitude")), lon = Num(st("Longitude"))
            Return lat >= S AndAlso lat <= N AndAlso lon >= W AndAlso lon <= E
        End Function
    End Class

    Private Shared Function Num(s As String) As Double
        Return Double.Parse(s, Inv)
    End Function

    ''' <summary>Four numbers; xy=True when they are x1,y1,x2,y2 (lon first), False for lat1,lon1,lat2,lon2; the corners may come in any order.</summary>
    Private Shared Function ParseBox(text As String, xy As Boolean) As Box
        If String.IsNullOrEmpty(text) Then Return Nothing
        Dim v = text.Split(","c).Select(Function(s) Num(s.Trim)).ToArray
        Dim lon1 = If(xy, v(0), v(1)), lat1 = If(xy, v(1), v(0)), lon2 = If(xy, v(2), v(3)), lat2 = If(xy, v(3), v(2))
        Return New Box With {.W = Math.Min(lon1, lon2), .E = Math.Max(lon1, lon2), .S = Math.Min(lat1, lat2), .N = Math.Max(lat1, lat2)}
    End Function

    Private Shared Function ParseDate(s As String, Optional format As String = Nothing) As Date?
        If String.IsNullOrEmpty(s) Then Return Nothing
        Dim d As Date
        If format IsNot Nothing AndAlso Date.TryParseExact(s, format, Inv, DateTimeStyles.None, d) Then Return d
        If Date.TryParse(s, Inv, DateTimeStyles.None, d) OrElse Date.TryParse(s, d) Then Return d
        Return Nothing
    End Function

    ''' <summary>Every value of a query key, repeated or (when Separated) comma-separated.</summary>
    Private Shared Function Values(q As Specialized.NameValueCollection, key As String, Optional Separated As Boolean = True) As List(Of String)
        Dim lst As New List(Of String)
        For Each v In If(q.GetValues(key), {})
            lst.AddRange(If(Separated, v.Split(","c), {v}).Select(Function(s) s.Trim).Where(Function(s) s <> ""))
        Next
        Return lst
    End Function

    Private Function Src(lst As List(Of Dictionary(Of String, String)), source As String) As IEnumerable(Of Dictionary(Of String, String))
        Return lst.Where(Function(r) r("Source") = source)
    End Function

    Private Function StationOf(source As String, id As String) As Dictionary(Of String, String)
        Return Src(Stations, source).FirstOrDefault(Function(s) s("StationID") = id)
    End Function

    Private Function ParamOf(source As String, code As String) As Dictionary(Of String, String)
        Return Src(Parameters, source).FirstOrDefault(Function(p) p("Code") = code)
    End Function

    ''' <summary>Results of a source filtered by stations, codes (empty list = any) and an inclusive date range.</summary>
    Private Function Filter(source As String, ids As ICollection(Of String), codes As ICollection(Of String), d1 As Date?, d2 As Date?) As List(Of Dictionary(Of String, String))
        Return Src(Results, source).Where(Function(r)
                                              Dim d = ParseDate(r("DateTime")).Value
                                              Return (ids Is Nothing OrElse ids.Count = 0 OrElse ids.Contains(r("StationID"))) AndAlso
                                                     (codes Is Nothing OrElse codes.Count = 0 OrElse codes.Contains(r("Code"))) AndAlso
                                                     (Not d1.HasValue OrElse d >= d1.Value.Date) AndAlso (Not d2.HasValue OrElse d < d2.Value.Date.AddDays(1))
                                          End Function).ToList
    End Function

    Private Shared Function Xml(root As XElement) As String
        Return "<?xml version=""1.0"" encoding=""UTF-8""?>" & vbLf & root.ToString
    End Function

    Private Shared Function El(name As String, ParamArray content As Object()) As XElement
        Return New XElement(name, content)
    End Function

#End Region

    Private Function Route(url As Uri, ByRef status As Integer, ByRef type As String) As String
        Dim segs = url.AbsolutePath.TrimStart("/"c).Split("/"c).Select(Function(s) Uri.UnescapeDataString(s)).ToArray
        Dim host = segs(0).ToLower.Replace("www.", "")
        Dim p = "/" & String.Join("/", segs.Skip(1)).TrimEnd("/"c)
        Dim q = HttpUtility.ParseQueryString(url.Query)
        Dim reply As String = Nothing
        type = "text/xml"
        Select Case host
            Case "waterqualitydata.us" : reply = WQP(p.ToLower, q, type)
            Case "qwwebservices.usgs.gov" : reply = QW(p.ToLower, q)
            Case "waterservices.usgs.gov", "help.waterdata.usgs.gov" : type = "text/plain" : reply = NWIS(p.ToLower, q)
            Case "hiscentral.cuahsi.org", "hydroportal.cuahsi.org" : reply = CUAHSI(p, q)
            Case "echodata.epa.gov" : reply = ECHO(p, q, type)
            Case "data.epa.gov" : reply = Envirofacts(segs.Skip(1).Where(Function(s) s <> "").ToArray)
            Case "ncei.noaa.gov" : type = "application/json" : reply = NCEI(p, q)
        End Select
        If reply Is Nothing Then status = 404 : type = "text/plain" : Return "No data found"
        Return reply
    End Function

#Region "Water Quality Portal / NWIS QW (WQX)"

    Private Function WQP(p As String, q As Specialized.NameValueCollection, ByRef type As String) As String
        Select Case p
            Case "/codes/providers"
                Dim nets = Src(Stations, "WQP").Select(Function(s) s("Network")).Distinct.OrderBy(Function(s) s).ToList
                Return Xml(El("Codes", New XAttribute("recordCount", nets.Count), nets.Select(Function(n) El("Code", New XAttribute("value", n)))))
            Case "/codes/characteristictype"
                Dim grps = Src(Parameters, "WQP").GroupBy(Function(r) r("Group")).ToList
                Return Xml(El("Codes", New XAttribute("recordCount", grps.Count),
                              grps.Select(Function(g) El("Code", New XAttribute("value", g.Key), New XAttribute("providers", String.Join(" ", ProvidersOf(g.Select(Function(r) r("Code")))))))))
            Case "/codes/characteristicname"
                Dim names = Src(Parameters, "WQP").Select(Function(r) r("Code")).ToList
                Return Xml(El("Codes", New XAttribute("recordCount", names.Count), names.Select(Function(n) El("Code", New XAttribute("value", n), New XAttribute("providers", String.Join(" ", ProvidersOf({n})))))))
            Case "/data/summary/monitoringlocation/search"
                type = "application/json"
                Dim box = ParseBox(q("bBox"), True)
                Dim provs = Values(q, "providers", False)
                Dim feats As New JArray
                For Each st In Src(Stations, "WQP").Where(Function(s) (box Is Nothing OrElse box.Contains(s)) AndAlso (provs.Count = 0 OrElse provs.Contains(s("Network"))))
                    feats.Add(New JObject(New JProperty("type", "Feature"),
                        New JProperty("geometry", New JObject(New JProperty("type", "Point"), New JProperty("coordinates", New JArray(Num(st("Longitude")), Num(st("Latitude")))))),
                        New JProperty("properties", New JObject(New JProperty("ProviderName", st("Network")), New JProperty("OrganizationIdentifier", st("Agency")),
                            New JProperty("OrganizationFormalName", st("AgencyName")), New JProperty("MonitoringLocationIdentifier", st("StationID")),
                            New JProperty("MonitoringLocationName", st("StationName")), New JProperty("MonitoringLocationTypeName", st("StationType")),
                            New JProperty("HUCEightDigitCode", st("HUC")), New JProperty("StateName", st("State")), New JProperty("CountyName", st("County")),
                            New JProperty("resultCount", Filter("WQP", {st("StationID")}, Nothing, Nothing, Nothing).Count)))))
                Next
                Return New JObject(New JProperty("type", "FeatureCollection"), New JProperty("features", feats)).ToString
            Case "/data/result/search"
                Dim codes = Values(q, "characteristicName", False)
                For Each grp In Values(q, "characteristicType", False)
                    codes.AddRange(Src(Parameters, "WQP").Where(Function(r) r("Group") = grp).Select(Function(r) r("Code")))
                Next
                If q("characteristicType") IsNot Nothing AndAlso codes.Count = 0 Then codes.Add(vbNullChar)
                Return WQX(Filter("WQP", Values(q, "siteid", False), codes, ParseDate(q("startDateLo"), "MM-dd-yyyy"), ParseDate(q("startDateHi"), "MM-dd-yyyy")))
        End Select
        Return Nothing
    End Function

    Private Function ProvidersOf(codes As IEnumerable(Of String)) As IEnumerable(Of String)
        Dim ids = Src(Results, "WQP").Where(Function(r) codes.Contains(r("Code"))).Select(Function(r) r("StationID")).ToList
        Return Src(Stations, "WQP").Where(Function(s) ids.Contains(s("StationID"))).Select(Function(s) s("Network")).Distinct
    End Function

    ''' <summary>WQX result document: Organization / Activity (one per station and time) / Result.</summary>
    Private Function WQX(rows As List(Of Dictionary(Of String, String))) As String
        Dim root = El("WQX")
        For Each org In rows.GroupBy(Function(r) StationOf("WQP", r("StationID"))("Agency"))
            Dim st0 = StationOf("WQP", org.First()("StationID"))
            Dim eOrg = El("Organization", El("OrganizationDescription", El("OrganizationIdentifier", org.Key), El("OrganizationFormalName", st0("AgencyName"))))
            For Each act In org.GroupBy(Function(r) r("StationID") & "|" & r("DateTime"))
                Dim d = ParseDate(act.First()("DateTime")).Value
                ' The activity's TimeZoneCode is always "EST" here, while the Water Quality Portal
                ' reports the time zone recorded with each activity.
                Dim eAct = El("Activity", El("ActivityDescription", El("ActivityIdentifier", act.Key.Replace("|", "-")), El("ActivityStartDate", d.ToString("yyyy-MM-dd")),
                                                El("ActivityStartTime", El("Time", d.ToString("HH:mm:ss")), El("TimeZoneCode", "EST")),
                                                El("MonitoringLocationIdentifier", act.First()("StationID"))))
                For Each r In act
                    Dim prm = ParamOf("WQP", r("Code"))
                    Dim eDesc = El("ResultDescription")
                    If r("Remark") <> "" Then eDesc.Add(El("ResultDetectionConditionText", r("Remark")))
                    eDesc.Add(El("CharacteristicName", r("Code")))
                    If prm("Fraction") <> "" Then eDesc.Add(El("ResultSampleFractionText", prm("Fraction")))
                    If r("Value") <> "" Then eDesc.Add(El("ResultMeasure", El("ResultMeasureValue", r("Value")), El("MeasureUnitCode", prm("Unit"))))
                    Dim eRes = El("Result", eDesc)
                    ' Every result without a value gets a detection limit of a fixed 0.01 in the
                    ' parameter's unit, while the Water Quality Portal reports the limit the
                    ' laboratory gave for that particular result.
                    If r("Value") = "" Then eRes.Add(El("ResultLabInformation", El("ResultDetectionQuantitationLimit", El("DetectionQuantitationLimitTypeName", "Method Detection Level"),
                                                        El("DetectionQuantitationLimitMeasure", El("MeasureValue", "0.01"), El("MeasureUnitCode", prm("Unit"))))))
                    eAct.Add(eRes)
                Next
                eOrg.Add(eAct)
            Next
            root.Add(eOrg)
        Next
        Return Xml(root)
    End Function

    Private Function QW(p As String, q As Specialized.NameValueCollection) As String
        Select Case p
            Case "/codes/characteristictype"
                Return Xml(El("Codes", Src(Parameters, "WQP").Select(Function(r) r("Group")).Distinct.Select(Function(g) El("Code", New XAttribute("value", g)))))
            Case "/station/search"
                Dim box = ParseBox(q("bBox"), True)
                Dim codes = Src(Parameters, "WQP").Where(Function(r) r("Group") = q("characteristicType")).Select(Function(r) r("Code")).ToList
                Dim ids = Filter("WQP", Nothing, codes, Nothing, Nothing).Select(Function(r) r("StationID")).ToList
                Dim sts = Src(Stations, "WQP").Where(Function(s) box.Contains(s) AndAlso ids.Contains(s("StationID"))).ToList
                Dim root = El("WQX")
                For Each org In sts.GroupBy(Function(s) s("Agency"))
                    root.Add(El("Organization", El("OrganizationDescription", El("OrganizationIdentifier", org.Key), El("OrganizationFormalName", org.First()("AgencyName"))),
                        org.Select(Function(s) El("MonitoringLocation",
                            El("MonitoringLocationIdentity", El("MonitoringLocationIdentifier", s("StationID")), El("MonitoringLocationName", s("StationName")),
                               El("MonitoringLocationTypeName", s("StationType")), El("HUCEightDigitCode", s("HUC"))),
                            El("MonitoringLocationGeospatial", El("LatitudeMeasure", s("Latitude")), El("LongitudeMeasure", s("Longitude")),
                               El("VerticalMeasure", El("MeasureValue", s("Elevation")), El("MeasureUnitCode", "ft")), El("StateCode", s("FIPS").Substring(0, 2)), El("CountyCode", s("FIPS").Substring(2)))))))
                Next
                Return Xml(root)
            Case "/result/search"
                Dim codes = Src(Parameters, "WQP").Where(Function(r) q("characteristicType") Is Nothing OrElse r("Group") = q("characteristicType")).Select(Function(r) r("Code")).ToList
                If codes.Count = 0 Then codes.Add(vbNullChar)
                Return WQX(Filter("WQP", Values(q, "siteid", False), codes, ParseDate(q("startDateLo"), "MM-dd-yyyy"), ParseDate(q("startDateHi"), "MM-dd-yyyy")))
        End Select
        Return Nothing
    End Function

#End Region

#Region "NWIS (RDB)"

    Private Function NWIS(p As String, q As Specialized.NameValueCollection) As String
        Dim sb As New StringBuilder
        sb.Append("# US Geological Survey" & vbLf & "# retrieved: " & Now.ToString("s", Inv) & vbLf)
        Select Case p
            Case "/code/parameter_cd_query"
                sb.Append("parm_cd" & vbTab & "group" & vbTab & "parm_nm" & vbTab & "parm_unit" & vbLf & "5s" & vbTab & "20s" & vbTab & "80s" & vbTab & "10s" & vbLf)
                For Each r In Src(Parameters, "NWIS")
                    sb.Append(String.Join(vbTab, r("Code"), r("Group"), r("Name"), r("Unit")) & vbLf)
                Next
                Return sb.ToString
            Case "/nwis/site"
                Dim box = ParseBox(q("bbox"), True)
                Dim iv = q("hasDataTypeCd") = "iv"
                Dim rows = Filter("NWIS", Nothing, Nothing, ParseDate(q("startDT")), ParseDate(q("endDT"))).Where(Function(r) q("hasDataTypeCd") Is Nothing OrElse (r("Extra") = "") = iv)
                Dim ids = rows.Select(Function(r) r("StationID")).ToList
                Dim sts = Src(Stations, "NWIS").Where(Function(s) box.Contains(s) AndAlso ids.Contains(s("StationID"))).ToList
                If sts.Count = 0 Then Return Nothing
                sb.Append("agency_cd" & vbTab & "site_no" & vbTab & "station_nm" & vbTab & "site_tp_cd" & vbTab & "dec_lat_va" & vbTab & "dec_long_va" & vbTab & "alt_va" & vbLf)
                sb.Append("5s" & vbTab & "15s" & vbTab & "50s" & vbTab & "7s" & vbTab & "16s" & vbTab & "16s" & vbTab & "8s" & vbLf)
                For Each s In sts
                    sb.Append(String.Join(vbTab, s("Agency"), s("StationID"), s("StationName"), s("StationType"), s("Latitude"), s("Longitude"), s("Elevation")) & vbLf)
                Next
                Return sb.ToString
            Case "/nwis/dv", "/nwis/iv"
                Dim dv = p = "/nwis/dv"
                Dim ids = Values(q, "sites")
                Dim box = ParseBox(q("bbox"), True)
                If box IsNot Nothing Then ids = Src(Stations, "NWIS").Where(Function(s) box.Contains(s)).Select(Function(s) s("StationID")).ToList : ids.Add(vbNullChar)
                Dim rows = Filter("NWIS", ids, Values(q, "parameterCd"), ParseDate(q("startDT")), ParseDate(q("endDT"))).Where(Function(r) (r("Extra") <> "") = dv).ToList
                If rows.Count = 0 Then Return Nothing
                ' One block a site: its comment lines, header, format line, then a row per date holding a value/remark pair per series.
                For Each site In rows.GroupBy(Function(r) r("StationID"))
                    Dim series = site.Select(Function(r) If(dv, $"{r("Code")}_{r("Extra")}", r("Code"))).Distinct.ToList
                    Dim names = series.Select(Function(s) $"{69000 + series.IndexOf(s)}_{s}").ToList
                    sb.Append($"# Data provided for site {site.Key}" & vbLf & "#" & vbLf)
                    sb.Append("agency_cd" & vbTab & "site_no" & vbTab & "datetime" & If(dv, "", vbTab & "tz_cd"))
                    names.ForEach(Sub(n) sb.Append(vbTab & n & vbTab & n & "_cd"))
                    sb.Append(vbLf & "5s" & vbTab & "15s" & vbTab & "20d" & If(dv, "", vbTab & "6s"))
                    names.ForEach(Sub(n) sb.Append(vbTab & "14n" & vbTab & "10s"))
                    sb.Append(vbLf)
                    For Each tm In site.GroupBy(Function(r) ParseDate(r("DateTime")).Value).OrderBy(Function(g) g.Key)
                        ' Instantaneous rows always carry "EST" as tz_cd, while USGS water
                        ' services give each row the zone in force at the site and time, for
                        ' example EDT in summer.
                        sb.Append("USGS" & vbTab & site.Key & vbTab & tm.Key.ToString(If(dv, "yyyy-MM-dd", "yyyy-MM-dd HH:mm"), Inv) & If(dv, "", vbTab & "EST"))
                        For Each s In series
                            Dim r = tm.FirstOrDefault(Function(x) If(dv, $"{x("Code")}_{x("Extra")}", x("Code")) = s)
                            sb.Append(vbTab & If(r Is Nothing, "", r("Value")) & vbTab & If(r Is Nothing, "", r("Remark")))
                        Next
                        sb.Append(vbLf)
                    Next
                Next
                Return sb.ToString
        End Select
        Return Nothing
    End Function

#End Region

#Region "CUAHSI (HIS Central and WaterOneFlow)"

    Private Function Networks() As List(Of String)
        Return Src(Stations, "CUAHSI").Select(Function(s) s("Network")).Distinct.OrderBy(Function(s) s).ToList
    End Function

    Private Function CUAHSI(p As String, q As Specialized.NameValueCollection) As String
        Select Case p.Substring(p.LastIndexOf("/"c) + 1).ToLower
            Case "getservicesinbox2"
                Dim box = ParseBox($"{q("xmin")},{q("ymin")},{q("xmax")},{q("ymax")}", True)
                Dim sts = Src(Stations, "CUAHSI").Where(Function(s) box.Contains(s)).ToList
                Return Xml(El("ArrayOfServiceInfo", sts.GroupBy(Function(s) s("Network")).Select(Function(g)
                    Dim rows = Filter("CUAHSI", g.Select(Function(s) s("StationID")).ToList, Nothing, Nothing, Nothing)
                    ' Email, Phone and OrgWebsite are always empty, and Title, Organization,
                    ' Citation and abstract all repeat the agency name, while HIS Central fills
                    ' these from each registered service's own description.
                    Return El("ServiceInfo", El("servURL", $"http://hydroportal.cuahsi.org/{g.Key.ToLower}/cuahsi_1_1.asmx?WSDL"), El("Title", g.First()("AgencyName")),
                        El("ServiceDescriptionURL", $"http://hiscentral.cuahsi.org/pub_network.aspx?n={g.Key}"), El("Email", ""), El("Phone", ""), El("Organization", g.First()("AgencyName")),
                        El("OrgWebsite", ""), El("Citation", g.First()("AgencyName")), El("aabstract", g.First()("AgencyName")), El("ValueCount", rows.Count),
                        El("VariableCount", rows.Select(Function(r) r("Code")).Distinct.Count), El("SiteCount", g.Count), El("ServiceID", Networks.IndexOf(g.Key) + 1),
                        El("NetworkName", g.Key), El("ServURL", $"http://hydroportal.cuahsi.org/{g.Key.ToLower}/cuahsi_1_1.asmx?WSDL"), El("ServiceStatus", "Active"))
                End Function)))
            Case "getseriescatalogforbox2"
                Dim box = ParseBox($"{q("xmin")},{q("ymin")},{q("xmax")},{q("ymax")}", True)
                Dim nets = Values(q, "networkIDs").Select(Function(s) Networks.ElementAtOrDefault(CInt(Val(s)) - 1)).ToList
                Dim sts = Src(Stations, "CUAHSI").Where(Function(s) box.Contains(s) AndAlso (nets.Count = 0 OrElse nets.Contains(s("Network")))).ToList
                Dim root = El("ArrayOfSeriesRecord")
                For Each s In sts
                    For Each ser In Filter("CUAHSI", {s("StationID")}, Nothing, ParseDate(q("beginDate")), ParseDate(q("endDate"))).GroupBy(Function(r) r("Code"))
                        Dim prm = ParamOf("CUAHSI", ser.Key)
                        Dim dates = ser.Select(Function(r) ParseDate(r("DateTime")).Value).ToList
                        ' DataType, ValueType, SampleMedium, TimeUnits and TimeSupport are the
                        ' same fixed values for every series, while HIS Central reports each
                        ' series' own; BeginDate, EndDate and ValueCount come only from the result
                        ' rows inside the requested date range.
                        root.Add(El("SeriesRecord", El("ServCode", s("Network")), El("ServURL", $"http://hydroportal.cuahsi.org/{s("Network").ToLower}/cuahsi_1_1.asmx?WSDL"),
                            El("Location", $"{s("Network")}:{s("StationID")}"), El("VarCode", ser.Key), El("VarName", prm("Name")), El("BeginDate", dates.Min.ToString("s")),
                            El("EndDate", dates.Max.ToString("s")), El("ValueCount", ser.Count), El("SiteName", s("StationName")), El("Latitude", s("Latitude")),
                            El("Longitude", s("Longitude")), El("DataType", "Continuous"), El("ValueType", "Field Observation"), El("SampleMedium", "Not Relevant"),
                            El("TimeUnits", "day"), El("ConceptKeyword", prm("Name")), El("GenCategory", prm("Group")), El("TimeSupport", "1")))
                    Next
                Next
                Return Xml(root)
            Case "getvalues"
                Dim loc = q("location").Split(":"c)
                Dim st = StationOf("CUAHSI", loc.Last)
                Dim prm = ParamOf("CUAHSI", q("variable"))
                ' Each network answers at its own service (/ghcn/cuahsi_1_1.asmx), and only for its own sites.
                If st Is Nothing OrElse prm Is Nothing OrElse Not p.StartsWith($"/{st("Network")}/", StringComparison.OrdinalIgnoreCase) Then Return Nothing
                Dim rows = Filter("CUAHSI", {st("StationID")}, {prm("Code")}, ParseDate(q("startDate")), ParseDate(q("endDate")))
                Dim vc = prm("Code").Split(":"c)
                Return Xml(El("timeSeriesResponse", El("queryInfo", El("creationTime", Now.ToString("s"))),
                    El("timeSeries",
                        El("sourceInfo", El("siteName", st("StationName")), El("sitecode", New XAttribute("Network", st("Network")), st("StationID")),
                           El("geoLocation", El("geogLocation", El("latitude", st("Latitude")), El("longitude", st("Longitude"))))),
                        El("variable", El("variablecode", New XAttribute("vocabulary", vc(0)), vc.Last), El("variableName", prm("Name")),
                           El("units", El("unitsAbbreviation", prm("Unit")))),
                        El("values", New XAttribute("count", rows.Count), rows.Select(Function(r) El("value", New XAttribute("DateTime", ParseDate(r("DateTime")).Value.ToString("s")),
                            New XAttribute("censorCode", If(r("Remark") = "", "nc", r("Remark"))), r("Value")))))))
        End Select
        Return Nothing
    End Function

#End Region

#Region "EPA: ECHO and Envirofacts (ICIS, PCS)"

    Private Function ECHO(p As String, q As Specialized.NameValueCollection, ByRef type As String) As String
        Select Case p.ToLower
            Case "/echo/cwa_rest_services.get_facility_info"
                type = "application/json"
                Dim box = ParseBox($"{q("p_c1lat")},{q("p_c1lon")},{q("p_c2lat")},{q("p_c2lon")}", False)
                Dim facs = New JArray(Src(Stations, "EPA").Where(Function(s) box.Contains(s)).Select(Function(s) New JObject(
                    New JProperty("CWPName", s("StationName")), New JProperty("SourceID", s("StationID")), New JProperty("CWPCounty", s("County")),
                    New JProperty("CWPState", s("State")), New JProperty("FacLat", s("Latitude")), New JProperty("FacLong", s("Longitude")),
                    New JProperty("CWPFacilityTypeIndicator", s("StationType")), New JProperty("FacDerivedHuc", s("HUC")))))
                Return New JObject(New JProperty("Results", New JObject(New JProperty("Message", "Success"), New JProperty("QueryRows", facs.Count.ToString), New JProperty("Facilities", facs)))).ToString
            Case "/echo/eff_rest_services.download_effluent_chart"
                type = "text/csv"
                Dim rows = Filter("EPA", {q("p_id")}, Values(q, "parameter_code"), ParseDate(q("start_date"), "MM/dd/yyyy"), ParseDate(q("end_date"), "MM/dd/yyyy"))
                Dim sb As New StringBuilder("""npdes_id"",""perm_feature_nmbr"",""parameter_code"",""parameter_desc"",""monitoring_period_end_date"",""statistical_base_short_desc"",""dmr_value_nmbr"",""dmr_unit_desc"",""dmr_value_qualifier_code""" & vbLf)
                For Each r In rows
                    Dim prm = ParamOf("EPA", r("Code"))
                    ' perm_feature_nmbr is always "001", while ECHO gives the permitted feature
                    ' (outfall) each value was reported for.
                    sb.Append(String.Join(",", {r("StationID"), "001", r("Code"), prm("Name"), ParseDate(r("DateTime")).Value.ToString("MM/dd/yyyy", Inv), r("Extra"), r("Value"), prm("Unit"), r("Remark")}.Select(Function(v) """" & v & """")) & vbLf)
                Next
                Return sb.ToString
        End Select
        Return Nothing
    End Function

    ''' <summary>Envirofacts REST: /efservice/TABLE/COLUMN/OPERATOR/VALUE/.../XML; conditions are joined by AND.</summary>
    Private Function Envirofacts(segs As String()) As String
        If segs.Length < 2 OrElse segs(0).ToLower <> "efservice" Then Return Nothing
        Dim table = segs(1).ToUpper
        Dim rows As List(Of Dictionary(Of String, String))
        Select Case table
            Case "ICIS_FACILITY_INTEREST", "PCS_PERMIT_FACILITY"
                Dim pcs = table.StartsWith("PCS")
                rows = Src(Stations, "EPA").Select(Function(s) New Dictionary(Of String, String) From {
                    {If(pcs, "NPDES", "NPDES_ID"), s("StationID")}, {"FACILITY_NAME", s("StationName")}, {"FACILITY_TYPE", s("StationType")},
                    {If(pcs, "LATITUDE", "GEOCODE_LATITUDE"), If(pcs, DegToDMS(Num(s("Latitude"))), s("Latitude"))},
                    {If(pcs, "LONGITUDE", "GEOCODE_LONGITUDE"), If(pcs, DegToDMS(Num(s("Longitude"))), s("Longitude"))},
                    {"COUNTY_NAME", s("County")}, {"STATE_CODE", s("State")}}).ToList
            Case "ICIS_DMR_MEASUREMENT", "PCS_DMR_MEASUREMENT"
                Dim pcs = table.StartsWith("PCS")
                rows = Src(Results, "EPA").Select(Function(r) New Dictionary(Of String, String) From {
                    {If(pcs, "NPDES", "NPDES_ID"), r("StationID")}, {"PARAMETER_CODE", r("Code")}, {"PARAMETER_DESC", ParamOf("EPA", r("Code"))("Name")},
                    {"MONITORING_PERIOD_END_DATE", ParseDate(r("DateTime")).Value.ToString("yyyy-MM-dd")}, {"STATISTICAL_BASE_CODE", r("Extra")},
                    {If(pcs, "MEASUREMENT_VALUE", "DMR_VALUE_NMBR"), r("Value")}, {If(pcs, "MEASUREMENT_UNIT", "DMR_UNIT_DESC"), ParamOf("EPA", r("Code"))("Unit")},
                    {"VALUE_QUALIFIER_CODE", r("Remark")}}).ToList
            Case Else
                Return Nothing
        End Select
        Dim i = 2
        Do While i + 2 < segs.Length
            Dim col = segs(i).ToUpper, op = segs(i + 1), val = segs(i + 2)
            rows = rows.Where(Function(r) r.ContainsKey(col) AndAlso Compare(r(col), op, val)).ToList
            i += 3
        Loop
        ' The reply is always XML: the last path segment (XML, JSON, CSV) is never read as a
        ' format, because the loop above takes only complete column/operator/value triples, while
        ' Envirofacts honours JSON and CSV output.
        Return Xml(El(table & "List", rows.Select(Function(r) El(table, r.Select(Function(kv) El(kv.Key, kv.Value))))))
    End Function

    Private Shared Function Compare(a As String, op As String, b As String) As Boolean
        Dim x, y As Double, c As Integer
        Dim da = ParseDate(a, "yyyy-MM-dd"), db = ParseDate(b, "yyyy-MM-dd")
        If Double.TryParse(a, NumberStyles.Float, Inv, x) AndAlso Double.TryParse(b, NumberStyles.Float, Inv, y) Then
            c = x.CompareTo(y)
        ElseIf da.HasValue AndAlso db.HasValue Then
            c = da.Value.CompareTo(db.Value)
        Else
            c = String.Compare(a, b, True)
        End If
        Select Case op.ToUpper
            Case "=" : Return c = 0
            Case "!=" : Return c <> 0
            Case "<" : Return c < 0
            Case ">" : Return c > 0
            Case "BEGINNING" : Return a.StartsWith(b, StringComparison.OrdinalIgnoreCase)
            Case "CONTAINING" : Return a.IndexOf(b, StringComparison.OrdinalIgnoreCase) >= 0
        End Select
        Return False
    End Function

    ''' <summary>PCS coordinates: sign, degrees, minutes, seconds and tenths (+DDMMSSt, -DDDMMSSt).</summary>
    Private Shared Function DegToDMS(deg As Double) As String
        Dim a = Math.Abs(deg), d = Int(a), m = Int((a - d) * 60), s = (a - d - m / 60) * 3600
        Return If(deg < 0, "-" & d.ToString("000"), "+" & d.ToString("00")) & m.ToString("00") & Int(s).ToString("00") & Int((s - Int(s)) * 10).ToString("0")
    End Function

#End Region

#Region "NCEI (NCDC)"

    Private Function NCEI(p As String, q As Specialized.NameValueCollection) As String
        If p.ToLower.StartsWith("/access/services/support/v3/datasets/") Then
            Dim ds = Path.GetFileNameWithoutExtension(p)
            Dim codes = Src(Results, "NCDC").Where(Function(r) r("Extra") = ds).Select(Function(r) r("Code")).Distinct.ToList
            If codes.Count = 0 Then Return Nothing
            Return New JObject(New JProperty("id", ds), New JProperty("dataTypes", New JArray(codes.Select(Function(c)
                Dim prm = ParamOf("NCDC", c)
                Return New JObject(New JProperty("id", c), New JProperty("name", prm("Name")), New JProperty("units", prm("Unit")), New JProperty("category", prm("Group")))
            End Function)))).ToString
        End If
        Select Case p.ToLower
            Case "/access/services/search/v1/data"
                Dim ds = q("dataset")
                Dim b = q("bbox").Split(","c)       ' north, west, south, east
                Dim box = ParseBox($"{b(1)},{b(2)},{b(3)},{b(0)}", True)
                Dim res As New JArray
                For Each s In Src(Stations, "NCDC").Where(Function(st) box.Contains(st))
                    Dim rows = Filter("NCDC", {s("StationID")}, Nothing, ParseDate(q("startDate")), ParseDate(q("endDate"))).Where(Function(r) r("Extra") = ds).ToList
                    If rows.Count = 0 Then Continue For
                    Dim dates = rows.Select(Function(r) ParseDate(r("DateTime")).Value).ToList
                    res.Add(New JObject(New JProperty("stations", New JArray(New JObject(New JProperty("id", s("StationID")), New JProperty("name", s("StationName"))))),
                        New JProperty("location", New JObject(New JProperty("type", "Point"), New JProperty("coordinates", New JArray(Num(s("Longitude")), Num(s("Latitude")))))),
                        New JProperty("startDate", dates.Min.ToString("s")), New JProperty("endDate", dates.Max.ToString("s")),
                        New JProperty("dataTypes", New JArray(rows.Select(Function(r) r("Code")).Distinct.Select(Function(c) New JObject(New JProperty("id", c)))))))
                Next
                Return New JObject(New JProperty("count", res.Count), New JProperty("results", res)).ToString
            Case "/access/services/data/v1"
                Dim rows = Filter("NCDC", Values(q, "stations"), Values(q, "dataTypes"), ParseDate(q("startDate")), ParseDate(q("endDate"))).Where(Function(r) r("Extra") = q("dataset"))
                Dim arr As New JArray
                For Each g In rows.GroupBy(Function(r) r("StationID") & "|" & r("DateTime"))
                    Dim o As New JObject(New JProperty("DATE", ParseDate(g.First()("DateTime")).Value.ToString(If(q("dataset") = "daily-summaries", "yyyy-MM-dd", "s"))), New JProperty("STATION", g.First()("StationID")))
                    For Each r In g
                        o.Add(r("Code"), r("Value"))
                    Next
                    arr.Add(o)
                Next
                Return arr.ToString
        End Select
        Return Nothing
    End Function

#End Region

End Class
