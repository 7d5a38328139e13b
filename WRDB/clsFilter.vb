' Thins a time series. Each point goes to FilterValue in time order, which decides whether a point
' should be kept, and LastFilterValue returns the latest input point held back. State carries
' across calls: an anchor (the last kept point), the previous input point and its slope, a buffer
' of points since the anchor, and a running count and sum. The mean of those turns every change
' into a percentage.
Imports WRDB.Data.modCommon
Friend Class clsFilter
	Private Reason As enumReason
	Private ReadOnly _Deviation As Single, _dSlope As Single, _dTMax As Single, _dTMin As Single, _dValue As Single
	Private _LastFilterValue As Single
	Private _LastFilterDateTime As DateTime
	Private _LastSlope As Single
	Private _LastValue As Single
	Private _LastDateTime As DateTime
	Private ReadOnly _lstPoints As List(Of clsPoint)
	Private _NumValues As Integer
	Private _SumValues As Single

	''' <summary>
	''' Sets only the deviation limit. The four change thresholds stay zero, so any point later in
	''' time passes the trigger test and the deviation check alone decides.
	''' </summary>
	Friend Sub New(ByVal Deviation As Single)
		_lstPoints = New List(Of clsPoint)
		_Deviation = Deviation
		_NumValues = 0
		_SumValues = 0
	End Sub
	''' <summary>
	''' Sets the change thresholds but leaves _Deviation at zero, so once a trigger fires any
	''' positive deviation keeps a point.
	''' </summary>
	Friend Sub New(ByVal dValue As Single, ByVal dSlope As Single, ByVal dTMin As Single, ByVal dTMax As Single)
		_lstPoints = New List(Of clsPoint)
		_dValue = dValue
		_dSlope = dSlope
		_dTMin = dTMin
		_dTMax = dTMax
		_NumValues = 0
		_SumValues = 0
	End Sub

	''' <summary>
	''' Takes the next point in time order and returns True when a point should be kept, with
	''' DateTime and Value replaced by that point. On the first call that is the input itself;
	''' afterwards it is the previous input. An exception ends the call returning False.
	''' </summary>
	Friend Function FilterValue(ByRef DateTime As DateTime, ByRef Value As Single) As Boolean
		Try
			Dim InputValue As Single = Value
			Dim InputDateTime As DateTime = DateTime

			' The running mean covers every value seen, the current one included, and scales all
			' the percentage thresholds.
			_NumValues += 1
			_SumValues += Value

			If _NumValues = 1 Then
				_LastValue = Value
				_LastDateTime = DateTime
				_LastFilterValue = Value
				_LastFilterDateTime = DateTime
				_LastSlope = 0
				Reason = enumReason.FirstPoint
				_lstPoints.Clear()
				_lstPoints.Add(New clsPoint(DateTime, Value))
				FilterValue = True
				Return FilterValue
			End If

			' Hours since the previous input. For 30 minutes this is 0.5, and a value rise of 2
			' over that gap gives a slope of 4 per hour.
			Dim CurrentdTMax As Single = CSng(DateTime.Subtract(_LastDateTime).TotalHours)
			Dim CurrentSlope As Single = CSng((Value - _LastValue) / DateTime.Subtract(_LastDateTime).TotalHours)

			Dim MeanValue As Single = _SumValues / _NumValues
			Dim CurrentdSlope As Single, CurrentdValue As Single
			' With a zero mean no percentage exists, so any change at all counts as exceeding its
			' threshold.
			If MeanValue = 0 Then
				If CurrentSlope = _LastSlope Then
					CurrentdSlope = 0
				Else
					CurrentdSlope = Single.MaxValue
				End If
				If Value = _LastValue Then
					CurrentdValue = 0
				Else
					CurrentdValue = Single.MaxValue
				End If
			Else
				CurrentdSlope = CSng(Math.Abs((CurrentSlope - _LastSlope) / MeanValue) * 100)
				' Example: with a mean of 10, an anchor value of 10 and a new value of 12, this is
				' |2/10|*100 = 20 percent.
				CurrentdValue = CSng(Math.Abs((Value - _LastFilterValue) / MeanValue) * 100)
			End If

			Dim MaxDeviation As Single = 0.0F
			If _lstPoints.Count > 1 Then
				' Index 0 is the anchor itself. Only later points are compared, each against the
				' value InterpolateY gives at its time between the anchor and the current input.
				For I As Integer = 1 To _lstPoints.Count - 1
					Dim lstPoint As clsPoint = _lstPoints.Item(I)
					Dim FilteredValue As Single = InterpolateY(lstPoint.DateTime, _LastFilterDateTime, _LastFilterValue, DateTime, Value)
					MaxDeviation = Math.Max(MaxDeviation, Math.Abs(FilteredValue - lstPoint.Value))
				Next
			End If
			MaxDeviation = MaxDeviation / MeanValue * 100.0F

			' A trigger alone is not enough: the buffered points must also stray from that line by
			' more than _Deviation percent of the mean.
			If CurrentdTMax > _dTMax OrElse (CurrentdTMax > _dTMin AndAlso CurrentdSlope > _dSlope) OrElse CurrentdValue > _dValue Then
				If MaxDeviation > _Deviation Then
					If CurrentdTMax > _dTMax Then
						Reason = enumReason.GTdTMax
					ElseIf CurrentdSlope > _dSlope Then
						Reason = enumReason.GTdSlope
					End If
					' The previous input, not the current one, is kept and becomes the new anchor.
					' The buffer restarts with it and the current input.
					Value = _LastValue
					DateTime = _LastDateTime
					_LastFilterValue = Value
					_LastFilterDateTime = DateTime
					_LastValue = InputValue
					_LastDateTime = InputDateTime
					_LastSlope = CurrentSlope
					_lstPoints.Clear()
					_lstPoints.Add(New clsPoint(DateTime, Value))
					_lstPoints.Add(New clsPoint(InputDateTime, InputValue))
					FilterValue = True
					Return FilterValue
				End If
			End If

			_LastValue = InputValue
			_LastDateTime = InputDateTime
			_LastSlope = CurrentSlope
			Reason = enumReason.LTDelta
			_lstPoints.Add(New clsPoint(InputDateTime, InputValue))
			FilterValue = False
			Return FilterValue
		Catch ex As Exception

		End Try
	End Function

	''' <summary>
	''' Hands back the most recent input point, which FilterValue has not returned as kept unless it
	''' was the very first.
	''' </summary>
	Friend Sub LastFilterValue(ByRef DateTime As DateTime, ByRef Value As Single)
		DateTime = _LastDateTime
		Value = _LastValue
	End Sub

	Private Class clsPoint
		Public ReadOnly Property DateTime As DateTime
		Public ReadOnly Property Value As Single
		Public Sub New(ByVal DateTime As DateTime, ByVal Value As Single)
			Me.DateTime = DateTime
			Me.Value = Value
		End Sub
	End Class
	Private Enum enumReason
		LTDelta
		FirstPoint
		GTdTMax
		GTdSlope
	End Enum
End Class
