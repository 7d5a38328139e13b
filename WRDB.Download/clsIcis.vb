' Reads the same facility and DMR data as clsEcho from EPA's Envirofacts REST service, whose
' queries are URL paths of table, column, operator and value. GetStationsAsync asks for facilities
' whose latitude and longitude lie inside the area's box. GetResults asks, once per selected
' station, for measurements whose period end date falls in the widened date range. Both parse the
' XML reply into a DataSet and pass its rows to the inherited AddFacility and AddDmrValue. The
' table and column names and the coordinate conversions are overridable members read by these two
' methods.
Option Compare Text

Imports WRDB.Data

''' <summary>
''' Provider for EPA's ICIS-NPDES (Integrated Compliance Information System) through the Envirofacts REST service:
''' permitted facilities and their DMR measurements. The table and column names are overridable so the older PCS
''' tables can be read the same way.
''' </summary>
Public Class clsIcis
    Inherits clsEcho

    Public Overrides ReadOnly Property Description As String
        Get
            Return "EPA's ICIS-NPDES (Integrated Compliance Information System) holds permit and Discharge Monitoring Report (DMR) data for NPDES facilities, served through EPA Envirofacts."
        End Get
    End Property

    Public Overrides ReadOnly Property URL As String
        Get
            Return "https://www.epa.gov/enviro"
        End Get
    End Property

    ''' <summary>
    ''' Each URL and row lookup below reads these properties, so a subclass that overrides them
    ''' redirects both queries without changing the methods.
    ''' </summary>
    Protected Overridable ReadOnly Property FacilityTable As String = "ICIS_FACILITY_INTEREST"
    Protected Overridable ReadOnly Property MeasurementTable As String = "ICIS_DMR_MEASUREMENT"
    Protected Overridable ReadOnly Property IDColumn As String = "NPDES_ID"
    Protected Overridable ReadOnly Property LatitudeColumn As String = "GEOCODE_LATITUDE"
    Protected Overridable ReadOnly Property LongitudeColumn As String = "GEOCODE_LONGITUDE"
    Protected Overridable ReadOnly Property ValueColumn As String = "DMR_VALUE_NMBR"

    ''' <summary>Coordinate as the service stores it (decimal degrees here).</summary>
    Protected Overridable Function ToCoordinate(Degrees As Double) As String
        ' Invariant culture keeps '.' as the decimal separator in the URL whatever the machine's
        ' culture, so -84.25 is written -84.25 and not -84,25.
        Return Degrees.ToString(Globalization.CultureInfo.InvariantCulture)
    End Function

    ''' <summary>Decimal degrees from the service's coordinate text.</summary>
    Protected Overridable Function FromCoordinate(Text As String) As String
        Return Text
    End Function

    Private Const EnvirofactsURL As String = "https://data.epa.gov/efservice/"

    Public Overrides Async Function GetStationsAsync(Optional NameFilter As String = "") As Task(Of Boolean)
        Try
            Cancelled = False
            Dim requestUri As String
            With AreaOfInterest
                ' With latitude 33.9 to 34.5 and longitude -84.6 to -84.1 the path is
                ' ICIS_FACILITY_INTEREST/GEOCODE_LATITUDE/>/33.9/GEOCODE_LATITUDE/</34.5/GEOCODE_LONGITUDE/>/-84.6/GEOCODE_LONGITUDE/</-84.1/XML.
                requestUri = EnvirofactsURL & String.Format("{0}/{1}/>/{2}/{1}/</{3}/{4}/>/{5}/{4}/</{6}/XML", FacilityTable,
                                                            LatitudeColumn, ToCoordinate(Math.Min(.Bottom, .Top)), ToCoordinate(Math.Max(.Bottom, .Top)),
                                                            LongitudeColumn, ToCoordinate(Math.Min(.Left, .Right)), ToCoordinate(Math.Max(.Left, .Right)))
            End With
            Dim ds As DataSet = Await DownloadDataset(requestUri)
            If ds Is Nothing Then Return False
            ' The DataSet table carries the queried table's name; its absence means no facility
            ' matched.
            If Not ds.Tables.Contains(FacilityTable) Then Return True

            For Each row As DataRow In ds.Tables(FacilityTable).Rows
                ' The HUC is passed blank because no column for it is read here.
                AddFacility(GetValue(row, IDColumn, ""), GetValue(row, "FACILITY_NAME", ""), GetValue(row, "FACILITY_TYPE", ""), FromCoordinate(GetValue(row, LatitudeColumn, "")),
                            FromCoordinate(GetValue(row, LongitudeColumn, "")), GetValue(row, "COUNTY_NAME", ""), GetValue(row, "STATE_CODE", ""), "", NameFilter)
            Next
            Return True
        Catch ex As Exception
            LastException = ex
            Return False
        End Try
    End Function

    ''' <summary>
    ''' One request a facility; the operators are exclusive, so the range is widened by a day on each side.
    ''' </summary>
    Public Overrides Async Function GetResults() As Task(Of Boolean)
        Try
            Cancelled = False
            LastException = Nothing
            DataCount = 0
            lstData.Clear()

            For i As Integer = 0 To SelectedStations.Count - 1
                If Not SetProgress(i, SelectedStations.Count, $"Getting results for {SelectedStations(i)}; {DataCount} values so far...") Then Return False
                ' Widening by a day makes both ends inclusive: 1 Jan to 31 Dec 2020 requests dates
                ' > 2019-12-31 and < 2021-01-01, and AddDmrValue still drops anything outside the
                ' exact range.
                Dim requestUri As String = EnvirofactsURL & String.Format("{0}/{1}/=/{2}/MONITORING_PERIOD_END_DATE/>/{3:yyyy-MM-dd}/MONITORING_PERIOD_END_DATE/</{4:yyyy-MM-dd}/XML",
                                                                          MeasurementTable, IDColumn, SelectedStations(i), StartDate.AddDays(-1), EndDate.AddDays(1))
                Dim ds As DataSet = Await DownloadDataset(requestUri)
                ' A failed download ends the whole run with False, while a station with no
                ' measurement table is skipped and the next one is tried.
                If ds Is Nothing Then Return False
                If Not ds.Tables.Contains(MeasurementTable) Then Continue For

                For Each row As DataRow In ds.Tables(MeasurementTable).Rows
                    AddDmrValue(GetValue(row, IDColumn, ""), GetValue(row, "MONITORING_PERIOD_END_DATE", ""), GetValue(row, "PARAMETER_CODE", ""),
                                GetValue(row, ValueColumn, ""), GetValue(row, "STATISTICAL_BASE_CODE", ""), GetValue(row, "VALUE_QUALIFIER_CODE", ""))
                Next
            Next
            Return True
        Catch ex As Exception
            LastException = ex
            Return False
        End Try
    End Function

End Class
