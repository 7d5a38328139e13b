' Draws a rectangle between two map coordinates, converting them to pixels on every draw so the
' box follows pans and zooms.
Imports DotSpatial.Controls
Imports NetTopologySuite.Geometries

''' <summary>
'''长方形对象类
''' </summary>
''' <remarks></remarks>
Friend Class clsBoxObj : Inherits clsLineObj

    Friend Sub New(GisMap As Map, Pt1 As Coordinate, Pt2 As Coordinate, Color As Color, Width As Integer)

        MyBase.New(GisMap, Pt1, Pt2, Color, Width)
        ObjectType = enumObjectType.Box

    End Sub

    Public Overrides Sub Draw(graphics As Graphics)

        If IsVisible Then
            MyBase.Draw(graphics)
            ' The type check keeps subclasses that reassign ObjectType, such as the ellipse, from
            ' also drawing the box outline.
            If ObjectType = enumObjectType.Box Then
                graphics.DrawRectangle(Pen, CreateRectangle(gismap.ProjToPixel(pt1), gismap.ProjToPixel(pt2)))
            End If
        End If

    End Sub

End Class
