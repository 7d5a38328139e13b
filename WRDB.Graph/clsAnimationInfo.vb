''' <summary>
''' Holds the settings for one animation: playback speed, interval count, time window and
''' aggregation period, a date range with a current date, node numbers, a depth variable and whether
''' the toolbar shows. The constructor supplies the defaults. Two properties adjust values on the
''' way through: Speed clamps what it stores, and TimeStep substitutes 1 for zero when read. The
''' other properties store and return values as given, and no setter checks one value against
''' another, such as DateTime against MinDate and MaxDate.
''' </summary>
Friend Class clsAnimationInfo
    Public Sub New()
        ' Speed is set through the property, so the 1 to 7 clamp applies; 3 lies inside the range
        ' and is kept.
        Speed = 3
        ToolbarVisible = False
        NumIntervals = 8
        TimeWindow = modGraph.enumTimeWindow.None
        AggregationPeriod = modGraph.enumAggregationPeriod.None
    End Sub

    Private _AggregationPeriod As modGraph.enumAggregationPeriod
    Friend Property AggregationPeriod() As modGraph.enumAggregationPeriod
        Get
            Return _AggregationPeriod
        End Get
        Set(ByVal Value As modGraph.enumAggregationPeriod)
            _AggregationPeriod = Value
        End Set
    End Property

    Private _DateTime As Date
    Friend Property DateTime() As Date
        Get
            Return _DateTime
        End Get
        Set(ByVal Value As Date)
            _DateTime = Value
        End Set
    End Property

    Private _DepthVariable As String
    Friend Property DepthVariable() As String
        Get
            Return _DepthVariable
        End Get
        Set(ByVal Value As String)
            _DepthVariable = Value
        End Set
    End Property

    Private _MaxDate As Date
    Friend Property MaxDate() As Date
        Get
            Return _MaxDate
        End Get
        Set(ByVal Value As Date)
            _MaxDate = Value
        End Set
    End Property

    Private _MaxNode As Integer
    Friend Property MaxNode() As Integer
        Get
            Return _MaxNode
        End Get
        Set(ByVal Value As Integer)
            _MaxNode = Value
        End Set
    End Property

    Private _MinDate As Date
    Friend Property MinDate() As Date
        Get
            Return _MinDate
        End Get
        Set(ByVal Value As Date)
            _MinDate = Value
        End Set
    End Property

    Private _NodeNum As Integer
    Friend Property NodeNum() As Integer
        Get
            Return _NodeNum
        End Get
        Set(ByVal Value As Integer)
            _NodeNum = Value
        End Set
    End Property

    Private _NumIntervals As Integer
    Friend Property NumIntervals() As Integer
        Get
            Return _NumIntervals
        End Get
        Set(ByVal Value As Integer)
            _NumIntervals = Value
        End Set
    End Property

    Private _Speed As Integer
    Friend Property Speed() As Integer
        Get
            Return _Speed
        End Get
        Set(ByVal Value As Integer)
            ' Clamps to the range 1 to 7: a value of 0 or -5 is stored as 1, 10 is stored as 7,
            ' and 4 stays 4.
            _Speed = Math.Min(7, Math.Max(1, Value))
        End Set
    End Property

    Private _TimeStep As Integer
    Friend Property TimeStep() As Integer
        Get
            ' The constructor never sets the field, so it starts at 0 and a read returns 1 until a
            ' nonzero step is stored. Storing 0 again also reads back as 1, while negative values
            ' are returned unchanged.
            If Me._TimeStep = 0 Then
                Return 1
            Else
                Return Me._TimeStep
            End If
        End Get
        Set(ByVal Value As Integer)
            _TimeStep = Value
        End Set
    End Property

    Private _TimeWindow As modGraph.enumTimeWindow
    Friend Property TimeWindow() As modGraph.enumTimeWindow
        Get
            Return _TimeWindow
        End Get
        Set(ByVal Value As modGraph.enumTimeWindow)
            _TimeWindow = Value
        End Set
    End Property

    Private _ToolbarVisible As Boolean
    Friend Property ToolbarVisible() As Boolean
        Get
            Return _ToolbarVisible
        End Get
        Set(ByVal Value As Boolean)
            _ToolbarVisible = Value
        End Set
    End Property
End Class
