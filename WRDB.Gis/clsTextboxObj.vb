' Draws a text label at a map coordinate as a white box outlined with the shape's pen, with the
' text centred inside in the shape's colour.
Imports DotSpatial.Controls
Imports NetTopologySuite.Geometries

''' <summary>
'''文本对象类
''' </summary>
''' <remarks></remarks>
Friend Class clsTextboxObj : Inherits clsGraphObj

    Public Property pt1 As Coordinate
    Public Property text As String = ""

    Friend Sub New(GisMap As Map, Pt1 As Coordinate, Text As String, Color As Color, Width As Integer)

        MyBase.New(GisMap, Color, Width)
        ObjectType = enumObjectType.Textbox
        _pt1 = Pt1
        _text = Text

    End Sub


    Public Overrides Sub Draw(graphics As Graphics)

        If IsVisible Then
            MyBase.Draw(graphics)

            Using fnt As New Font("Arial", 10, GraphicsUnit.Point)
            Dim sizeF As SizeF = graphics.MeasureString(text, fnt)
            ' The box's top-left corner is the projected point and its size is the measured text
            ' in Arial 10 pt, so the label extends right and down from the anchor.
            Dim rect As New Rectangle(gismap.ProjToPixel(pt1), New Size(sizeF.Width, sizeF.Height))

            Using whiteBrush As New SolidBrush(Drawing.Color.White), textBrush As New SolidBrush(color), fmt As New StringFormat() With {.Alignment = StringAlignment.Center}
            graphics.FillRectangle(whiteBrush, rect)
            graphics.DrawRectangle(pen, rect)
            ' Drawing at the box's horizontal midpoint with centre alignment centres the text in
            ' the box.
            graphics.DrawString(text, fnt, textBrush, CSng((rect.Left + rect.Right) / 2), rect.Top, fmt)
            End Using
            End Using
        End If

    End Sub

End Class
