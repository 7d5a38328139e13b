Imports System.ComponentModel
Imports System.Threading
Imports WRDB.Data

<DefaultProperty("StationID")>
Friend Class clsSeriesWidthProfile
    Inherits clsSeries

#Region "Constructor"

    Friend Sub New(ByRef Zed As ZedGraph.ZedGraphControl)

        MyBase.New(Zed, modGraph.enumGraphType.Width)
        MyBase.SymbolFill = True

    End Sub

#End Region

#Region "Public Members"

    <DisplayName("8a. Date-Time"), CategoryAttribute("(Data)"),
     Description("Date-time value associated with profile series (read-only)")>
    <[ReadOnly](True)>
    Public ReadOnly Property DateTime_PR As String
        Get
            Return MyBase.DateTime
        End Get
    End Property

    Public Overrides Property LineType As clsSeries.enumLineType
        Get
            Return MyBase.LineType
        End Get
        Set(value As clsSeries.enumLineType)
            ' Measured profiles show symbols only. A connecting line is kept only for calculated
            ' series or BMD tables.
            If Me.IsCalc = True Or (Me.Table IsNot Nothing AndAlso Me.Table.IsBMD) Then
                MyBase.LineType = value
            Else
                MyBase.LineType = enumLineType.None
            End If

        End Set
    End Property

    Public Overrides Property SymbolType As clsSeries.enumSymbolType
        Get
            Return MyBase.SymbolType
        End Get
        Set(value As clsSeries.enumSymbolType)
            ' Because those profiles have no line, a None symbol would hide every point, so it
            ' falls back to Circle.
            If value = enumSymbolType.None And Not (Me.IsCalc = True Or
                (Me.Table IsNot Nothing AndAlso Me.Table.IsBMD)) Then
                MyBase.SymbolType = enumSymbolType.Circle
            Else
                MyBase.SymbolType = value
            End If
        End Set
    End Property


    <DisplayName("8b. Time Window"), CategoryAttribute("(Data)"),
     Description("Time window associated with profile series (read-only)")>
    <[ReadOnly](True)>
    Public ReadOnly Property TimeWindow_PR As modGraph.enumTimeWindow
        Get
            Return MyBase.TimeWindow
        End Get
    End Property

#End Region

#Region "Friend Members"


#End Region

#Region "Private Methods"

    ''' <summary>
    ''' Averages the Y values of points that share an X and appends one point per X to crv in
    ''' ascending X order. For example, (10,2), (10,4), (20,5) gives (10,3), (20,5). crv is not
    ''' cleared first.
    ''' </summary>
    Private Sub ComputeProfile(ByRef crv As ZedGraph.LineItem)

        Dim ZC As ZedGraph.LineItem = Me.ZedCurve

        Dim SortedArray As New SortedDictionary(Of Double, Double)
        Dim ItemCount As New SortedDictionary(Of Double, Int32)
        For i As Integer = 0 To ZC.NPts - 1
            Dim Pt As ZedGraph.PointPair = ZC.Points(i)
            If SortedArray.ContainsKey(Pt.X) = False Then
                SortedArray.Add(Pt.X, 0)
                ItemCount.Add(Pt.X, 0)
            End If
            SortedArray(Pt.X) += Pt.Y
            ItemCount(Pt.X) += 1
            Pt = Nothing
        Next

        For Each Key As Double In SortedArray.Keys
            crv.AddPoint(Key, SortedArray(Key) / ItemCount(Key))
        Next

        ZC = Nothing

    End Sub

#End Region

#Region "Friend Methods/Functions"

    Friend Overrides Sub GetDefaultLabel()

        Me.Label = String.Format("{0} at {1}", _StationID, _DateTime.ToString(MyDateTimeFormat))
        Me.AutoLabel = True

    End Sub

    Friend Overrides Async Function GetData(ct As CancellationToken) As System.Threading.Tasks.Task(Of Boolean)

        'Retrieves data from the data source based on this series definition.
        'Returns False if was not able to retrieve data.

        'Calculated data - don't read from database.
        If IsCalc Then Return False

        ' Returns False without reading while loading is suspended, so the reload flag is left as
        ' it is.
        If SuspendGetData Then Return False

        'We use the Table class here to abstract data calculations across different data formats.
        Select Case Table.TableType
            Case clsTable.enumTableType.BMD, clsTable.enumTableType.BMD2 'Needs to be here so that the Reopen method below will not
                'cause a generic exception!
                'No way currently to reopen individual profile -
                'all rows returned in clsTable... have to change (will skip for now).
                Return False

        End Select

        Await MyBase.GetData(ct)

        'Only load data if this series is tied to a parameter.
        If _PCode <> "" Then

            ' Cleared before reloading so repeated calls do not pile up points.
            ZedCurve.Clear()

            Dim ProfileDate1, ProfileDate2 As Date
            GetMinMaxDate(ProfileDate1, ProfileDate2)

            'Stats for the series.
            Dim SumY As Single = 0
            ' These start at the opposite extremes so the first point sets both min and max. If no
            ' point arrives, they are reset to zero below.
            Dim MinY As Single = Single.MaxValue
            Dim MaxY As Single = Single.MinValue
            Dim MinX As Single = Single.MaxValue
            Dim MaxX As Single = Single.MinValue

            ' Keyed by position, so points come out in ascending width order whatever order the
            ' source returns them in.
            Dim LSPoints As New SortedList(Of Single, Single)

            Select Case Table.TableType
                Case clsTable.enumTableType.BMD
                    If Table.KeepFileOpen = False Then Table.dsBMD.Reopen()
                    Try

                    Dim Moments() As Date = Table.dsBMD.Times
                    ' The requested time may sit up to one second outside the file's first and
                    ' last moments and still be read.
                    If _DateTime >= Moments(0).AddSeconds(-1) AndAlso _DateTime <= Moments(Moments.Length - 1).AddSeconds(1) Then
                        'Found the moment in the file.

                        Dim ConcArray() As Single
                        ConcArray = Table.dsBMD.Conc(_PCode, _DateTime)

                        For Seg As Integer = 0 To Table.dsBMD.NumSegments - 1
                            ct.ThrowIfCancellationRequested()
                            Dim SegName As String = Table.dsBMD.SegmentName(Seg)
                            If Table.StationSupport.ContainsKey(SegName) = True Then
                                Dim RM As Double = Table.StationSupport(SegName).RiverMile
                                Dim Value As Double = ConcArray(Seg)
                                If _StationID = "All Branches" OrElse
                               (_StationID = Table.StationSupport(SegName).BranchID AndAlso Double.IsNaN(RM) = False AndAlso Double.IsNaN(Value) = False) Then
                                    'The "if" statement above allows data to be plotted if we've selected a specific branch and we have a valid river mile measurement
                                    'from the data file (a NaN value will cause 'ConcArray' not to equal the incoming concentration) from the data file.
                                    'In theory, you shouldn't have no river mile (at least currently), but if you do and you're selecting "All Branches",
                                    'then data will be plotted anyway, but with "NaN" for the RM value, effectively placing it off the graph to the left
                                    '(or at least this is the case when reading directly from the data file - not so
                                    'when we have saved project files, namely, these values show up as "0").
                                    If LSPoints.ContainsKey(CSng(RM)) = False Then
                                        ' When two segments share a river mile, the later
                                        ' segment's value replaces the earlier one.
                                        LSPoints.Add(CSng(RM), CSng(Value))
                                    Else
                                        LSPoints(CSng(RM)) = CSng(Value)
                                    End If

                                End If

                            End If

                        Next

                    End If

                    Finally
                        If Table.dsBMD.KeepFileOpen = False Then Table.dsBMD.Close()
                    End Try

                Case clsTable.enumTableType.BMD2
                    If Table.KeepFileOpen = False Then Table.dsBMD2.Reopen()
                    Try

                    Dim Moments() As Date = Table.dsBMD2.Moments.ToArray
                    If _DateTime >= Moments(0).AddSeconds(-1) AndAlso _DateTime <= Moments(Moments.Length - 1).AddSeconds(1) Then
                        'Found the moment in the file.

                        Dim ConcArray(,) As Single = Table.dsBMD2.DataAtTime(Table.dsBMD2.MomentIndex(_DateTime))
                        Dim ParamIndex As Integer = Table.dsBMD2.VariableIndex(_PCode)

                        For Seg As Integer = 0 To Table.dsBMD2.NumSegments - 1
                            ct.ThrowIfCancellationRequested()
                            Dim SegName As String = Table.dsBMD2.SegmentName(Seg)
                            If Table.StationSupport.ContainsKey(SegName) = True Then
                                If _StationID = "All Branches" OrElse
                               (_StationID = Table.StationSupport(SegName).BranchID AndAlso Double.IsNaN(Table.StationSupport(SegName).RiverMile) = False) Then
                                    'The "if" statement above allows data to be plotted if we've selected a specific branch and we have a valid river mile measurement
                                    'from the data file (a NaN value will cause 'ConcArray' not to equal the incoming concentration) from the data file.
                                    'In theory, you shouldn't have no river mile (at least currently), but if you do and you're selecting "All Branches",
                                    'then data will be plotted anyway, but with "NaN" for the RM value, effectively placing it off the graph to the left
                                    '(or at least this is the case when reading directly from the data file - not so
                                    'when we have saved project files, namely, these values show up as "0").
                                    If Single.IsNaN(ConcArray(ParamIndex, Seg)) = False Then
                                        LSPoints(CSng(Table.StationSupport(SegName).RiverMile)) = ConcArray(ParamIndex, Seg)
                                    End If
                                End If

                            End If

                        Next

                    End If

                    Finally
                        If Table.KeepFileOpen = False Then Table.dsBMD2.Close()
                    End Try

                Case Else

                    'Query non-BMD data tables.
                    Dim SQL As String = String.Format("SELECT LEW_Pct,RCode,Result FROM {0} WHERE Station_ID='{1}' AND PCode='{2}' AND LEW_Pct IS NOT NULL AND Date_Time BETWEEN {3} and {4} ORDER BY LEW_Pct",
                            Table.WRDBProject.DB.AddBrackets(Table.TableName), Replace(_StationID, "'", "''"), Replace(_PCode, "'", "''"), Table.WRDBProject.DB.SQLDateTime(ProfileDate1), Table.WRDBProject.DB.SQLDateTime(ProfileDate2))
                    For Each V As Object() In Await Table.WRDBProject.DB.GetRecordListAsync(SQL)
                        'One thing here: points might come in with same LEW percent.
                        ct.ThrowIfCancellationRequested()
                        Dim LEW_Pct As Double = CDbl(V(0))
                        Dim Result As Double = 0.0
                        ' Rows for which GetResult returns False are left off the plot and out of
                        ' the stats.
                        If Table.GetResult(_StationID, _PCode, _DateTime, V(1), V(2), Result) = True Then
                            ' Keys in a SortedList must be unique, so each repeat of a width is
                            ' nudged to the next representable Single above it until it is free.
                            ' For example, three results at 50.0 are stored at 50.0, about
                            ' 50.0000038 and about 50.0000076, so all three stay separate points.
                            Do Until LSPoints.ContainsKey(CSng(LEW_Pct)) = False
                                'Don't want duplicate points (sorted list cannot handle this),
                                'so we will "tweak" the LEW_Pct a little bit such that they end up being separate
                                'points on the plot.
                                LEW_Pct = BitConverter.ToSingle(BitConverter.GetBytes(BitConverter.ToInt32(BitConverter.GetBytes(CSng(LEW_Pct)), 0) + 1), 0)
                            Loop
                            LSPoints.Add(CSng(LEW_Pct), CSng(Result))

                        End If

                    Next

            End Select

            For Each V As KeyValuePair(Of Single, Single) In LSPoints
                ' Cancelling throws an exception here rather than returning False.
                ct.ThrowIfCancellationRequested()
                ZedCurve.AddPoint(V.Key, V.Value)
                SumY += V.Value
                MinY = Math.Min(MinY, V.Value)
                MaxY = Math.Max(MaxY, V.Value)
                MinX = Math.Min(MinX, V.Key)
                MaxX = Math.Max(MaxX, V.Key)

            Next

            If ZedCurve.NPts = 0 Then
                'No points, so make sure min/max are set to zero
                MinX = 0
                MaxX = 0
                MinY = 0
                MaxY = 0
            End If

            ' Dividing by Max(NPts, 1) keeps an empty profile at 0 rather than dividing by zero.
            ' For example, 3 exceedances over 12 points shows 25.0%. The non-calc, non-detect and
            ' exceed counts come from Table, not from this loop.
            StatsText = String.Format("Station: {0}\nPCode: {1}\nDate: {2}\nCount: {3}\nNon-Calc: {4}\nNon-Det: {5}\nExceed: {6} ({7:N1}%)\nMin Width: {8:N2}\nMax Width: {9:N2}\nMin Value: {10:N3}\nMax Value: {11:N3}\nMean Value: {12:N3}",
                _StationID, _PCode, _DateTime.ToString(MyDateTimeFormat), ZedCurve.NPts, Table.NumNonCalc, Table.NumNonDetect, Table.NumExceed, Table.NumExceed * 100.0 / Math.Max(ZedCurve.NPts, 1), MinX, MaxX, MinY, MaxY, SumY / Math.Max(ZedCurve.NPts, 1))

        End If

        ' This is cleared even when no PCode is set and nothing was loaded.
        _NeedsReload = False

        Return True

    End Function

#End Region

End Class
