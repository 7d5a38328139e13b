' Draws an ellipse inscribed in the pixel rectangle spanned by its two coordinates. Because
' ObjectType is Ellipse, the inherited draws only refresh the pen and draw nothing.
Imports DotSpatial.Controls
Imports NetTopologySuite.Geometries

''' <summary>
'''椭圆对象类
''' </summary>
''' <remarks></remarks>

Friend Class clsEllipseObj : Inherits clsBoxObj


    Friend Sub New(GisMap As Map, Pt1 As Coordinate, Pt2 As Coordinate, Color As Color, Width As Integer)

        MyBase.New(GisMap, Pt1, Pt2, Color, Width)
        ObjectType = enumObjectType.Ellipse

    End Sub


    Public Overrides Sub Draw(graphics As Graphics)

        If IsVisible Then
            MyBase.Draw(graphics)
            graphics.DrawEllipse(Pen, CreateRectangle(gismap.ProjToPixel(pt1), gismap.ProjToPixel(pt2)))
        End If

    End Sub

End Class
