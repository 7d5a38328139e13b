Imports System.Runtime.CompilerServices

Friend Module modGraphicsXOR

    ''' <summary>Rubber-band rectangle of a box selection on a graph (dashed gray unless a pen is given).</summary>
    <Extension()>
    Friend Sub DrawXORRectangle(g As Graphics, rect As Rectangle, Optional pen As Pen = Nothing)
        Using DefaultPen As New Pen(Color.Gray) With {.DashStyle = Drawing2D.DashStyle.Dash}
            g.DrawRectangle(If(pen, DefaultPen), rect)
        End Using
    End Sub

End Module
