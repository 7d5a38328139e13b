' Presents a BMD file, opened through clsBMD, as a clsData source. Initialize copies the segment
' names, variable names, units, value ranges and date span into the base-class lists. Read then
' returns one record per segment and time step, or only the active station's segment. GetDataTable
' builds tables for all data, for one station and variable, or for several stations. The two
' GetResults overloads aggregate one variable, or an X/Y pair as magnitude and direction, per
' station over a date range. _SegmentNum and _TimeNum form the cursor shared by Read, Rewind and
' ActiveStationID, so Rewind is needed before a second pass.
Imports System.IO


Public Class clsDataBMD
  Inherits clsData

  ''' <summary>
  ''' Index of the next time step Read will return; Rewind sets it to 0, and so does Read when it
  ''' moves on to the next segment.
  ''' </summary>
  Dim _TimeNum As Integer
  ''' <summary>
  ''' Segment that Read is on. It is set from a position in StationIDs, which is -1 when the ID is
  ''' not listed.
  ''' </summary>
  Dim _SegmentNum As Integer
  ''' <summary>
  ''' Created in Initialize, so every member that uses it depends on Initialize having run first.
  ''' </summary>
  Dim _BMD As clsBMD

  ''' <summary>
  ''' Passes straight through to the open BMD object, so it needs Initialize to have run.
  ''' </summary>
  Public Property InRam() As Boolean
    Get
      Return _BMD.InRam
    End Get
    Set(ByVal value As Boolean)
      _BMD.InRam = value
    End Set
  End Property

  Public Property BMD() As clsBMD
    Get
      Return _BMD
    End Get
    Set(ByVal value As clsBMD)
      _BMD = value
    End Set
  End Property

  Public Overrides Sub Initialize(ByVal _Filename As String)
    MyBase.Initialize(_Filename)

    mDataType = enumDataType.BMD

    ' The reader's settings are applied before any segment or variable metadata is copied below.
    _BMD = New clsBMD(_Filename, False, 1970, False, 0, 0, 0)
    With _BMD
      .InRam = False
      .BypassBoundsChecking = True

      ' A repeated segment name is listed only once, so after a duplicate the positions in
      ' mStationIDs no longer equal segment indices.
      For Each segname As String In .SegmentNames
        If Not mStationIDs.Contains(segname) Then
          mStationIDs.Add(segname)
        End If
      Next
      ' Two fixed columns come first, then one per variable, in the same order as the items Read
      ' produces.
      mFieldNames.Clear()
      mFieldNames.Add("Station_ID")
      mFieldNames.Add("Date_Time")

      ' Both arrays have NumVars + 2 slots and are indexed by field position, so variable i's
      ' range sits at i + 2 and slots 0 and 1 keep default values.
      ReDim mMinValue(.NumVars + 1)
      ReDim mMaxValue(.NumVars + 1)
      For i As Integer = 0 To .NumVars - 1
        ' Trailing null padding and blanks are stripped before the name is used as a PCode.
        Dim PCode As String = .VarName(i).Replace(vbNullChar, "").Trim
        Dim num As Integer = 0
        ' Repeated names get a counter appended to the text already built: a second "DO" becomes
        ' "DO1", and if "DO1" is also taken it becomes "DO12".
        While mPCodes.Contains(PCode)
          num = num + 1
          PCode &= CStr(num)
        End While
        mPCodes.Add(PCode)
        ' The unit is added in parentheses only when it is not blank, giving "DO (mg/L)" or plain
        ' "DO". mPCodes keeps the bare name.
        mFieldNames.Add(PCode & CStr(IIf(.VarUnits(i).Replace(vbNullChar, "").Trim = "", "", " (" & .VarUnits(i).Replace(vbNullChar, "").Trim & ")")))

        mMinValue(mFieldNames.Count - 1) = .VarMin(i)
        mMaxValue(mFieldNames.Count - 1) = .VarMax(i)
      Next

      ' The date span is taken from the first and last stored time steps.
      mMinDate = _BMD.Time(0)
      mMaxDate = _BMD.Time(_BMD.NumTimes - 1)

      _SegmentNum = 0

    End With

  End Sub

  Public Overrides Property ActiveStationID As String
    Get
      Return MyBase.ActiveStationID
    End Get
    Set(ByVal value As String)
      MyBase.ActiveStationID = value
      ' The cursor jumps to the station's position in StationIDs, so reading starts at that
      ' segment.
      _SegmentNum = StationIDs.IndexOf(value)
    End Set
  End Property

  Public Overrides Function Read() As Boolean

    Try

      ' The base class decides first whether another record may be read; its False ends reading.
      If MyBase.Read() = False Then
        Return False
      End If

      With _BMD
        ' Past the last time step, an active station ends the read because only its segment is
        ' wanted. Otherwise the cursor moves to time 0 of the next segment and stops after the
        ' last segment.
        If _TimeNum > .NumTimes - 1 Then
          If mActiveStationIDSet Then
            Return False
          End If
          _SegmentNum += 1
          _TimeNum = 0
          If _SegmentNum > .NumSegments - 1 Then
            Return False
          End If
        End If

        ' Items follow the field order: segment name, formatted time, then each variable's value
        ' as text.
        mItems.Clear()
        mItems.Add(.SegmentNames(_SegmentNum))
        mItems.Add(.Time(_TimeNum).ToString(MyDateTimeFormat))

        ' One call returns every variable's value for this segment and time step.
        Dim values() As Single = .Value(_SegmentNum, _TimeNum)
        For i As Integer = 0 To .NumVars - 1
          mItems.Add(CStr(values(i)))
        Next

        ' The cursor moves only after a record is built, so the next call returns the next time
        ' step.
        _TimeNum += 1
        Return True
      End With

    Catch ex As Exception
      ' A bare Throw rethrows the exception with its original stack trace.
      Throw
    End Try

  End Function

  Public Overrides Sub Rewind()
    MyBase.Rewind()
    _TimeNum = 0
    ' With an active station, the cursor returns to that station's segment rather than to the
    ' first one.
    If mActiveStationIDSet Then
      _SegmentNum = StationIDs.IndexOf(ActiveStationID)
    Else
      _SegmentNum = 0
    End If
  End Sub

  Public Overrides Function PercentComplete() As Double
    ' The record count is measured against every segment times every time step: with 10 steps and
    ' 5 segments, 25 records read gives 50.
    Return mRecordNum * 100 / (_BMD.NumTimes * _BMD.NumSegments)
  End Function

  Protected Overrides Sub GetMinMaxDates()
    mMinDate = _BMD.Time(0)
    mMaxDate = _BMD.Time(_BMD.NumTimes - 1)
  End Sub

  Public Function GetDataTable(ByVal prog As IProgress(Of clsProgress)) As DataTable

    ' Column 0 holds the segment name, column 1 the time as formatted text, and variable k goes to
    ' column k + 2.
    Dim dt As DataTable = SetupDataTable(enumDataTableColumns.All)

    With _BMD
      ' Rows are added per segment and time step, so the table holds NumSegments × NumTimes
      ' rows.
      For SegNum As Integer = 0 To .NumSegments - 1

          For TimeNum As Integer = 0 To .NumTimes - 1
            Dim newRow As DataRow = dt.NewRow()
            newRow.Item(0) = .SegmentName(SegNum)
            newRow.Item(1) = .Time(TimeNum).ToString(MyDateTimeFormat)
            For ColNum As Integer = 0 To .NumVars - 1
              newRow.Item(ColNum + 2) = .Value(ColNum, SegNum, TimeNum)
            Next

            dt.Rows.Add(newRow)
          Next

        ' Progress is reported once per segment rather than once per row.
        prog.Report(New clsProgress("Loading data...", SegNum, .NumSegments - 1, True))
      Next

    End With

    Return dt

  End Function

  Public Function GetDataTable(ByVal StationID As String, ByVal PCode As String, ByVal prog As IProgress(Of clsProgress)) As DataTable

    ' An unknown station or column throws an ApplicationException before any table is built.
    Dim SegNum As Integer = -1
    If mStationIDs.Contains(StationID) Then
      SegNum = mStationIDs.IndexOf(StationID)
    Else
      Throw New ApplicationException($"BMD file does not contain the station: {StationID}")
    End If

    Dim VarNum As Integer = -1
    If ContainsFieldName(PCode) Then
      ' The variable index comes from mPCodes, which Initialize fills in the file's variable
      ' order.
      VarNum = mPCodes.IndexOf(PCode)
    Else
      Throw New ApplicationException($"BMD file does not contain the column: {PCode}")
    End If

    ' Each row is the time step's Date followed by the single value, and progress is reported
    ' every time step.
    Dim dt As DataTable = MyBase.GetDataTable(StationID, PCode)

    With _BMD
      For TimeNum As Integer = 0 To .NumTimes - 1
        Dim value As Single = .Value(VarNum, SegNum, TimeNum)
        dt.Rows.Add(.Time(TimeNum), value)
        prog.Report(New clsProgress("Loading data...", TimeNum, .NumTimes - 1, True))
      Next
    End With

    Return dt

  End Function

  Public Function GetDataTable(ByVal StationIDs() As String, ByVal PCode As String, ByVal prog As IProgress(Of clsProgress)) As DataTable

    ' All station IDs are turned into segment indices first, so an unknown one throws before any
    ' row is added.
    Dim intStationArray(StationIDs.Length - 1) As Integer
    For i = 0 To StationIDs.Length - 1
      If mStationIDs.Contains(StationIDs(i)) Then
        intStationArray(i) = mStationIDs.IndexOf(StationIDs(i))
      Else
        Throw New ApplicationException($"BMD file does not contain the station: {StationIDs(i)}")
      End If
    Next

    Dim VarNum As Integer = -1
    If ContainsFieldName(PCode) Then
      VarNum = mPCodes.IndexOf(PCode)
    Else
      Throw New ApplicationException($"BMD file does not contain the column: {PCode}")
    End If

    Dim dt As DataTable = SetupDataTable(enumDataTableColumns.Station_Result)

    With _BMD
      For spot As Integer = 0 To .NumTimes - 1
        ' Each call returns a segment-by-variable grid for one time step. Rows come out grouped by
        ' time, then in the order the stations were given.
        Dim values(,) As Single = .Value(spot, False)
        Dim dtime As Date = .Time(spot)
        For j As Integer = 0 To intStationArray.Length - 1
          Dim value As Single = values(intStationArray(j), VarNum)
          dt.Rows.Add(StationIDs(j), dtime, value)
        Next
        prog.Report(New clsProgress("Loading data...", spot, .NumTimes - 1, True))
      Next
    End With

    Return dt

  End Function

  Public Overrides Function GetResults(ByVal StationIDList As List(Of String), ByVal LinkageType As enumLinkageType, ByVal PCode As String, ByVal MinDate As System.DateTime, ByVal MaxDate As System.DateTime, ByVal AggregateFunction As enumAggregateFunction, ByVal prog As IProgress(Of clsProgress)) As Dictionary(Of String, Single)

    ' The IJK lookup is rebuilt on every ParseIJK call. Only IDs that TryParseIJK accepts enter
    ' it, and the first station wins when two share an IJK.
    If LinkageType = enumLinkageType.ParseIJK Then
      dictIJK_StationID = New Dictionary(Of String, String)
      For Each StationID As String In mStationIDs
        Dim IJK As String = ""
        If TryParseIJK(StationID, IJK) Then
          If Not dictIJK_StationID.ContainsKey(IJK) Then
            dictIJK_StationID.Add(IJK, StationID)
          End If
        End If
      Next
    End If

    Dim VarNum As Integer = mPCodes.IndexOf(PCode)
    ' An unknown PCode returns Nothing rather than throwing.
    If VarNum = -1 Then Return Nothing

    If MaxDate < MinDate Then Throw New ApplicationException("BMD requested dates are invalid")
    Dim dict As New Dictionary(Of String, Single)

    With _BMD

      ' The end index is one less than TimeIndex gives for MaxDate, but never below the start.
      ' With start 3 and a MaxDate index of 8, steps 3 to 7 are used; with a MaxDate index of 3,
      ' only step 3 is used.
      Dim StartTimeNum As Integer = .TimeIndex(MinDate)
      Dim EndTimeNum As Integer = Math.Max(StartTimeNum, .TimeIndex(MaxDate) - 1)

      ' When the request covers the whole date span, the per-segment extremes stored in the file
      ' answer it without reading values. Functions in this range other than Max, Min and Num
      ' leave -1.
      If MinDate <= mMinDate And MaxDate >= mMaxDate And AggregateFunction <= enumAggregateFunction.Max Then

        For Each StationID As String In StationIDList
          Dim SegNum As Integer
          If LinkageType = enumLinkageType.SegmentNum Then
            ' Station IDs here are 1-based segment numbers: "3" maps to segment 2, and non-numeric
            ' text gives Val 0 and so -1.
            SegNum = Val(StationID) - 1
          ElseIf LinkageType = enumLinkageType.ParseIJK Then
            Dim StationID_full As String = ""
            If dictIJK_StationID.TryGetValue(StationID, StationID_full) Then
              SegNum = .SegmentIndex(StationID_full)
            Else
              SegNum = -1
            End If
          Else
            SegNum = .SegmentIndex(StationID)
          End If
          Dim value As Single = -1
          If SegNum <> -1 AndAlso SegNum >= 0 AndAlso SegNum <= .NumSegments - 1 Then
            Select Case AggregateFunction
              Case enumAggregateFunction.Max
                value = .VarSegMax(VarNum, SegNum)
              Case enumAggregateFunction.Min
                value = .VarSegMin(VarNum, SegNum)
              Case enumAggregateFunction.Num
                value = .NumTimes
            End Select
          End If
          ' Add throws if StationIDList holds the same ID twice.
          dict.Add(StationID, value)
        Next

      ElseIf AggregateFunction = enumAggregateFunction.Num Then

        For Each StationID As String In StationIDList
          ' The count comes from the index difference and reads no values; -1 marks a station
          ' that matched no segment.
          Dim SegNum As Integer = .SegmentIndex(StationID)
          If LinkageType = enumLinkageType.SegmentNum Then SegNum = Val(StationID) - 1
          If LinkageType = enumLinkageType.ParseIJK Then SegNum = If(dictIJK_StationID.ContainsKey(StationID), .SegmentIndex(dictIJK_StationID(StationID)), -1)
          dict.Add(StationID, If(SegNum >= 0 AndAlso SegNum <= .NumSegments - 1, EndTimeNum - StartTimeNum + 1, -1))
        Next

      Else

        ' Each station's values over the chosen steps are collected here and aggregated after the
        ' time loop.
        Dim dictValues As New Dictionary(Of String, List(Of Double))

        For TimeNum As Integer = StartTimeNum To EndTimeNum
          ' One grid per time step is read and shared by every station. The second argument is
          ' True only on the first step.
          Dim values(,) As Single = .Value(TimeNum, TimeNum = StartTimeNum)

          For Each StationID As String In StationIDList

            ' Lists are created on the first step, which always runs because EndTimeNum is never
            ' below StartTimeNum.
            If TimeNum = StartTimeNum Then
              dictValues.Add(StationID, New List(Of Double))
            End If

            Dim SegNum As Integer
            If LinkageType = enumLinkageType.SegmentNum Then
              ' Unlike Val in the first path, CDbl throws on a non-numeric station ID.
              SegNum = CDbl(StationID) - 1
            ElseIf LinkageType = enumLinkageType.ParseIJK Then
              Dim StationID_full As String = ""
              If dictIJK_StationID.TryGetValue(StationID, StationID_full) Then
                SegNum = .SegmentIndex(StationID_full)
              Else
                SegNum = -1
              End If
            Else
              SegNum = .SegmentIndex(StationID)
            End If

            If SegNum <> -1 AndAlso SegNum >= 0 AndAlso SegNum <= .NumSegments - 1 Then
              Dim value As Single = values(SegNum, VarNum)
              dictValues(StationID).Add(value)
            End If
          Next
        Next

        For Each StationID As String In dictValues.Keys
          ' A station that matched no segment gets -1 whatever the aggregate function is.
          If LinkageType = enumLinkageType.SegmentNum AndAlso dictValues(StationID).Count = 0 Then
            dict(StationID) = -1
          ElseIf LinkageType = enumLinkageType.ParseIJK AndAlso Not dictIJK_StationID.ContainsKey(StationID) Then
            dict(StationID) = -1
          ElseIf LinkageType = enumLinkageType.StationID AndAlso .SegmentIndex(StationID) = -1 Then
            dict(StationID) = -1
          Else
            Dim value As Double = -1
            Dim AggCount As Double = 0
            ' The extremes start at the Double limits so that the first value replaces them.
            Dim MinVal As Double = Double.MaxValue
            Dim MaxVal As Double = Double.MinValue
            Dim LogSum As Double = 0
            Dim LogCount As Integer = 0
            Dim Pcts(18) As Double
            Select Case AggregateFunction
              Case enumAggregateFunction.Min, enumAggregateFunction.Max, enumAggregateFunction.Mean
                For Each val As Double In dictValues(StationID)
                  AggCount += val
                  MinVal = Math.Min(MinVal, val)
                  MaxVal = Math.Max(MaxVal, val)
                Next
              Case enumAggregateFunction.Geomean
                For Each val As Double In dictValues(StationID)
                  ' Only positive values enter the geometric mean. Values 2 and 8 give exp((ln 2 +
                  ' ln 8) / 2) = 4, and with no positive value the result stays -1.
                  If val > 0 Then
                    LogCount += 1
                    LogSum += Math.Log(val)
                  End If
                Next
              Case enumAggregateFunction.Num
                'Do nothing
              Case Else
                ' CalcStats fills Pcts, which the cases below read by position.
                CalcStats(dictValues(StationID).ToArray, Pcts)
            End Select

            Select Case AggregateFunction
              Case enumAggregateFunction.Num : value = dictValues(StationID).Count
              Case enumAggregateFunction.Min : value = MinVal
              Case enumAggregateFunction.Max : value = MaxVal
              Case enumAggregateFunction.Mean
                If dictValues(StationID).Count > 0 Then
                  value = AggCount / dictValues(StationID).Count
                End If
              Case enumAggregateFunction.Geomean
                If LogCount > 0 Then
                  value = Math.Exp(LogSum / LogCount)
                End If
              ' As read here, Pcts index k holds the (k + 1) × 5 percentile: 0 is 5%, 9 is the
              ' median and 18 is 95%.
              Case enumAggregateFunction.Median : value = Pcts(9)
              Case enumAggregateFunction.Pct5 : value = Pcts(0)
              Case enumAggregateFunction.Pct10 : value = Pcts(1)
              Case enumAggregateFunction.Pct25 : value = Pcts(4)
              Case enumAggregateFunction.Pct75 : value = Pcts(14)
              Case enumAggregateFunction.Pct90 : value = Pcts(17)
              Case enumAggregateFunction.Pct95 : value = Pcts(18)
            End Select
            dict(StationID) = value
          End If
        Next
      End If
    End With

    Return dict

  End Function

  Public Overrides Function GetResults(ByVal StationIDList As List(Of String), ByVal PCodeX As String, ByVal PCodeY As String, ByVal MinDate As System.DateTime, ByVal MaxDate As System.DateTime, ByVal AggregateFunction As enumAggregateFunction) As Dictionary(Of String, Tuple(Of Single, Single))

    Dim VarNumX As Integer = mPCodes.IndexOf(PCodeX)
    Dim VarNumY As Integer = mPCodes.IndexOf(PCodeY)
    ' Unlike the single-variable overload, unknown PCodes throw here.
    If VarNumX = -1 Or VarNumY = -1 Then Throw New ApplicationException($"PCodes were not recognized: {PCodeX}, {PCodeY}")

    If MaxDate < MinDate Then Throw New ApplicationException("BMD requested dates are invalid")
    Dim dict As New Dictionary(Of String, Tuple(Of Single, Single))

    With _BMD

      ' If every ID is numeric, all are treated as 1-based segment numbers; otherwise all are
      ' looked up by name.
      Dim AllNumeric As Boolean = True
      For Each StationID As String In StationIDList
        If Not IsNumeric(StationID) Then
          AllNumeric = False
          Exit For
        End If
      Next

      Dim StartTimeNum As Integer = .TimeIndex(MinDate)
      Dim EndTimeNum As Integer = Math.Max(StartTimeNum, .TimeIndex(MaxDate) - 1)

      ' This path uses the precomputed per-segment extremes of X and Y. Each is taken on its
      ' own, so the X and Y paired here need not come from the same time step; Max and Min
      ' therefore go through the time steps, as a date range does.
      If MinDate <= mMinDate And MaxDate >= mMaxDate And AggregateFunction <> enumAggregateFunction.Mean And AggregateFunction <> enumAggregateFunction.Max And AggregateFunction <> enumAggregateFunction.Min Then

        For Each StationID As String In StationIDList
          Dim SegNum As Integer
          If AllNumeric Then
            SegNum = Val(StationID) - 1
          Else
            SegNum = .SegmentIndex(StationID)
          End If
          Dim value1 As Single = -1
          Dim value2 As Single = -1
          If SegNum <> -1 AndAlso SegNum >= 0 AndAlso SegNum <= .NumSegments - 1 Then
            Select Case AggregateFunction
              Case enumAggregateFunction.Max
                ' Magnitude is the length of the (X, Y) vector, and direction is Atan2(Y, X) in
                ' radians.
                value1 = Math.Sqrt((.VarSegMax(VarNumX, SegNum) ^ 2) + (.VarSegMax(VarNumY, SegNum) ^ 2))
                value2 = Math.Atan2(.VarSegMax(VarNumY, SegNum), .VarSegMax(VarNumX, SegNum))
              Case enumAggregateFunction.Min
                value1 = Math.Sqrt((.VarSegMin(VarNumX, SegNum) ^ 2) + (.VarSegMin(VarNumY, SegNum) ^ 2))
                value2 = Math.Atan2(.VarSegMin(VarNumY, SegNum), .VarSegMin(VarNumX, SegNum))
              Case enumAggregateFunction.Num
                value1 = .NumTimes
                value2 = 0
            End Select
          End If
          dict.Add(StationID, New Tuple(Of Single, Single)(value1, value2))
        Next

      ElseIf AggregateFunction = enumAggregateFunction.Num Then

        For Each StationID As String In StationIDList
          Dim SegNum As Integer = If(AllNumeric, CInt(Val(StationID) - 1), .SegmentIndex(StationID))
          ' Num gives the step count with direction 0, or (-1, -1) for an unmatched station.
          dict.Add(StationID, If(SegNum >= 0 AndAlso SegNum <= .NumSegments - 1, New Tuple(Of Single, Single)(EndTimeNum - StartTimeNum + 1, 0), New Tuple(Of Single, Single)(-1, -1)))
        Next

      Else

        For TimeNum As Integer = StartTimeNum To EndTimeNum
          Dim values(,) As Single = .Value(TimeNum, TimeNum = StartTimeNum)

          For Each StationID As String In StationIDList
            Dim SegNum As Integer

            If TimeNum = StartTimeNum Then
              ' Results are seeded on the first step: Min at Single.MaxValue and Max at
              ' Single.MinValue, so any real magnitude replaces them. Mean starts at zero sums.
              ' Other functions add nothing, so those stations are absent from the result.
              Select Case AggregateFunction
                Case enumAggregateFunction.Min
                  dict.Add(StationID, New Tuple(Of Single, Single)(Single.MaxValue, 0))
                Case enumAggregateFunction.Max
                  dict.Add(StationID, New Tuple(Of Single, Single)(Single.MinValue, 0))
                Case enumAggregateFunction.Mean
                  dict.Add(StationID, New Tuple(Of Single, Single)(0, 0))
              End Select
            End If

            If AllNumeric Then
              SegNum = CDbl(StationID) - 1
            Else
              SegNum = .SegmentIndex(StationID)
            End If

            If SegNum <> -1 AndAlso SegNum >= 0 AndAlso SegNum <= .NumSegments - 1 Then
              Dim valueX As Single = values(SegNum, VarNumX)
              Dim valueY As Single = values(SegNum, VarNumY)
              Dim value As Single = Math.Sqrt(valueX * valueX + valueY * valueY)
              Dim dir As Single = Math.Atan2(valueY, valueX)
              Select Case AggregateFunction
                Case enumAggregateFunction.Min
                  ' Min and Max keep the direction from the step whose magnitude won.
                  If value < dict(StationID).Item1 Then dict(StationID) = New Tuple(Of Single, Single)(value, dir)
                Case enumAggregateFunction.Max
                  If value > dict(StationID).Item1 Then dict(StationID) = New Tuple(Of Single, Single)(value, dir)
                Case enumAggregateFunction.Mean
                  ' For Mean, the X and Y components are summed separately in Item1 and Item2
                  ' rather than summing magnitudes.
                  dict(StationID) = New Tuple(Of Single, Single)(dict(StationID).Item1 + valueX, dict(StationID).Item2 + valueY)
              End Select
            End If
          Next
        Next

        ' Stations that matched no segment are overwritten with (-1, -1), which also replaces
        ' their untouched seed values.
        For Each StationID As String In StationIDList
          If dict.ContainsKey(StationID) Then
            If AllNumeric AndAlso (CInt(Val(StationID) - 1) < 0 OrElse CInt(Val(StationID) - 1) > .NumSegments - 1) Then
              dict(StationID) = New Tuple(Of Single, Single)(-1, -1)
            ElseIf Not AllNumeric AndAlso .SegmentIndex(StationID) = -1 Then
              dict(StationID) = New Tuple(Of Single, Single)(-1, -1)
            ElseIf AggregateFunction = enumAggregateFunction.Mean Then
              Dim x As Single = dict(StationID).Item1
              Dim y As Single = dict(StationID).Item2
              ' The summed vector is divided by the step count. X values 3 and -3 with Y 4 and 4
              ' sum to (0, 8), which gives magnitude 4 and direction π/2.
              Dim value As Single = Math.Sqrt(x * x + y * y) / (EndTimeNum - StartTimeNum + 1)
              Dim dir As Single = Math.Atan2(y, x)
              dict(StationID) = New Tuple(Of Single, Single)(value, dir)
            End If
          End If
        Next

      End If
    End With

    Return dict

  End Function

  Public Overrides Function Dates() As List(Of Date)
    ' The function name serves as the result variable, filled from every stored time in the file.
    Dates = New List(Of Date)
    Dates.AddRange(BMD.Times)
  End Function

  Public Overrides Sub Close()
    ' The base reader is closed first, then the BMD file.
    MyBase.Close()
    _BMD.Close()
  End Sub

End Class
