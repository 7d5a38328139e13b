Imports DotSpatial.Controls
Imports NetTopologySuite.Geometries

''' <summary>
'''箭头对象类
''' </summary>
''' <remarks></remarks>

Friend Class clsArrowObj : Inherits clsLineObj

    Private Const DrawArrowSize As Integer = 12

    Friend Sub New(GisMap As Map, Pt1 As Coordinate, Pt2 As Coordinate, Color As Color, Width As Integer)

        MyBase.New(GisMap, Pt1, Pt2, Color, Width)
        ObjectType = enumObjectType.Arrow

    End Sub


    Public Overrides Sub Draw(graphics As Graphics)

        If IsVisible Then
            MyBase.Draw(graphics)

            'Slope = tan (∆y/∆x)
            'Theta = arctan (slope)

            'Point2.x' = (int)(x2 + r * cos(theta – 180 – 30)
            'Point2.y’ = (int)(y2 + r * sin(theta – 180 – 30)

            'Point3.x’ = (int)(x2 + r * cos(theta – 180 + 30)
            'Point3.y’ = (int)(y2 + r * sin(theta – 180 + 30)

            'Draw lines from Point1 to Point 2 through Point 3
            Dim p1 As Drawing.Point = gismap.ProjToPixel(pt1)
            Dim p2 As Drawing.Point = gismap.ProjToPixel(pt2)
            ' The head grows with the pen: width 5 gives 20 pixels, while widths up to 3 keep the
            ' 12-pixel minimum.
            Dim arrowSize As Integer = Math.Max(DrawArrowSize, width * 4)
            ' This is the shaft angle in screen pixels from pt1 to pt2; the head sits at pt2.
            Dim angle As Double = Math.Atan2(p2.Y - p1.Y, p2.X - p1.X)
            ' Each barb points back along the shaft, turned 30 degrees (pi/6) to either side, so
            ' the head opens at 60 degrees.
            Dim p2a As New Drawing.Point(p2.X + arrowSize * Math.Cos(angle - Math.PI - Math.PI / 6),
                                 p2.Y + arrowSize * Math.Sin(angle - Math.PI - Math.PI / 6))
            Dim p2b As New Drawing.Point(p2.X + arrowSize * Math.Cos(angle - Math.PI + Math.PI / 6),
                                 p2.Y + arrowSize * Math.Sin(angle - Math.PI + Math.PI / 6))

            'Draw arrow line
            graphics.DrawLine(pen, p1, p2)
            graphics.DrawLine(pen, p2, p2a)
            graphics.DrawLine(pen, p2, p2b)

        End If

    End Sub

End Class
