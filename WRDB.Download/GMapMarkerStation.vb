' Draws a station marker on a GMap.NET map from a named image resource, scaled by a fixed factor.
' The constructor sizes the marker from a reference image. OnRender reloads the named image on
' every draw.
Imports GMap.NET.WindowsForms

Public Class GMapMarkerStation
    Inherits GMap.NET.WindowsForms.GMapMarker

    Private RedPen As New Pen(Brushes.Red)
    Private _ImageName As String
    Private _ScaleFactor As Single

    Public Sub New(p As GMap.NET.PointLatLng, ScaleFactor As Single, ToolTip As String, ImageName As String)
        MyBase.New(p)
        _ScaleFactor = ScaleFactor
        _ImageName = ImageName
        ' The hit area comes from blue_MarkerA scaled by ScaleFactor, so every marker gets the
        ' same size whatever image it draws.
        Using Mark As Image = My.Resources.blue_MarkerA
            Size = New System.Drawing.Size(CInt(Mark.Size.Width * ScaleFactor),
                                           CInt(Mark.Size.Height * ScaleFactor))
        End Using
        ' Centres the marker horizontally and puts its bottom edge on the coordinate.
        Offset = New Point(CInt((-Size.Width) / 2), -Size.Height)
        ToolTipText = ToolTip
        ToolTipMode = MarkerTooltipMode.OnMouseOver
    End Sub

    Public Overrides Sub OnRender(g As System.Drawing.Graphics)
        ' If no resource matches the name, nothing is drawn for this marker.
        Dim NewMark As Image = CType(My.Resources.ResourceManager.GetObject(_ImageName), Image)

        If NewMark IsNot Nothing Then
            Dim Loc As Point = LocalPosition
            g.DrawImage(NewMark, Loc.X, Loc.Y, NewMark.Width * _ScaleFactor, NewMark.Height * _ScaleFactor)
            NewMark.Dispose()
        End If
    End Sub

End Class
