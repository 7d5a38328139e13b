' Draws a straight line between two map coordinates. Subclasses reuse the endpoints and reassign
' ObjectType, and the type check in Draw keeps them from also drawing this line.
Imports DotSpatial.Controls
Imports NetTopologySuite.Geometries

''' <summary>
'''线对象类
''' </summary>
''' <remarks></remarks>
Friend Class clsLineObj : Inherits clsGraphObj

    ''' <summary>
    ''' The endpoints stay in map coordinates and are converted with ProjToPixel at draw time.
    ''' </summary>
    Public ReadOnly Property pt1 As Coordinate
    Public ReadOnly Property pt2 As Coordinate

    Friend Sub New(GisMap As Map, Pt1 As Coordinate, Pt2 As Coordinate, Color As Color, Width As Integer)

        MyBase.New(GisMap, Color, Width)
        ObjectType = enumObjectType.Line
        _pt1 = Pt1
        _pt2 = Pt2

    End Sub


    Public Overrides Sub Draw(graphics As Graphics)

        If IsVisible Then
            MyBase.Draw(graphics)
            If ObjectType = enumObjectType.Line Then
                graphics.DrawLine(pen, gismap.ProjToPixel(pt1), gismap.ProjToPixel(pt2))
            End If
        End If

    End Sub

End Class
