Imports NetTopologySuite.Geometries

''' <summary>
''' Plain holder for one tile's grid position, zoom, area and image. Nothing checks that these agree
''' with each other.
''' </summary>
Public Class Tile
    Private m_X As Integer
    ''' <summary>
    ''' This is the Tile Coordinate X
    ''' </summary>
    Public Property X() As Integer
        Get
            Return m_X
        End Get
        Set
            m_X = Value
        End Set
    End Property
    Private m_Y As Integer
    ''' <summary>
    ''' This is the tile coordinate Y
    ''' </summary>
    Public Property Y() As Integer
        Get
            Return m_Y
        End Get
        Set
            m_Y = Value
        End Set
    End Property
    Private m_ZoomLevel As Integer
    ''' <summary>
    ''' This is the tiles zoom level in Tile coordinates
    ''' </summary>
    Public Property ZoomLevel() As Integer
        Get
            Return m_ZoomLevel
        End Get
        Set
            m_ZoomLevel = Value
        End Set
    End Property

    Private m_Envelope As Envelope
    ''' <summary>
    ''' This is the Geographic envelope of the entire map
    ''' </summary>
    Public Property Envelope() As Envelope
        Get
            Return m_Envelope
        End Get
        Set
            m_Envelope = Value
        End Set
    End Property

    ''' <summary>
    ''' The bitmap is kept by reference and Tile never disposes it, so its owner must.
    ''' </summary>
    Private m_Bitmap As Bitmap
    ''' <summary>
    ''' The bitmap representing this tile
    ''' </summary>
    Public Property Bitmap() As Bitmap
        Get
            Return m_Bitmap
        End Get
        Set
            m_Bitmap = Value
        End Set
    End Property

    ''' <summary>
    ''' Nothing is validated; Envelope and Bitmap may be Nothing.
    ''' </summary>
    Public Sub New(x As Integer, y As Integer, zoomLevel As Integer, envelope As Envelope, bitmap As Bitmap)
        Me.X = x
        Me.Y = y
        Me.ZoomLevel = zoomLevel
        Me.Envelope = envelope
        Me.Bitmap = bitmap
    End Sub

    ''' <summary>
    ''' Returns a point containing the X and Y tile coordinates
    ''' </summary>
    Public ReadOnly Property TileXY() As NetTopologySuite.Geometries.Point
        Get
            ' A new Point is built on every call, e.g. X=3, Y=5 gives POINT (3 5). Changing it
            ' does not move the tile.
            Return New NetTopologySuite.Geometries.Point(X, Y)
        End Get
    End Property

End Class
