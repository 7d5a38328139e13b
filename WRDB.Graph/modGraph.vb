Imports WRDB.Data

''' <summary>
''' Shared state of the graph window (active tab, open tables, layouts) and the enumerations used
''' by the graph engine and by the parts that open graphs.
''' </summary>
Public Module modGraph

    ''' <summary>
    ''' Order matters: the Graph Type menu, tbGraphType and frmSeries.cboGraphType cast their item
    ''' index to this type. The names after FlowDuration are the names other parts use for the same
    ''' graphs.
    ''' </summary>
    Public Enum enumGraphType
        TimeSeries
        Profile
        Depth
        Width
        Scatter
        Histogram
        Probability
        FlowDuration
        Animation
        Profile_Animation
        X_Y_Animation
        Prob_BoxWhisker
        BoxPlot
        Distribution
        Weighted_Means
        esTime = TimeSeries
        esLong = Profile
        esDepth = Depth
        esWidthDepth = Width
        esScatter = Scatter
        esFreq = Histogram
        esProb = Probability
        esRating = FlowDuration
        LowFlowCalc = Probability
        Line = TimeSeries
        Bar = Histogram
        QQPlot = Scatter
        ProbPlot = Probability
        CrossSection = Width
    End Enum

    ''' <summary>
    ''' Index order is that of the Time Window menu; names are "_" and the menu text with spaces
    ''' replaced by underscores (frmSeries parses them that way).
    ''' </summary>
    Public Enum enumTimeWindow
        None
        _1_Minutes
        _5_Minutes
        _15_Minutes
        _30_Minutes
        _1_Hour
        _2_Hours
        _6_Hours
        _12_Hours
        _1_Day
        _3_Days
        _1_Week
        _2_Weeks
        _1_Month
        _3_Months
        _6_Months
        _1_Year
        All
        BMD
    End Enum

    ''' <summary>Window lengths in minutes, indexed by enumTimeWindow.</summary>
    Friend ReadOnly TimeWindowMinutes() As Double = {0, 1, 5, 15, 30, 60, 2 * 60, 6 * 60, 12 * 60, 1440, 3 * 1440, 7 * 1440, 2 * 7 * 1440, 30 * 1440, 3 * 30 * 1440, 6 * 30 * 1440, 365 * 1440, 52000000, 0}

    Public Enum enumAggregationPeriod
        None
        Minute
        Hour
        Day
        Week
        Month
        Year
    End Enum

    Public Enum enumAxisType
        XAxis
        YAxis
    End Enum

    Public Enum enumZoomOptions
        Horizontal = 1
        Vertical
        Both
        Auto
    End Enum

    Public Enum enumNotePosition
        TopLeft
        TopCenter
        TopRight
        MiddleLeft
        Center
        MiddleRight
        BottomLeft
        BottomCenter
        BottomRight
    End Enum

    Public Enum enumNoteAlignment
        Left
        Center
        Right
    End Enum

    Public Enum enumProbOption
        LessThan_Incr
        LessThan_Decr
        GreaterThan_Incr
        GreaterThan_Decr
        LowerTail = LessThan_Incr
        UpperTail = GreaterThan_Incr
    End Enum

    Public Enum enumProbFit
        Normal
        LogNormal
        LogPearson3
        ConfidenceInterval
    End Enum

    ''' <summary>The graph window now open (one per program).</summary>
    Friend GraphForm As frmGraph
    Friend TableForm As frmTable
    Friend StatsForm As frmStats
    Friend Layouts As New Dictionary(Of String, clsLayout)
    Friend ApplyToAllTabs As Boolean = False
    Friend GroupFileName As String = ""
    Friend ExpertMode As Boolean = False
    Friend AlreadyPromptedAddScatter As Boolean = False
    Friend Updates As New WRDB.Controls.clsUpdates("WRDB Graph", "", Nothing)

    ''' <summary>Settings file whose graph options are used for new graphs.</summary>
    Friend ReadOnly Property DefaultFile As String
        Get
            Return IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "WRDB", "Default.Graph")
        End Get
    End Property

    ''' <summary>Tables open in the graph window.</summary>
    Friend Property OpenTables As List(Of clsTable)
        Get
            If GraphForm Is Nothing Then GraphForm = New frmGraph
            Return GraphForm._OpenTables
        End Get
        Set(value As List(Of clsTable))
            If GraphForm IsNot Nothing Then GraphForm._OpenTables = If(value, New List(Of clsTable))
        End Set
    End Property

    ''' <summary>Folder of the WRDB workspace (first folder of the file dialogs).</summary>
    Friend ReadOnly Property WorkspacePath As String
        Get
            Return modSettings.ApplicationSettings.WorkspacePath
        End Get
    End Property

    ''' <summary>The graph tab at Index, or the selected tab when Index is -1.</summary>
    Friend Function ActiveGraphTab(Optional Index As Integer = -1) As clsGraphTab
        If GraphForm Is Nothing Then Return Nothing
        Return GraphForm.ActiveGraphTab(Index)
    End Function

    ''' <summary>Table or field name without its [ ] or " quotes.</summary>
    Friend Function RemoveBrackets(Name As String) As String
        If Name Is Nothing Then Return Name
        Return Name.Replace("[", "").Replace("]", "").Replace("""", "")
    End Function

    ''' <summary>The open calibration table whose calibration is named Name.</summary>
    Friend Function CalibrationTable(Name As String) As clsTable
        For Each tbl As clsTable In OpenTables
            If tbl.TableType = clsTable.enumTableType.Calibration AndAlso tbl.Calibration IsNot Nothing AndAlso tbl.Calibration.Name = Name Then Return tbl
        Next
        Return Nothing
    End Function

End Module

''' <summary>Older name of modGraph, kept by frmSeries.</summary>
Friend Module modWRDBGraph
    Friend DashSeparator As String = " - "
End Module
