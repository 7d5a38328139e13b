Imports System.ComponentModel
Imports ZedGraph

''' <summary>
''' One axis of a graph tab, as shown in the Axes property grid. The values live in the ZedGraph
''' axis itself; what ZedGraph has no place for (auto title, scale type) is kept in Axis.Tag.
''' </summary>
Public Class clsAxis

    Public Enum enumAxis
        XAxis
        X2Axis
        YAxis
        Y2Axis
    End Enum

    ''' <summary>
    ''' Date and Date_Julian both become a ZedGraph date axis. Only the value in the Tag tells them
    ''' apart.
    ''' </summary>
    Public Enum enumScaleType
        Linear
        Log
        [Date]
        Date_Julian
    End Enum

    ''' <summary>Data kept in ZedGraph's Axis.Tag.</summary>
    Public Class clsAxisExtra
        Public AutoTitle As Boolean = True
        Public ScaleType As enumScaleType = enumScaleType.Linear
    End Class

    ''' <summary>Returns the extra data kept in an axis tag, creating it (and storing it in the tag) when missing.</summary>
    Public Shared Function AxisExtra(ByRef Tag As Object) As clsAxisExtra
        If TypeOf Tag Is clsAxisExtra Then Return Tag
        ' Tag is passed ByRef, so VB writes this new object back into the property the caller
        ' passed (Axis.Tag in Extra). Later reads then find it. Any non-clsAxisExtra object
        ' already in the tag is replaced.
        Tag = New clsAxisExtra
        Return Tag
    End Function

    Private _Zed As ZedGraphControl
    Private _AxisType As enumAxis
    Private _Index As Integer
    ''' <summary>
    ''' Multiplies the point sizes set through Font. Zero or less is treated as 1.
    ''' </summary>
    Private _FontScaleFactor As Double

    Public Sub New(Zed As ZedGraphControl, AxisType As enumAxis, Index As Integer, FontScaleFactor As Double)
        _Zed = Zed
        _AxisType = AxisType
        _Index = Index
        _FontScaleFactor = FontScaleFactor
    End Sub

    <Browsable(False)>
    Public ReadOnly Property Axis As Axis
        Get
            With _Zed.GraphPane
                Select Case _AxisType
                    Case enumAxis.XAxis : Return .XAxis
                    Case enumAxis.X2Axis : Return .X2Axis
                    ' The index is capped at the last axis in the list. Index 2 with only one Y
                    ' axis therefore reads YAxisList(0) instead of throwing.
                    Case enumAxis.YAxis : Return .YAxisList(Math.Min(_Index, .YAxisList.Count - 1))
                    ' Covers Y2Axis, using the same capping of the index.
                    Case Else : Return .Y2AxisList(Math.Min(_Index, .Y2AxisList.Count - 1))
                End Select
            End With
        End Get
    End Property

    Private ReadOnly Property Extra As clsAxisExtra
        Get
            Return AxisExtra(Axis.Tag)
        End Get
    End Property

    <DisplayName("1. Title"), Category("Axis"), Description("Axis title")>
    Public Property Title As String
        Get
            Return Axis.Title.Text
        End Get
        Set(value As String)
            Axis.Title.Text = value
            ' A typed title switches automatic titling off, so the title is no longer derived from
            ' the series on the axis.
            AutoTitle = False
        End Set
    End Property

    <DisplayName("2. Auto Title"), Category("Axis"), Description("If true, the title is set from the series on the axis")>
    Public Property AutoTitle As Boolean
        Get
            Return Extra.AutoTitle
        End Get
        Set(value As Boolean)
            Extra.AutoTitle = value
        End Set
    End Property

    <DisplayName("3. Scale Type"), Category("Scale"), Description("Linear, logarithmic, date or Julian date (all years overlaid)")>
    Public Property AxisScaleType As enumScaleType
        Get
            Return Extra.ScaleType
        End Get
        Set(value As enumScaleType)
            Extra.ScaleType = value
            Select Case value
                Case enumScaleType.Linear : Axis.Type = AxisType.Linear
                Case enumScaleType.Log : Axis.Type = AxisType.Log
                ' Covers both Date and Date_Julian. The Tag still records which of the two was
                ' chosen.
                Case Else : Axis.Type = AxisType.Date
            End Select
        End Set
    End Property

    <DisplayName("4. Auto Minimum"), Category("Scale")>
    Public Property AutoScaleMin As Boolean
        Get
            Return Axis.Scale.MinAuto
        End Get
        Set(value As Boolean)
            Axis.Scale.MinAuto = value
        End Set
    End Property

    <DisplayName("5. Auto Maximum"), Category("Scale")>
    Public Property AutoScaleMax As Boolean
        Get
            Return Axis.Scale.MaxAuto
        End Get
        Set(value As Boolean)
            Axis.Scale.MaxAuto = value
        End Set
    End Property

    ''' <summary>A number, or a date on date axes (stored as an OLE date in the scale).</summary>
    <DisplayName("6. Minimum"), Category("Scale")>
    Public Property Min As Object
        Get
            Return ScaleValue(Axis.Scale.Min)
        End Get
        Set(value As Object)
            Axis.Scale.Min = ToDouble(value)
            ' Giving a limit turns off automatic scaling at that end, so the typed value is kept
            ' when the graph rescales.
            Axis.Scale.MinAuto = False
        End Set
    End Property

    <DisplayName("7. Maximum"), Category("Scale")>
    Public Property Max As Object
        Get
            Return ScaleValue(Axis.Scale.Max)
        End Get
        Set(value As Object)
            Axis.Scale.Max = ToDouble(value)
            Axis.Scale.MaxAuto = False
        End Set
    End Property

    <DisplayName("8. Reverse"), Category("Scale")>
    Public Property Reverse As Boolean
        Get
            Return Axis.Scale.IsReverse
        End Get
        Set(value As Boolean)
            Axis.Scale.IsReverse = value
        End Set
    End Property

    <DisplayName("9. Visible"), Category("Axis")>
    Public Property Visible As Boolean
        Get
            Return Axis.IsVisible
        End Get
        Set(value As Boolean)
            Axis.IsVisible = value
        End Set
    End Property

    <DisplayName("Major Gridlines"), Category("Gridlines")>
    Public Property MajorGrid As Boolean
        Get
            Return Axis.MajorGrid.IsVisible
        End Get
        Set(value As Boolean)
            Axis.MajorGrid.IsVisible = value
        End Set
    End Property

    <DisplayName("Minor Gridlines"), Category("Gridlines")>
    Public Property MinorGrid As Boolean
        Get
            Return Axis.MinorGrid.IsVisible
        End Get
        Set(value As Boolean)
            Axis.MinorGrid.IsVisible = value
        End Set
    End Property

    <DisplayName("Font"), Category("Axis")>
    Public Property Font As Font
        Get
            Dim f = Axis.Title.FontSpec
            ' The getter reads only the title font, and its size is the stored, already scaled
            ' size. With factor 1.5, setting 10 pt reads back as 15.
            Return New Font(f.Family, f.Size, If(f.IsBold, FontStyle.Bold, FontStyle.Regular) Or If(f.IsItalic, FontStyle.Italic, FontStyle.Regular))
        End Get
        Set(value As Font)
            ' Title and tick labels get the same family, size and style.
            For Each f As FontSpec In {Axis.Title.FontSpec, Axis.Scale.FontSpec}
                f.Family = value.FontFamily.Name
                ' A 10 pt font with factor 1.5 is stored as 15 pt. A factor of 0 leaves it at 10.
                f.Size = value.Size * If(_FontScaleFactor > 0, _FontScaleFactor, 1)
                f.IsBold = value.Bold
                f.IsItalic = value.Italic
            Next
        End Set
    End Property

    Private Function IsDateScale() As Boolean
        ' A ZedGraph date type counts as a date scale even when the Tag still says Linear.
        Return Axis.Type = AxisType.Date OrElse Extra.ScaleType = enumScaleType.Date OrElse Extra.ScaleType = enumScaleType.Date_Julian
    End Function

    Private Function ScaleValue(v As Double) As Object
        ' These bounds are the range Date.FromOADate accepts. Scale values outside it are returned
        ' as plain numbers, so the getter does not throw.
        If IsDateScale() AndAlso v > -657435 AndAlso v < 2958466 Then Return Date.FromOADate(v)
        Return v
    End Function

    Private Shared Function ToDouble(value As Object) As Double
        If TypeOf value Is Date Then Return CDate(value).ToOADate
        ' Numeric text stays a number even on date axes, so "40000" is taken as 40000. Text that
        ' is not numeric but reads as a date is converted to OLE days.
        If TypeOf value Is String AndAlso Not IsNumeric(value) AndAlso IsDate(value) Then Return CDate(value).ToOADate
        ' Any other text makes CDbl throw, so the property is left unchanged.
        Return CDbl(value)
    End Function

    Public Overrides Function ToString() As String
        ' The property grid and lists show an axis by its title.
        Return Axis.Title.Text
    End Function

End Class
