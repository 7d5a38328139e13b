' Lets a property grid read and change the settings of one ZedGraphControl. Most properties pass
' straight through to the control's pane (title, legend, chart fill) or to its zoom, pan and
' scroll flags, so their values are stored in ZedGraph and not in this object. The note settings
' are the exception: they are kept in private fields, and every note setter rebuilds a single text
' object through UpdateNote, using the shared CreateNote. The default-series-format properties
' hold no pane state. Code that creates series reads them, for example DefaultSeriesColor for the
' n-th new series and LineType when a series is added.
Imports System.ComponentModel
Imports ZedGraph

''' <summary>
''' Options of one graph tab shown in the Graph property grid: title, legend, note, background,
''' zoom mode and the default format of new series. Each setting is applied to the tab's pane.
''' </summary>
Public Class clsGraphOptions

    ''' <summary>
    ''' Solid follows None = -1, so it counts from 0 (Solid = 0, Dash = 1, ...). AddSeries in
    ''' clsGraphTab compares LineType with Default to decide whether to override a new series' own
    ''' line type.
    ''' </summary>
    Public Enum enumLineType
        [Default] = -2
        None = -1
        Solid
        Dash
        Dot
        DashDot
        DashDotDot
        Bars
    End Enum

    ''' <summary>
    ''' The control whose GraphPane every pass-through property reads. It is set once, in the
    ''' constructor.
    ''' </summary>
    Private _Zed As ZedGraphControl
    ''' <summary>
    ''' The note currently in the pane's GraphObjList, or Nothing. UpdateNote removes this exact
    ''' instance before adding a new one, so at most one note is present.
    ''' </summary>
    Private _NoteObj As TextObj

    Public Sub New(Zed As ZedGraphControl)
        _Zed = Zed
    End Sub

    ''' <summary>
    ''' Read from the control on every use rather than cached, so the properties follow whatever
    ''' pane the control holds at that moment.
    ''' </summary>
    Private ReadOnly Property Pane As GraphPane
        Get
            Return _Zed.GraphPane
        End Get
    End Property

    ''' <summary>A text box placed by position on the chart area (used for notes and series statistics).</summary>
    Friend Shared Function CreateNote(Text As String, Position As enumNotePosition, Alignment As enumNoteAlignment, Border As Boolean, Font As Font) As TextObj
        ' Position is read as a cell of a 3x3 grid in row-major order. For example, a value of 5
        ' gives col 2, row 1: the right edge (x 0.98, AlignH.Right) at mid height (y 0.5,
        ' AlignV.Center).
        Dim col As Integer = Position Mod 3, row As Integer = Position \ 3
        ' Choose is 1-based, hence the col + 1 and row + 1 indexes.
        Dim x As Double = Choose(col + 1, 0.02, 0.5, 0.98)
        Dim y As Double = Choose(row + 1, 0.02, 0.5, 0.98)
        Dim ah As AlignH = Choose(col + 1, AlignH.Left, AlignH.Center, AlignH.Right)
        Dim av As AlignV = Choose(row + 1, AlignV.Top, AlignV.Center, AlignV.Bottom)
        ' Chart-fraction coordinates keep the box at the same spot of the chart rectangle whatever
        ' the axis scales. The 0.02 and 0.98 values keep it just inside the edges, and the
        ' alignment anchors the matching side of the box at that point.
        Dim t As New TextObj(Text, x, y, CoordType.ChartFraction, ah, av)
        With t.FontSpec
            .Family = Font.FontFamily.Name
            .Size = Font.SizeInPoints
            .IsBold = Font.Bold
            .IsItalic = Font.Italic
            .Border.IsVisible = Border
            ' A white fill keeps the text readable over curves and grid lines.
            .Fill = New Fill(Color.White)
            ' Alignment values 0, 1 and 2 map to Near, Center and Far for the lines inside the
            ' box.
            .StringAlignment = Choose(Alignment + 1, StringAlignment.Near, StringAlignment.Center, StringAlignment.Far)
        End With
        ' A_InFront draws the box above the curves.
        t.ZOrder = ZOrder.A_InFront
        Return t
    End Function

    ''' <summary>
    ''' Builds a new Font from only the family, size and bold/italic flags of the spec. Other
    ''' FontSpec settings such as color are not reflected.
    ''' </summary>
    Private Shared Function ToFont(f As FontSpec) As Font
        Return New Font(f.Family, f.Size, If(f.IsBold, FontStyle.Bold, FontStyle.Regular) Or If(f.IsItalic, FontStyle.Italic, FontStyle.Regular))
    End Function

    ''' <summary>
    ''' Copies back the same four settings that ToFont reads. Underline or strikeout of the chosen
    ''' font are dropped.
    ''' </summary>
    Private Shared Sub SetFont(f As FontSpec, value As Font)
        f.Family = value.FontFamily.Name
        f.Size = value.SizeInPoints
        f.IsBold = value.Bold
        f.IsItalic = value.Italic
    End Sub

#Region "Title"

    <DisplayName("1. Title"), Category("Title")>
    Public Property GraphTitle As String
        Get
            Return Pane.Title.Text
        End Get
        Set(value As String)
            Pane.Title.Text = value
            ' An empty title also hides the title, so clearing it frees its space in the pane.
            Pane.Title.IsVisible = value <> ""
        End Set
    End Property

    ''' <summary>
    ''' Read by clsGraphTab.SetGraphTitle, which overwrites GraphTitle from the series PCodes while
    ''' this is True. A hand-typed title is therefore replaced at the next refresh unless this is
    ''' turned off.
    ''' </summary>
    <DisplayName("2. Auto Title"), Category("Title"), Description("If true, the title is built from the series")>
    Public Property AutoGraphTitle As Boolean = True

    <DisplayName("3. Title Font"), Category("Title")>
    Public Property TitleFont As Font
        Get
            Return ToFont(Pane.Title.FontSpec)
        End Get
        Set(value As Font)
            SetFont(Pane.Title.FontSpec, value)
        End Set
    End Property

    <DisplayName("Use Font Scale Factor"), Category("Fonts"), Description("If true, fonts grow and shrink with the graph")>
    Public Property UseFontScaleFactor As Boolean
        Get
            Return Pane.IsFontsScaled
        End Get
        Set(value As Boolean)
            Pane.IsFontsScaled = value
        End Set
    End Property

    <Browsable(False)>
    Public ReadOnly Property FontScaleFactor As Double
        Get
            ' Computed from the pane's current size on every read. It is hidden from the grid
            ' because it is derived, not set.
            Return Pane.CalcScaleFactor()
        End Get
    End Property

#End Region

#Region "Legend"

    <DisplayName("1. Legend Position"), Category("Legend")>
    Public Property LegendPos As LegendPos
        Get
            Return Pane.Legend.Position
        End Get
        Set(value As LegendPos)
            Pane.Legend.Position = value
        End Set
    End Property

    <DisplayName("2. Legend Visible"), Category("Legend")>
    Public Property LegendVisible As Boolean
        Get
            Return Pane.Legend.IsVisible
        End Get
        Set(value As Boolean)
            Pane.Legend.IsVisible = value
        End Set
    End Property

    <DisplayName("3. Legend Reversed"), Category("Legend")>
    Public Property LegendReversed As Boolean
        Get
            Return Pane.Legend.IsReverse
        End Get
        Set(value As Boolean)
            Pane.Legend.IsReverse = value
        End Set
    End Property

    <DisplayName("4. Legend Border"), Category("Legend")>
    Public Property LegendBorder As Boolean
        Get
            Return Pane.Legend.Border.IsVisible
        End Get
        Set(value As Boolean)
            Pane.Legend.Border.IsVisible = value
        End Set
    End Property

    <DisplayName("5. Legend Font"), Category("Legend")>
    Public Property LegendFont As Font
        Get
            Return ToFont(Pane.Legend.FontSpec)
        End Get
        Set(value As Font)
            SetFont(Pane.Legend.FontSpec, value)
        End Set
    End Property

#End Region

#Region "Note"

    ''' <summary>
    ''' Note settings live here rather than in the pane because the note object is rebuilt on each
    ''' change. These defaults apply until a setter is called.
    ''' </summary>
    Private _NoteText As String = ""
    Private _NoteVisible As Boolean = True
    Private _NotePosition As enumNotePosition = enumNotePosition.TopRight
    Private _NoteAlignment As enumNoteAlignment = enumNoteAlignment.Center
    Private _NoteBorder As Boolean = True
    Private _NoteFont As New Font("Segoe UI", 9)

    <DisplayName("1. Note Text"), Category("Note"), Editor(GetType(System.ComponentModel.Design.MultilineStringEditor), GetType(Drawing.Design.UITypeEditor))>
    Public Property NoteText As String
        Get
            Return _NoteText
        End Get
        Set(value As String)
            ' Nothing becomes "", so the empty test and the Replace in UpdateNote work on a real
            ' string.
            _NoteText = If(value, "")
            UpdateNote()
        End Set
    End Property

    <DisplayName("2. Note Visible"), Category("Note")>
    Public Property NoteVisible As Boolean
        Get
            Return _NoteVisible
        End Get
        Set(value As Boolean)
            _NoteVisible = value
            UpdateNote()
        End Set
    End Property

    <DisplayName("3. Note Position"), Category("Note")>
    Public Property NotePosition As enumNotePosition
        Get
            Return _NotePosition
        End Get
        Set(value As enumNotePosition)
            _NotePosition = value
            UpdateNote()
        End Set
    End Property

    <DisplayName("4. Note Alignment"), Category("Note")>
    Public Property NoteAlignment As enumNoteAlignment
        Get
            Return _NoteAlignment
        End Get
        Set(value As enumNoteAlignment)
            _NoteAlignment = value
            UpdateNote()
        End Set
    End Property

    <DisplayName("5. Note Border"), Category("Note")>
    Public Property NoteBorder As Boolean
        Get
            Return _NoteBorder
        End Get
        Set(value As Boolean)
            _NoteBorder = value
            UpdateNote()
        End Set
    End Property

    <DisplayName("6. Note Font"), Category("Note")>
    Public Property NoteFont As Font
        Get
            Return _NoteFont
        End Get
        Set(value As Font)
            _NoteFont = value
            UpdateNote()
        End Set
    End Property

    Private Sub UpdateNote()
        ' The previous note is removed first, so repeated setter calls never stack notes.
        If _NoteObj IsNot Nothing Then Pane.GraphObjList.Remove(_NoteObj) : _NoteObj = Nothing
        ' A hidden or empty note leaves no object in the pane, and _NoteObj stays Nothing.
        If Not _NoteVisible OrElse _NoteText = "" Then Return
        ' A literal backslash-n typed in the grid becomes a line feed, so "a\nb" is shown on two
        ' lines.
        _NoteObj = CreateNote(_NoteText.Replace("\n", vbLf), _NotePosition, _NoteAlignment, _NoteBorder, _NoteFont)
        ' The tag marks this object as the note. clsGraphTab.Clone copies only untagged objects,
        ' so the note is not duplicated as a drawn object.
        _NoteObj.Tag = "Note"
        Pane.GraphObjList.Add(_NoteObj)
    End Sub

#End Region

#Region "Display"

    <DisplayName("Background Color"), Category("Display")>
    Public Property FillColor As Color
        Get
            Return Pane.Chart.Fill.Color
        End Get
        Set(value As Color)
            ' Replaces the whole Fill with a solid color, so any earlier fill style is not kept.
            Pane.Chart.Fill = New Fill(value)
        End Set
    End Property

    <DisplayName("Zoom/Pan Mode"), Category("Display")>
    Public Property ZoomOption As enumZoomOptions
        Get
            Return _ZoomOption
        End Get
        Set(value As enumZoomOptions)
            ' Horizontal disables vertical zoom and Vertical disables horizontal zoom; any other
            ' value, such as Auto, enables both. Panning on each direction follows zooming.
            _ZoomOption = value
            _Zed.IsEnableHZoom = value <> enumZoomOptions.Vertical
            _Zed.IsEnableVZoom = value <> enumZoomOptions.Horizontal
            _Zed.IsEnableHPan = _Zed.IsEnableHZoom
            _Zed.IsEnableVPan = _Zed.IsEnableVZoom
        End Set
    End Property
    Private _ZoomOption As enumZoomOptions = enumZoomOptions.Auto

    <DisplayName("Scroll Bars"), Category("Display")>
    Public Property ScrollBars As Boolean
        Get
            Return _Zed.IsShowHScrollBar
        End Get
        Set(value As Boolean)
            ' A single flag controls both scroll bars. The getter reports the horizontal one.
            _Zed.IsShowHScrollBar = value
            _Zed.IsShowVScrollBar = value
        End Set
    End Property

    <DisplayName("Show Point Values"), Category("Display"), Description("Show the value of the point under the mouse")>
    Public Property ShowPoints As Boolean
        Get
            Return _Zed.IsShowPointValues
        End Get
        Set(value As Boolean)
            _Zed.IsShowPointValues = value
        End Set
    End Property

#End Region

#Region "Default series format"

    <DisplayName("1. Line Type"), Category("Default Series Format"), Description("Default applies each series' own line type")>
    Public Property LineType As enumLineType = enumLineType.Default

    <DisplayName("2. Line Width"), Category("Default Series Format")>
    Public Property LineWidth As Single = 1

    <DisplayName("3. Symbol Size"), Category("Default Series Format")>
    Public Property SymbolSize As Single = 4

    <DisplayName("4. Symbol Fill"), Category("Default Series Format")>
    Public Property SymbolFill As Boolean = True

    ''' <summary>Series whose formats are given in turn to the series of the graph.</summary>
    <Browsable(False)>
    Public Property DefaultSeriesFormats As New List(Of clsSeries)

    ''' <summary>Color of the i-th series: from DefaultSeriesFormats when there is one, else from the palette.</summary>
    Public Function DefaultSeriesColor(i As Integer) As Color
        ' A negative index, or one past the list, falls back to the palette. For example, with two
        ' formats, series 0 and 1 take their colors and series 2 gets clsSeries.DefaultColor(2).
        If i >= 0 AndAlso i < DefaultSeriesFormats.Count Then Return DefaultSeriesFormats(i).LineColor
        Return clsSeries.DefaultColor(i)
    End Function

#End Region

End Class
