' Lists two NOAA climate datasets as networks and serves their data types, stations and values as
' JSON from the NCEI access services. DatasetID resolves the selected network to a dataset
' identifier and remembers it in DatasetName; GetParameterGroups and GetStationsAsync do nothing
' when no dataset is known. GetParameterGroups downloads the dataset's metadata and caches its
' data types in DataTypes, keyed by DataTypesDataset, and GetParametersAsync calls it before
' reading that cache. GetStationsAsync searches the box and date range, and GetResults fetches all
' selected stations and data types in one request, each through DownloadJson.
Option Compare Text

Imports System.IO
Imports Newtonsoft.Json.Linq
Imports WRDB.Data

''' <summary>
''' Provider for NOAA's National Centers for Environmental Information (formerly NCDC) climate data. Its networks are
''' the datasets (daily or hourly); the chosen dataset's data types, grouped by category, are the parameters.
''' </summary>
Public Class clsNcdc
    Inherits clsWebProvider

    Public Overrides ReadOnly Property Description As String
        Get
            Return "NOAA's National Centers for Environmental Information (formerly the National Climatic Data Center, NCDC) provides daily and hourly weather observations such as precipitation and air temperature. Select a dataset on the Datasets tab."
        End Get
    End Property

    Public Overrides ReadOnly Property URL As String
        Get
            Return "https://www.ncei.noaa.gov"
        End Get
    End Property

    Private Const ServiceURL As String = "https://www.ncei.noaa.gov/access/services/"

    ''' <summary>Dataset names shown as networks, with the service's dataset identifiers.</summary>
    Private ReadOnly dictDatasets As New Dictionary(Of String, String) From {
        {"NCDC Daily Data", "daily-summaries"},
        {"NCDC Hourly Data", "global-hourly"}}

    ''' <summary>
    ''' The network list is unchecked again after a dataset is picked, so the last dataset seen is kept here.
    ''' </summary>
    Private DatasetName As String = ""
    ''' <summary>
    ''' Cached data types of the dataset named in DataTypesDataset; they are downloaded again only
    ''' when that identifier differs from the current one.
    ''' </summary>
    Private DataTypes As JArray = Nothing
    Private DataTypesDataset As String = ""

    Private ReadOnly Property DatasetID As String
        Get
            ' Reading this property has a side effect: the first selected network, if it is one of
            ' the datasets, becomes DatasetName. With nothing selected the last dataset stays, and
            ' if none was ever seen the result is ''.
            If SelectedNetworks.Count > 0 AndAlso dictDatasets.ContainsKey(SelectedNetworks(0)) Then DatasetName = SelectedNetworks(0)
            Return If(DatasetName = "", "", dictDatasets(DatasetName))
        End Get
    End Property

    ''' <summary>
    ''' Returns Nothing when the download fails, while a reply that is not valid JSON throws to the
    ''' caller's Catch; the text is parsed before the Using ends.
    ''' </summary>
    Private Async Function DownloadJson(requestUri As String) As Task(Of JToken)
        Using tmp As New clsTempPath()
            Dim FileName As String = Path.Combine(tmp.Path, "temp.json")
            If Not Await DownloadWebPage(requestUri, FileName) Then Return Nothing
            Return JToken.Parse(File.ReadAllText(FileName))
        End Using
    End Function

    Public Overrides Async Function SetAreaOfInterest(AOI As RectangleF) As Task(Of Boolean)
        If Not Await MyBase.SetAreaOfInterest(AOI) Then Return False
        ' The network list is replaced by the dataset names whatever the area, and only after the
        ' base call succeeds.
        lstProviders.Clear()
        lstProviders.AddRange(dictDatasets.Keys)
        Return True
    End Function

    ''' <summary>
    ''' Groups are the categories of the chosen dataset's data types, each shown with the dataset name.
    ''' </summary>
    Public Overrides Async Function GetParameterGroups() As Task(Of Boolean)
        Try
            dictParameterGroups.Clear()
            Dim ID As String = DatasetID
            If ID = "" Then Return True
            ' Only a missing cache or a change of dataset triggers a download; DataTypesDataset is
            ' set after the download succeeds, so a failed download is tried again on the next
            ' call.
            If DataTypes Is Nothing OrElse DataTypesDataset <> ID Then
                Dim js As JToken = Await DownloadJson($"{ServiceURL}support/v3/datasets/{ID}.json")
                If js Is Nothing Then Return False
                DataTypes = js("dataTypes")
                DataTypesDataset = ID
            End If
            For Each dt As JToken In DataTypes
                ' A data type with no category gets '' and is left out of the groups; each
                ' category is added once, with the dataset name as its value.
                Dim Category As String = If(dt.Value(Of String)("category"), "")
                If Category <> "" AndAlso Not dictParameterGroups.ContainsKey(Category) Then dictParameterGroups.Add(Category, DatasetName)
            Next
            Return True
        Catch ex As Exception
            LastException = ex
            Return False
        End Try
    End Function

    Public Overrides Async Function GetParametersAsync(Optional ParameterGroup As String = "", Optional NameFilter As String = "") As Task(Of Boolean)
        Try
            Cancelled = False
            ' A selected group overrides the argument, and only the text before the first colon is
            ' kept, so 'A:B' becomes 'A'.
            If SelectedParameterGroup IsNot Nothing Then ParameterGroup = SelectedParameterGroup.Split(":"c)(0)
            If Not Await GetParameterGroups() Then Return False
            If DataTypes Is Nothing Then Return True
            For Each dt As JToken In DataTypes
                Dim Code As String = dt.Value(Of String)("id")
                Dim Name As String = If(dt.Value(Of String)("name"), Code)
                ' A blank group or one starting with '(', such as '(All)', admits every data type;
                ' otherwise the category must match, and under Option Compare Text '=' ignores
                ' case.
                If ParameterGroup = "" OrElse ParameterGroup.StartsWith("(") OrElse dt.Value(Of String)("category") = ParameterGroup Then
                    ' dictParameters is not cleared in this method, so a code already listed is
                    ' skipped rather than added twice.
                    If (NameFilter.Trim = "" OrElse Name.ToUpper.Contains(NameFilter.Trim.ToUpper)) AndAlso Not dictParameters.ContainsKey(Code) Then
                        dictParameters.Add(Code, New clsParameter("", Code, Code, Name, If(dt.Value(Of String)("units"), ""), 0, StartDate, EndDate, "", "", "", dt.Value(Of String)("category")))
                    End If
                End If
            Next
            Return True
        Catch ex As Exception
            LastException = ex
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Stations of the chosen dataset in the area having data in the date range, with their first and last dates.
    ''' </summary>
    Public Overrides Async Function GetStationsAsync(Optional NameFilter As String = "") As Task(Of Boolean)
        Try
            Cancelled = False
            Dim ID As String = DatasetID
            If ID = "" Then Return True
            Dim requestUri As String
            With AreaOfInterest
                ' The bbox runs north, west, south, east: latitude 33.9 to 34.5 and longitude
                ' -84.6 to -84.1 give bbox=34.5,-84.6,33.9,-84.1. The times cover the whole start
                ' and end days, and a single request for at most 1000 results is made.
                requestUri = String.Format("{0}search/v1/data?dataset={1}&bbox={2},{3},{4},{5}&startDate={6:yyyy-MM-dd}T00:00:00&endDate={7:yyyy-MM-dd}T23:59:59&limit=1000",
                                           ServiceURL, ID, Math.Max(.Bottom, .Top), Math.Min(.Left, .Right), Math.Min(.Bottom, .Top), Math.Max(.Left, .Right), StartDate, EndDate)
            End With
            Dim js As JToken = Await DownloadJson(requestUri)
            If js Is Nothing Then Return False

            For Each res As JToken In js("results")
                ' Only the first station in each result is used, and a station already listed is
                ' skipped.
                Dim st As JToken = res("stations")(0)
                Dim StationID As String = st.Value(Of String)("id")
                Dim StationName As String = If(st.Value(Of String)("name"), "")
                If dictStations.ContainsKey(StationID) Then Continue For
                If NameFilter.Trim = "" OrElse StationName.ToUpper.Contains(NameFilter.Trim.ToUpper) Then
                    Dim xy As JToken = res("location")("coordinates")
                    ' xy(1) goes in the latitude position and xy(0) in the longitude position, the
                    ' reverse of their order in the reply; the first and last dates are shown as
                    ' short dates in the current culture.
                    dictStations.Add(StationID, New clsStation(StationID, StationID, StationName, "", "NCDC", DatasetName, xy(1).ToString, xy(0).ToString,
                                                               "", "", "", "", "", "", "", "", "", "", "", CDate(res.Value(Of String)("startDate")).ToString("d"),
                                                               CDate(res.Value(Of String)("endDate")).ToString("d")))
                    If Not dictAgencies.ContainsKey("NCDC") Then dictAgencies.Add("NCDC", New clsAgency("NCDC", "National Centers for Environmental Information", ""))
                End If
            Next
            Return True
        Catch ex As Exception
            LastException = ex
            Return False
        End Try
    End Function

    ''' <summary>
    ''' One request for all selected stations and data types; each reply row holds a station, a date and a value
    ''' per data type.
    ''' </summary>
    Public Overrides Async Function GetResults() As Task(Of Boolean)
        Try
            Cancelled = False
            LastException = Nothing
            DataCount = 0
            lstData.Clear()
            ' With no station or no parameter the user is warned and False is returned with
            ' LastException left Nothing.
            If SelectedStations.Count = 0 OrElse SelectedParameters.Count = 0 Then
                WarningMsg("You must select one or more station and parameter.", "", Nothing, False, "WRDB Warning")
                Return False
            End If
            If Not SetProgress("Getting results...") Then Return False

            ' Stations and data types are comma-joined: stations A and B with types X and Y give
            ' stations=A,B&dataTypes=X,Y, and units=metric asks for metric values.
            Dim requestUri As String = String.Format("{0}data/v1?dataset={1}&stations={2}&dataTypes={3}&startDate={4:yyyy-MM-dd}&endDate={5:yyyy-MM-dd}&format=json&units=metric",
                                                     ServiceURL, DatasetID, String.Join(",", SelectedStations), String.Join(",", SelectedParameters), StartDate, EndDate)
            Dim js As JToken = Await DownloadJson(requestUri)
            If js Is Nothing Then Return False

            For Each row As JObject In js
                Dim StationID As String = row.Value(Of String)("STATION")
                Dim dte As Date = CDate(row.Value(Of String)("DATE"))
                For Each prop As JProperty In row.Properties
                    ' Besides DATE and STATION, a row holds one property per data type, and
                    ' columns not selected are ignored.
                    If prop.Name = "DATE" OrElse prop.Name = "STATION" OrElse Not SelectedParameters.Contains(prop.Name) Then Continue For
                    Dim Value As String = prop.Value.ToString.Trim
                    ' Blank or non-numeric entries, such as '' or 'T', are dropped, so not every
                    ' property becomes a record.
                    If Not IsNumeric(Value) Then Continue For
                    lstData.Add(New clsDataRecord(StationID, dte, prop.Name, Value, Nothing, Nothing, Nothing, Nothing, "NCDC"))
                    DataCount += 1
                Next
            Next
            Return True
        Catch ex As Exception
            LastException = ex
            Return False
        End Try
    End Function

End Class
