' Collapses the fixed panel by first dropping that panel's minimum size to zero and then moving
' the splitter to its edge. It expands the panel by moving the splitter back to the remembered
' distance and then restoring the saved minimum. MoveSplitter sets the Changing flag around each
' move the control makes itself, so the SplitterMoved handler reacts only to moves made by the
' user. OnMouseDown records a press on the bar, and OnMouseUp treats a release within 2 pixels of
' that press as a click that toggles the state.
Imports System.ComponentModel

''' <summary>
''' A SplitContainer whose fixed panel (Panel1 unless FixedPanel is Panel2) can be collapsed and expanded again, by
''' IsCollapsed, ToggleState or a click (without dragging) on the splitter bar. ExpandedDistance is the
''' SplitterDistance restored on expanding; it follows the splitter while the panel is expanded.
''' </summary>
Public Class CollapsibleSplitter
    Inherits SplitContainer

    Private _IsCollapsed As Boolean = False
    Private _ExpandedDistance As Integer = 0
    ''' <summary>
    ''' The minimum size the collapsed panel had before collapsing, put back on expanding. A single
    ''' value is held, for whichever panel FixedPanel selects at that time.
    ''' </summary>
    Private _SavedMinSize As Integer = 0
    ''' <summary>
    ''' True only while MoveSplitter sets SplitterDistance, so Me_SplitterMoved ignores the
    ''' control's own moves.
    ''' </summary>
    Private Changing As Boolean = False
    ''' <summary>
    ''' Where a press inside the splitter bar began; Point.Empty means the press was elsewhere or
    ''' has already been used.
    ''' </summary>
    Private MouseDownPoint As Point = Point.Empty

    Public Property AnimationDelay As Integer = 20
    Public Property AnimationStep As Integer = 20
    Public Property UseAnimations As Boolean = False
    Public Property VisualStyle As VisualStyles = VisualStyles.Default

    Private ReadOnly Property CollapsesPanel2 As Boolean
        Get
            Return FixedPanel = FixedPanel.Panel2
        End Get
    End Property

    Public Property ExpandedDistance As Integer
        Get
            Return _ExpandedDistance
        End Get
        Set(value As Integer)
            _ExpandedDistance = value
            ' While collapsed, the value is only stored and is applied when the panel expands.
            If Not _IsCollapsed Then MoveSplitter(value)
        End Set
    End Property

    <DefaultValue(False)>
    Public Property IsCollapsed As Boolean
        Get
            Return _IsCollapsed
        End Get
        Set(value As Boolean)
            If value = _IsCollapsed Then Exit Property
            If value Then
                ' A distance of 0 is not remembered, so collapsing from zero keeps the earlier
                ' expanded distance.
                If SplitterDistance > 0 Then _ExpandedDistance = SplitterDistance
                _IsCollapsed = True
                If CollapsesPanel2 Then
                    _SavedMinSize = Panel2MinSize
                    ' The minimum is dropped before moving so that the container accepts a
                    ' distance leaving Panel2 smaller than its minimum.
                    Panel2MinSize = 0
                    ' Panel2 collapses by pushing the bar to the far edge. For example, width 400
                    ' and SplitterWidth 4 give distance 396.
                    MoveSplitter(If(Orientation = Orientation.Vertical, Width, Height) - SplitterWidth)
                Else
                    _SavedMinSize = Panel1MinSize
                    Panel1MinSize = 0
                    MoveSplitter(0)
                End If
            Else
                _IsCollapsed = False
                MoveSplitter(_ExpandedDistance)
                ' The minimum is restored only after the splitter has moved away from the edge.
                If CollapsesPanel2 Then Panel2MinSize = _SavedMinSize Else Panel1MinSize = _SavedMinSize
            End If
            Invalidate()
        End Set
    End Property

    Public Sub ToggleState()
        IsCollapsed = Not IsCollapsed
    End Sub

    Private Sub MoveSplitter(distance As Integer)
        Changing = True
        Try
            Dim total As Integer = If(Orientation = Orientation.Vertical, Width, Height)
            ' The distance is clamped to 0..total minus SplitterWidth only when the control is
            ' wider than the bar. For example, total 300, bar 4 and distance 500 give 296.
            If total > SplitterWidth Then distance = Math.Max(0, Math.Min(distance, total - SplitterWidth))
            SplitterDistance = distance
        Catch ex As ArgumentException
            ' Out of range while the form is still being laid out: the distance is applied on the next expand.
        Finally
            Changing = False
        End Try
    End Sub

    Private Sub Me_SplitterMoved(sender As Object, e As SplitterEventArgs) Handles Me.SplitterMoved
        ' Dragging the bar of a collapsed panel opens it again.
        If Not Changing Then
            ' Dragging does not go through MoveSplitter, so the saved minimum must be put back
            ' here.
            If _IsCollapsed Then
                _IsCollapsed = False
                If CollapsesPanel2 Then Panel2MinSize = _SavedMinSize Else Panel1MinSize = _SavedMinSize
            End If
            _ExpandedDistance = SplitterDistance
        End If
    End Sub

    Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
        ' Only presses inside the bar are recorded; the base call keeps the container's own
        ' dragging.
        MouseDownPoint = If(SplitterRectangle.Contains(e.Location), e.Location, Point.Empty)
        MyBase.OnMouseDown(e)
    End Sub

    Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
        MyBase.OnMouseUp(e)
        ' A release within 2 pixels on both axes counts as a click. A longer drag has already
        ' moved the splitter through SplitterMoved.
        If MouseDownPoint <> Point.Empty AndAlso Math.Abs(e.X - MouseDownPoint.X) <= 2 AndAlso Math.Abs(e.Y - MouseDownPoint.Y) <= 2 Then
            ' The point is cleared before toggling, so one press toggles at most once.
            MouseDownPoint = Point.Empty
            ToggleState()
        End If
    End Sub

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        MyBase.OnPaint(e)
        ' A grip in the middle of the bar shows where to click.
        Dim r As Rectangle = SplitterRectangle
        Dim vertical As Boolean = Orientation = Orientation.Vertical
        Dim c As New Point(r.Left + r.Width \ 2, r.Top + r.Height \ 2)
        Using br As New SolidBrush(SystemColors.ControlDarkDark)
            ' Seven marks, 4 pixels apart, run from 12 before to 12 after the bar's centre, along
            ' the bar.
            For i As Integer = -12 To 12 Step 4
                Dim x As Integer = If(vertical, c.X - 1, c.X + i)
                Dim y As Integer = If(vertical, c.Y + i, c.Y - 1)
                If VisualStyle = VisualStyles.Lines OrElse VisualStyle = VisualStyles.Explorer Then
                    ' Lines and Explorer styles draw 4 by 1 dashes across the bar; other styles
                    ' draw 2 by 2 dots.
                    e.Graphics.FillRectangle(br, If(vertical, New Rectangle(x - 1, y, 4, 1), New Rectangle(x, y - 1, 1, 4)))
                Else
                    e.Graphics.FillRectangle(br, x, y, 2, 2)
                End If
            Next
        End Using
    End Sub
End Class
