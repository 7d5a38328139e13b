' Finds NPDES facilities inside the area of interest and downloads the values they report on
' Discharge Monitoring Reports from the ECHO web services. GetStationsAsync sends the box's
' corners in one JSON request and passes each row of the reply's Facilities table to AddFacility,
' which fills dictStations and dictAgencies. GetResults downloads one CSV per selected station,
' maps its columns by header name and hands each row to AddDmrValue. AddDmrValue filters rows by
' parameter, date and value before appending them to lstData and counting them in DataCount.
' clsIcis reuses both Add methods with its own queries.
Option Compare Text

Imports System.IO
Imports Microsoft.VisualBasic.FileIO
Imports WRDB.Data

''' <summary>
''' Provider for EPA's ECHO (Enforcement and Compliance History Online): Clean Water Act (NPDES) facilities and
''' the values they report on Discharge Monitoring Reports (DMRs). Parameters and parameter groups come from the
''' base class's parameter code table, which DMRs share.
''' </summary>
Public Class clsEcho
    Inherits clsWebProvider

    Public Overrides ReadOnly Property Description As String
        Get
            Return "EPA's ECHO (Enforcement and Compliance History Online) provides Clean Water Act permitted facilities (NPDES) and the effluent values they report on Discharge Monitoring Reports (DMRs)."
        End Get
    End Property

    Public Overrides ReadOnly Property URL As String
        Get
            Return "https://echo.epa.gov"
        End Get
    End Property

    ''' <summary>
    ''' Adds a facility found in the area of interest; all facilities belong to the one EPA agency.
    ''' </summary>
    Protected Sub AddFacility(StationID As String, StationName As String, StationType As String, Latitude As String, Longitude As String,
                              County As String, State As String, HUC As String, NameFilter As String)
        ' A blank ID or one already listed is ignored, so a facility repeated in the reply is
        ' added once and keeps its first row's details.
        If StationID = "" OrElse dictStations.ContainsKey(StationID) Then Exit Sub
        ' Filtering is a case-insensitive substring test on the trimmed filter: ' mill ' matches
        ' 'Mill Creek Plant', and a blank filter admits everything.
        If NameFilter.Trim = "" OrElse StationName.ToUpper.Contains(NameFilter.Trim.ToUpper) Then
            dictStations.Add(StationID, New clsStation(StationID, StationID, StationName, StationType, "EPA", "U.S. Environmental Protection Agency",
                                                       Latitude, Longitude, "", HUC, "", "", "", "", "", "", "", County, State, "", ""))
            If Not dictAgencies.ContainsKey("EPA") Then dictAgencies.Add("EPA", New clsAgency("EPA", "U.S. Environmental Protection Agency", ""))
        End If
    End Sub

    ''' <summary>
    ''' Adds one DMR value when its parameter is selected; the statistical base becomes the SCode (and a valid SCode),
    ''' the value qualifier the RCode.
    ''' </summary>
    Protected Sub AddDmrValue(StationID As String, DateText As String, PCode As String, Value As String, StatBase As String, Qualifier As String)
        ' An empty selection admits every parameter code; otherwise only selected codes are kept.
        If SelectedParameters.Count > 0 AndAlso Not SelectedParameters.Contains(PCode) Then Exit Sub
        ' A row needs a parseable date and either a numeric value or a qualifier: value '' with
        ' qualifier '<' is kept with no value, while value 'abc' with no qualifier is dropped.
        If Not IsDate(DateText) OrElse (Not IsNumeric(Value) AndAlso Qualifier = "") Then Exit Sub
        Dim dte As Date = CDate(DateText)
        ' The start is truncated to midnight so values dated on the start day pass even when
        ' StartDate has a time of day; a date equal to EndDate still passes.
        If dte < StartDate.Date OrElse dte > EndDate Then Exit Sub
        lstData.Add(New clsDataRecord(StationID, dte, PCode, IIf(IsNumeric(Value), Value, Nothing), Nothing, Qualifier, Nothing, Nothing, "EPA", Nothing,
                                      Nothing, Nothing, StatBase))
        AddValidate("SCode", StatBase)
        DataCount += 1
    End Sub

    Public Overrides Async Function GetParametersAsync(Optional ParameterGroup As String = "", Optional NameFilter As String = "") As Task(Of Boolean)
        ' With no group chosen (the group list is hidden for some sources) every code is listed.
        Return Await MyBase.GetParametersAsync(IIf(ParameterGroup = "", "(All)", ParameterGroup), NameFilter)
    End Function

    Public Overrides Async Function GetStationsAsync(Optional NameFilter As String = "") As Task(Of Boolean)
        Try
            Cancelled = False
            Dim requestUri As String
            With AreaOfInterest
                ' Min and Max order the corners whichever way Top and Bottom run: Bottom 34.5 and
                ' Top 33.9 give p_c1lat=33.9 and p_c2lat=34.5.
                requestUri = String.Format("https://echodata.epa.gov/echo/cwa_rest_services.get_facility_info?output=JSON&p_c1lat={0}&p_c1lon={1}&p_c2lat={2}&p_c2lon={3}",
                                           Math.Min(.Bottom, .Top), Math.Min(.Left, .Right), Math.Max(.Bottom, .Top), Math.Max(.Left, .Right))
            End With
            Dim ds As DataSet = Await DownloadDataset(requestUri)
            ' Nothing from DownloadDataset means the download failed and is reported as failure; a
            ' reply lacking the Facilities table only means no facilities were found.
            If ds Is Nothing Then Return False
            If Not ds.Tables.Contains("Facilities") Then Return True

            For Each row As DataRow In ds.Tables("Facilities").Rows
                AddFacility(GetValue(row, "SourceID", ""), GetValue(row, "CWPName", ""), GetValue(row, "CWPFacilityTypeIndicator", ""), GetValue(row, "FacLat", ""),
                            GetValue(row, "FacLong", ""), GetValue(row, "CWPCounty", ""), GetValue(row, "CWPState", ""), GetValue(row, "FacDerivedHuc", ""), NameFilter)
            Next
            Return True
        Catch ex As Exception
            LastException = ex
            Return False
        End Try
    End Function

    ''' <summary>
    ''' One effluent chart (CSV) a facility over the date range.
    ''' </summary>
    Public Overrides Async Function GetResults() As Task(Of Boolean)
        Try
            Cancelled = False
            LastException = Nothing
            DataCount = 0
            lstData.Clear()

            Using tmp As New clsTempPath()
                Dim FileName As String = Path.Combine(tmp.Path, "dmr.csv")
                For i As Integer = 0 To SelectedStations.Count - 1
                    ' When SetProgress returns False the run ends with False, and the records
                    ' gathered so far stay in lstData.
                    If Not SetProgress(i, SelectedStations.Count, $"Getting results for {SelectedStations(i)}; {DataCount} values so far...") Then Return False
                    ' Dates go in month/day/year order: a StartDate of 15 Jan 2020 gives
                    ' start_date=01/15/2020.
                    Dim requestUri As String = String.Format("https://echodata.epa.gov/echo/eff_rest_services.download_effluent_chart?p_id={0}&start_date={1:MM/dd/yyyy}&end_date={2:MM/dd/yyyy}",
                                                             SelectedStations(i), StartDate, EndDate)
                    If Not Await DownloadWebPage(requestUri, FileName) Then Return False

                    Using csv As New TextFieldParser(FileName) With {.TextFieldType = FieldType.Delimited, .Delimiters = {","}, .HasFieldsEnclosedInQuotes = True}
                        ' The first line is the header, and columns are found by name with
                        ' IndexOf, so their order may vary; a missing name gives -1, the index
                        ' throws, and the run ends in the Catch.
                        Dim Names As List(Of String) = csv.ReadFields.ToList
                        Do Until csv.EndOfData
                            Dim vals As String() = csv.ReadFields
                            AddDmrValue(vals(Names.IndexOf("npdes_id")), vals(Names.IndexOf("monitoring_period_end_date")), vals(Names.IndexOf("parameter_code")),
                                        vals(Names.IndexOf("dmr_value_nmbr")), vals(Names.IndexOf("statistical_base_short_desc")), vals(Names.IndexOf("dmr_value_qualifier_code")))
                        Loop
                    End Using
                Next
            End Using
            Return True
        Catch ex As Exception
            LastException = ex
            Return False
        End Try
    End Function

End Class
