' Downloads USGS NWIS instantaneous-value data for the selected stations and parameters and turns
' it into data records, reusing the NWIS daily-value class it inherits from. The constructor sets
' the overridden site code and IV flag. GetResults then checks the selections, builds a
' tab-delimited RDB query, enforces the 120-day limit, awaits the download and filters its rows
' into lstData, counting each one added. Failures go to LastException and return False.
Option Compare Text

Imports WRDB.Data
Imports System.Threading.Tasks

Public Class clsNwisIV
    Inherits clsNwisDv


    ''' <summary>
    ''' The overridden SiteCode and isIV are set here, so they hold "iv" and True from construction
    ''' on.
    ''' </summary>
    Sub New()
        Me.SiteCode = "iv"
        Me.isIV = True
    End Sub

    Protected Overrides Property SiteCode As Object

    Protected Overrides Property isIV As Object

    Public Overrides ReadOnly Property Description As String
        Get
            Return "The USGS NWIS (U.S. Geological Survey National Water Information System) provides native access to USGS real-time instantaneous value data within the last 120 days. For more information about NWIS, see the NWIS home page at http://waterdata.usgs.gov/nwis."
        End Get
    End Property

    Public Overrides ReadOnly Property URL As String
        Get
            Return "https://waterdata.usgs.gov/nwis"
        End Get
    End Property

    Public Overrides Async Function GetResults() As Task(Of Boolean)

        Try
            Me.Cancelled = False
            Me.LastException = Nothing

            ' Both counts are always evaluated here. An empty selection warns and returns before
            ' lstData is cleared, so earlier results remain.
            If Me.SelectedStations.Count = 0 Or
               Me.SelectedParameters.Count = 0 Then
                WarningMsg("You must select one or more station and parameter.", "", Nothing, False, "WRDB Warning")
                Return False
            Else
                Me.DataCount = 0
                Me.lstData.Clear()
            End If

            Dim i As Integer = 0, iTotal As Integer = Me.SelectedStations.Count * Me.SelectedParameters.Count
            Dim sStations As String = "", sParams As String = "", sResp As String

            ' With more than 100 stations, a bounding box replaces the site list. Min/Max make the
            ' order of corners irrelevant: Left -84 and Right -85 give a west edge of -85 and an
            ' east edge of -84.
            If Me.SelectedStations.Count > 100 Then
                WarningMsg("Because more than 100 stations have been selected, all stations in your area of interest are being retrieved.", "", Nothing, False, "WRDB Warning")
                With Me.AreaOfInterest
                    sStations = String.Format("bbox={0},{1},{2},{3}", Math.Min(.Left, .Right), Math.Min(.Bottom, .Top), Math.Max(.Left, .Right), Math.Max(.Bottom, .Top))
                End With
            Else
                For Each s As String In Me.SelectedStations
                    ' This builds a comma list, so stations A and B give "sites=A,B".
                    sStations &= IIf(sStations = "", "", ",") & s
                Next

                sStations = "sites=" & sStations
            End If

            ' With more than 100 parameters, sParams stays empty, so the query carries no
            ' parameterCd filter.
            If Me.SelectedParameters.Count > 100 Then
                WarningMsg("Because more than 100 parameters have been selected, all parameters are being retrieved.", "", Nothing, False, "WRDB Warning")
            Else
                For Each p As String In Me.SelectedParameters
                    sParams &= IIf(sParams = "", "", ",") & p
                Next
                sParams = "parameterCd=" & sParams
            End If

            ' Days is truncated to whole days, so a start 120.9 days back passes. EndDate is not
            ' checked.
            Dim d As TimeSpan = Now.Subtract(Me.StartDate)
            If d.Days > 120 Then
                Me.LastException = New Exception("You can only retrieve data up to 120 days old.")
                Return False
            End If

            If Me.SetProgress(i, iTotal, "Getting results...") = False Then Return False

            ' The dates are sent as yyyy-MM-dd, so any time of day is dropped.
            sResp = String.Format(String.Format("https://waterservices.usgs.gov/nwis/iv/?format=rdb&{0}&StartDT={1}&endDT={2}&{3}", sStations, Me.StartDate.ToString("yyyy-MM-dd"), Me.EndDate.ToString("yyyy-MM-dd"), sParams))

            Dim dt As System.Data.DataTable = Nothing

            dt = Await Me.DownloadDataTable(sResp)
            ' A Nothing table returns False without setting LastException here.
            If dt Is Nothing Then
                Return False
            End If

            Dim ERgx As String = ""
            Dim NCODE As String = ""

            For Each dr In dt.Rows
                Dim Agency As String = dr("Agency")
                Dim StationId As String = dr("StationID")
                Dim Parameter As String = dr("PCode")
                Dim dDate As Date = Nothing

                ' A value that does not parse leaves dDate at Nothing, which the check below
                ' rejects.
                If IsDate(dr("DateTime")) Then
                    dDate = dr("DateTime")
                End If

                ' A null result becomes Single.MinValue, which is used as a no-value marker.
                Dim FLOW As Single = TestNull(dr("Result"), Single.MinValue)

                ' Remark codes are mapped by case-sensitive replacement: "lt" and "nd" become "<",
                ' "gt" becomes ">", "nc" is removed and "pnq" becomes "P".
                Dim RCode As String = dr("RCode").Replace("lt", "<").Replace("gt", ">").Replace("nc", "").Replace("nd", "<").Replace("pnq", "P")

                Dim SCode As String = TestNull(dr("SCode"), "")

                If StationId <> "" AndAlso dDate <> Nothing AndAlso Parameter <> "" Then
                    ' A row with no value is still kept if it has a remark. For example, a null
                    ' result with "nd" is stored as "<" with value Single.MinValue.
                    If FLOW <> Single.MinValue OrElse RCode <> "" Then

                        Me.lstData.Add(New WRDB.Data.clsDataRecord(StationId, dDate, Parameter, FLOW, ERgx,
                                                                   RCode, Nothing, Nothing, Agency, Nothing,
                                                                   Nothing, Nothing, SCode, NCODE, Nothing,
                                                                   Nothing, Nothing,
                                                                   Nothing, Nothing, Nothing, Nothing, Nothing))
                        Me.DataCount += 1


                    End If
                End If

            Next

            Return True

        Catch ex As Exception
            Me.LastException = ex
            Return False
        End Try

    End Function

End Class
