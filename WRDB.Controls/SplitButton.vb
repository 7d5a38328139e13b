''' <summary>
''' A button with a drop-down arrow on its right: a click on the arrow shows SplitMenuStrip (or SplitMenu)
''' below the button; a click elsewhere raises the usual Click.
''' </summary>
Public Class SplitButton
    Inherits Button

    ''' <summary>
    ''' ArrowBounds gives this strip to both the click test and the drawing, so changing the width
    ''' moves both together.
    ''' </summary>
    Private Const SplitWidth As Integer = 18

    Public Property SplitMenu As ContextMenu
    Public Property SplitMenuStrip As ContextMenuStrip

    Private ReadOnly Property HasMenu As Boolean
        Get
            Return SplitMenuStrip IsNot Nothing OrElse SplitMenu IsNot Nothing
        End Get
    End Property

    Private Function ArrowBounds() As Rectangle
        Return New Rectangle(Width - SplitWidth, 0, SplitWidth, Height)
    End Function

    Protected Overrides Sub OnMouseDown(mevent As MouseEventArgs)
        ' A left press on the arrow strip opens the menu instead of reaching the base handler; any
        ' other press goes on as usual.
        If HasMenu AndAlso mevent.Button = MouseButtons.Left AndAlso ArrowBounds().Contains(mevent.Location) Then
            ShowSplitMenu()
        Else
            MyBase.OnMouseDown(mevent)
        End If
    End Sub

    Private Sub ShowSplitMenu()
        ' (0, Height) in the button's own coordinates is its bottom-left corner, so the menu opens
        ' right under the button; SplitMenuStrip wins when both menus are set.
        Dim pt As New Point(0, Height)
        If SplitMenuStrip IsNot Nothing Then
            SplitMenuStrip.Show(Me, pt)
        ElseIf SplitMenu IsNot Nothing Then
            SplitMenu.Show(Me, pt)
        End If
    End Sub

    Protected Overrides Sub OnPaint(pevent As PaintEventArgs)
        MyBase.OnPaint(pevent)
        If Not HasMenu Then Exit Sub
        Dim r As Rectangle = ArrowBounds()
        ' For a 75 by 23 button the strip starts at x = 57 and mid is (66, 11), giving a downward
        ' triangle (63, 10), (70, 10), (66, 14).
        Dim mid As New Point(r.Left + r.Width \ 2, r.Top + r.Height \ 2)
        Dim arrow() As Point = {New Point(mid.X - 3, mid.Y - 1), New Point(mid.X + 4, mid.Y - 1), New Point(mid.X, mid.Y + 3)}
        Using br As New SolidBrush(If(Enabled, ForeColor, SystemColors.GrayText))
            pevent.Graphics.FillPolygon(br, arrow)
        End Using
        Using pn As New Pen(SystemColors.ControlDark)
            pevent.Graphics.DrawLine(pn, r.Left, r.Top + 4, r.Left, r.Bottom - 5)
        End Using
    End Sub
End Class
