''' <summary>
''' A drop-down list of the named colours, each drawn with a swatch; Text is the colour's name.
''' </summary>
Public Class ColorPickerCombo
    Inherits ComboBox

    Public Sub New()
        MyBase.New()
        ' DropDownList limits Text to one of the names, and the items are added in hue order.
        DropDownStyle = ComboBoxStyle.DropDownList
        DrawMode = DrawMode.OwnerDrawFixed
        For Each c As Color In NamedColors(False)
            Items.Add(c.Name)
        Next
    End Sub

    ''' <summary>
    ''' The non-system known colours (Transparent left out), by hue or by name.
    ''' </summary>
    Friend Shared Function NamedColors(SortByName As Boolean) As List(Of Color)
        Dim lst As New List(Of Color)
        For Each kc As KnownColor In [Enum].GetValues(GetType(KnownColor))
            Dim c As Color = Color.FromKnownColor(kc)
            ' Alpha 255 leaves out Transparent, and Contains skips any colour already in the list.
            If Not c.IsSystemColor AndAlso c.A = 255 AndAlso Not lst.Contains(c) Then lst.Add(c)
        Next
        If SortByName Then
            lst.Sort(Function(a, b) String.Compare(a.Name, b.Name, StringComparison.OrdinalIgnoreCase))
        Else
            lst.Sort(Function(a, b)
                         Dim r As Integer = a.GetHue.CompareTo(b.GetHue)
                         ' Equal hues fall back to brightness. For example, black, the greys and
                         ' white all have hue 0 and sort darkest first.
                         If r = 0 Then r = a.GetBrightness.CompareTo(b.GetBrightness)
                         Return r
                     End Function)
        End If
        Return lst
    End Function

    Friend Shared Sub DrawColorItem(g As Graphics, bounds As Rectangle, name As String, font As Font, foreColor As Color)
        ' The swatch is 20 pixels wide and inset by 2; the name starts 4 pixels to its right.
        Dim swatch As New Rectangle(bounds.Left + 2, bounds.Top + 2, 20, bounds.Height - 5)
        ' Color.FromName turns the item's text back into its colour.
        Using br As New SolidBrush(Color.FromName(name))
            g.FillRectangle(br, swatch)
        End Using
        g.DrawRectangle(Pens.Black, swatch)
        TextRenderer.DrawText(g, name, font, New Point(swatch.Right + 4, bounds.Top + 1), foreColor)
    End Sub

    Protected Overrides Sub OnDrawItem(e As DrawItemEventArgs)
        e.DrawBackground()
        ' Index is -1 when there is no item to paint; only the background and the focus are drawn
        ' then.
        If e.Index >= 0 Then DrawColorItem(e.Graphics, e.Bounds, CStr(Items(e.Index)), Font, e.ForeColor)
        e.DrawFocusRectangle()
        MyBase.OnDrawItem(e)
    End Sub
End Class
