' Base class for the annotation shapes. It holds the map used for coordinate conversion, the
' colour, width, visibility, and the pen that each subclass uses after calling the base Draw.
Imports DotSpatial.Controls

''' <summary>
'''图形对象基类
''' </summary>
''' <remarks></remarks>

Friend MustInherit Class clsGraphObj

    ''' <summary>
    ''' 枚举:图形对象类型
    ''' </summary>
    ''' <remarks></remarks>
    Friend Enum enumObjectType
        Line
        Arrow
        Box
        Ellipse
        Textbox
    End Enum

    Public Property ObjectType As enumObjectType

    Protected gismap As Map

    Public Property IsVisible As Boolean = True

    Public ReadOnly Property color As Drawing.Color = Drawing.Color.Black

    Public ReadOnly Property width As Integer = 1
    Protected pen As Pen

    ''' <summary>
    ''' 创建图形对象
    ''' </summary>
    ''' <param name="GisMap">地图对象</param>
    ''' <param name="Color">颜色</param>
    ''' <param name="Width">宽度</param>
    ''' <remarks></remarks>
    Friend Sub New(GisMap As Map, Color As Color, Width As Integer)

        Me.gismap = GisMap
        _color = Color
        _width = Width

    End Sub


    Overridable Sub Draw(graphics As Graphics)

        ' A new pen is built from colour and width on every draw and the previous one is disposed,
        ' so subclasses must call this before using pen.
        If pen IsNot Nothing Then pen.Dispose()
        pen = New Pen(color, width)

    End Sub

    ''' <summary>
    ''' Accepts corners in any order; for example, (50,10) and (20,40) give location (20,10) and
    ''' size 30×30.
    ''' </summary>
    Protected Function CreateRectangle(pt1 As Point, pt2 As Point) As Rectangle
        Return New Rectangle(New Point(Math.Min(pt1.X, pt2.X), Math.Min(pt1.Y, pt2.Y)),
                          New Size(Math.Abs(pt2.X - pt1.X), Math.Abs(pt2.Y - pt1.Y)))
    End Function

End Class
