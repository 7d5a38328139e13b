' Reads stations, parameters and data records from another WRDB project's database and fills the
' dictionaries and record list shared with the download form. GetStationsAsync reads the Agencies
' table first so each station can carry its agency's full name, and it adds one agency entry per
' agency code it meets. GetParametersAsync lists only PCodes that occur in the chosen data table,
' and GetResults copies the rows matching the selected stations, PCodes and dates. The station and
' parameter methods do nothing until InitializeWRDB has set a project and table, and all queries
' run on a worker thread. Failures are stored in LastException and reported by returning False.
Option Compare Text

Imports WRDB.Data

''' <summary>
''' Provider reading another WRDB project: its Stations, PCodes and Agencies tables and one of its data tables
''' (WRDBProject and WRDBTableName, set by InitializeWRDB). The area of interest, when set, limits the stations.
''' </summary>
Public Class clsWRDB
    Inherits clsWebProvider

    Public Overrides ReadOnly Property Description As String
        Get
            Return "Another WRDB project: select the project and one of its data tables on the WRDB tab; its stations and parameters can then be chosen and their data copied."
        End Get
    End Property

    Public Overrides ReadOnly Property URL As String
        Get
            Return "https://www.wrdb.com"
        End Get
    End Property

    ''' <summary>
    ''' An unset area lets every station through. Once an area is set, a station with blank or
    ''' non-numeric coordinates is rejected. Min and Max make the test work whichever edge is
    ''' larger, so Top 34 and Bottom 33 still admit a latitude of 33.5.
    ''' </summary>
    Private Function InArea(Latitude As Object, Longitude As Object) As Boolean
        If AreaOfInterest.IsEmpty Then Return True
        If Not IsNumeric(Latitude) OrElse Not IsNumeric(Longitude) Then Return False
        With AreaOfInterest
            Return CDbl(Longitude) >= Math.Min(.Left, .Right) AndAlso CDbl(Longitude) <= Math.Max(.Left, .Right) AndAlso
                   CDbl(Latitude) >= Math.Min(.Top, .Bottom) AndAlso CDbl(Latitude) <= Math.Max(.Top, .Bottom)
        End With
    End Function

    Public Overrides Async Function GetStationsAsync(Optional NameFilter As String = "") As Task(Of Boolean)
        Try
            Cancelled = False
            ' Returning True with nothing loaded lets the form go on with an empty station list.
            If WRDBProject Is Nothing OrElse WRDBTableName = "" Then Return True
            Return Await Task.Run(Function()
                                      Dim Agencies As New Dictionary(Of String, String)
                                      For Each rec In WRDBProject.DB.GetRecordList($"SELECT Agency, Agency_Name FROM {WRDBProject.FullTableName(clsProject.enumTableTypes.Agencies)}")
                                          ' Null codes become "", and a repeated code keeps the
                                          ' name from its last row.
                                          Agencies(TestNull(rec(0), "")) = TestNull(rec(1), "")
                                      Next
                                      For Each rec In WRDBProject.DB.GetRecordList($"SELECT Station_ID, Station_Name, Station_Type, Agency, Latitude, Longitude, County_Name, State, HUC FROM {WRDBProject.FullTableName(clsProject.enumTableTypes.Stations)}")
                                          Dim StationID As String = TestNull(rec(0), "")
                                          Dim StationName As String = TestNull(rec(1), "")
                                          Dim Agency As String = TestNull(rec(3), "")
                                          ' Stations already in dictStations, such as checked ones
                                          ' kept by the form's name filter, are skipped so a
                                          ' refill can't add them twice.
                                          If StationID = "" OrElse dictStations.ContainsKey(StationID) OrElse Not InArea(rec(4), rec(5)) Then Continue For
                                          ' The filter is trimmed and matched case-insensitively
                                          ' anywhere in the station name, not in the ID.
                                          If NameFilter.Trim <> "" AndAlso Not StationName.ToUpper.Contains(NameFilter.Trim.ToUpper) Then Continue For
                                          ' The agency name falls back to the code when the
                                          ' Agencies table has no row for it. Latitude and
                                          ' longitude are kept as text.
                                          dictStations.Add(StationID, New clsStation(StationID, StationID, StationName, TestNull(rec(2), ""), Agency, If(Agencies.ContainsKey(Agency), Agencies(Agency), Agency),
                                                                                     CStr(TestNull(rec(4), "")), CStr(TestNull(rec(5), "")), "", TestNull(rec(8), ""), "", "", "", "", "", "", "",
                                                                                     TestNull(rec(6), ""), TestNull(rec(7), ""), "", ""))
                                          If Not dictAgencies.ContainsKey(Agency) Then dictAgencies.Add(Agency, New clsAgency(Agency, If(Agencies.ContainsKey(Agency), Agencies(Agency), Agency), ""))
                                      Next
                                      Return True
                                  End Function)
        Catch ex As Exception
            LastException = ex
            Return False
        End Try
    End Function

    ''' <summary>
    ''' A project's parameters have no groups here: only "(Show All Parameters)" is offered.
    ''' </summary>
    Public Overrides Async Function GetParameterGroups() As Task(Of Boolean)
        ' With no groups, the form's group list holds only the entry it adds itself.
        dictParameterGroups.Clear()
        Return True
    End Function

    ''' <summary>
    ''' The PCodes found in the data table, named from the project's PCodes table.
    ''' </summary>
    Public Overrides Async Function GetParametersAsync(Optional ParameterGroup As String = "", Optional NameFilter As String = "") As Task(Of Boolean)
        Try
            Cancelled = False
            If WRDBProject Is Nothing OrElse WRDBTableName = "" Then Return True
            Return Await Task.Run(Function()
                                      Dim Names As New Dictionary(Of String, Object())
                                      For Each rec In WRDBProject.DB.GetRecordList($"SELECT PCode, Anal_Name, Units FROM {WRDBProject.FullTableName(clsProject.enumTableTypes.PCodes)}")
                                          ' The whole record is kept so its name (index 1) and
                                          ' units (index 2) can be read later.
                                          Names(TestNull(rec(0), "")) = rec
                                      Next
                                      ' DISTINCT gives each PCode once, and only PCodes with data
                                      ' in this table are listed.
                                      For Each rec In WRDBProject.DB.GetRecordList($"SELECT DISTINCT PCode FROM {WRDBProject.FullTableName(WRDBTableName)}")
                                          Dim PCode As String = TestNull(rec(0), "")
                                          ' A PCode missing from the PCodes table, or with a null
                                          ' name, is shown under its own code.
                                          Dim ParmName As String = If(Names.ContainsKey(PCode), TestNull(Names(PCode)(1), PCode), PCode)
                                          If PCode = "" OrElse dictParameters.ContainsKey(PCode) Then Continue For
                                          ' The filter matches either the name or the code, so
                                          ' "temp" finds a parameter named "Water Temperature".
                                          If NameFilter.Trim = "" OrElse ParmName.ToUpper.Contains(NameFilter.Trim.ToUpper) OrElse PCode.ToUpper.Contains(NameFilter.Trim.ToUpper) Then
                                              dictParameters.Add(PCode, New clsParameter("", PCode, PCode, ParmName, If(Names.ContainsKey(PCode), TestNull(Names(PCode)(2), ""), ""), 0, StartDate, EndDate))
                                          End If
                                      Next
                                      Return True
                                  End Function)
        Catch ex As Exception
            LastException = ex
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Copies the data table's records for the selected stations, PCodes and dates.
    ''' </summary>
    Public Overrides Async Function GetResults() As Task(Of Boolean)
        Try
            Cancelled = False
            LastException = Nothing
            DataCount = 0
            lstData.Clear()
            ' If SetProgress returns False, the method stops before any query is run.
            If Not SetProgress("Getting results...") Then Return False
            Return Await Task.Run(Function()
                                      ' The whole table is read, and station, PCode and date
                                      ' filtering happen per row below.
                                      For Each rec In WRDBProject.DB.GetRecordList($"SELECT Station_ID, Date_Time, PCode, Result, RCode, CCode, LCode, SCode, Depth_M, Agency FROM {WRDBProject.FullTableName(WRDBTableName)}")
                                          Dim StationID As String = TestNull(rec(0), "")
                                          Dim PCode As String = TestNull(rec(2), "")
                                          If Not SelectedStations.Contains(StationID) OrElse Not SelectedParameters.Contains(PCode) OrElse Not IsDate(rec(1)) Then Continue For
                                          Dim dte As Date = CDate(rec(1))
                                          ' The time of day on both limits is ignored and the end
                                          ' day is included. For example, StartDate Jan 1 and
                                          ' EndDate Jan 31 keep everything from Jan 1 00:00 up to,
                                          ' but not including, Feb 1 00:00.
                                          If dte < StartDate.Date OrElse dte >= EndDate.Date.AddDays(1) Then Continue For
                                          lstData.Add(New clsDataRecord(StationID, dte, PCode, rec(3), rec(5), rec(4), Nothing, rec(8), rec(9), Nothing, Nothing, rec(6), rec(7)))
                                          ' DataCount counts only the records that passed the
                                          ' filters.
                                          DataCount += 1
                                      Next
                                      Return True
                                  End Function)
        Catch ex As Exception
            LastException = ex
            Return False
        End Try
    End Function

End Class
