''' <summary>
''' Converts UTM coordinates (easting, northing in meters) to latitude and longitude on a chosen reference
''' ellipsoid (Tools | Lat/Lon conversion), by the inverse transverse Mercator series (Snyder, USGS PP 1395).
''' </summary>
Public Class clsCoordinates

    ''' <summary>Reference ellipsoids, in the order of <see cref="Ellipsoids"/>.</summary>
    Public Enum enumEllipsoid
        Airy
        AustralianNational
        Bessel1841
        Clarke1866
        Clarke1880
        Everest
        GRS80
        International1924
        Krassovsky
        WGS72
        WGS84
    End Enum

    Public Enum enumNorthSouth
        North
        South
    End Enum

    'name, equatorial radius (m), eccentricity squared; one row per enumEllipsoid member
    Private Shared ReadOnly EllipsoidData As (Name As String, Radius As Double, EccSquared As Double)() = {
        ("Airy", 6377563, 0.00667054),
        ("Australian National", 6378160, 0.006694542),
        ("Bessel 1841", 6377397, 0.006674372),
        ("Clarke 1866", 6378206, 0.006768658),
        ("Clarke 1880", 6378249, 0.006803511),
        ("Everest", 6377276, 0.006637847),
        ("GRS 1980", 6378137, 0.00669438),
        ("International 1924", 6378388, 0.00672267),
        ("Krassovsky", 6378245, 0.006693422),
        ("WGS 72", 6378135, 0.006694318),
        ("WGS 84", 6378137, 0.00669438)}

    Private ReadOnly _Ellipsoid As enumEllipsoid
    Private ReadOnly _Zone As Integer
    Private ReadOnly _NorthSouth As enumNorthSouth

    Public Sub New(Ellipsoid As enumEllipsoid, Zone As Integer, NorthSouth As enumNorthSouth)
        _Ellipsoid = Ellipsoid
        _Zone = Zone
        _NorthSouth = NorthSouth
    End Sub

    ''' <summary>Names of the ellipsoids, in enumEllipsoid order.</summary>
    Public Shared Function Ellipsoids() As List(Of String)
        Return EllipsoidData.Select(Function(d) d.Name).ToList
    End Function

    ''' <summary>Converts easting and northing (m) in this zone and hemisphere; returns X = longitude, Y = latitude (decimal degrees).</summary>
    Public Function UTMtoLatLon(Easting As Double, Northing As Double) As PointF
        Const k0 As Double = 0.9996
        Dim a As Double = EllipsoidData(_Ellipsoid).Radius
        Dim e2 As Double = EllipsoidData(_Ellipsoid).EccSquared
        Dim ep2 As Double = e2 / (1 - e2)
        Dim e1 As Double = (1 - Math.Sqrt(1 - e2)) / (1 + Math.Sqrt(1 - e2))

        Dim x As Double = Easting - 500000.0
        Dim y As Double = If(_NorthSouth = enumNorthSouth.South, Northing - 10000000.0, Northing)
        Dim LongOrigin As Double = (_Zone - 1) * 6 - 180 + 3

        Dim M As Double = y / k0
        Dim mu As Double = M / (a * (1 - e2 / 4 - 3 * e2 * e2 / 64 - 5 * e2 * e2 * e2 / 256))
        Dim phi1 As Double = mu + (3 * e1 / 2 - 27 * e1 ^ 3 / 32) * Math.Sin(2 * mu) +
                             (21 * e1 * e1 / 16 - 55 * e1 ^ 4 / 32) * Math.Sin(4 * mu) +
                             (151 * e1 ^ 3 / 96) * Math.Sin(6 * mu)

        Dim N1 As Double = a / Math.Sqrt(1 - e2 * Math.Sin(phi1) ^ 2)
        Dim T1 As Double = Math.Tan(phi1) ^ 2
        Dim C1 As Double = ep2 * Math.Cos(phi1) ^ 2
        Dim R1 As Double = a * (1 - e2) / Math.Pow(1 - e2 * Math.Sin(phi1) ^ 2, 1.5)
        Dim D As Double = x / (N1 * k0)

        Dim Lat As Double = phi1 - (N1 * Math.Tan(phi1) / R1) *
            (D * D / 2 - (5 + 3 * T1 + 10 * C1 - 4 * C1 * C1 - 9 * ep2) * D ^ 4 / 24 +
             (61 + 90 * T1 + 298 * C1 + 45 * T1 * T1 - 252 * ep2 - 3 * C1 * C1) * D ^ 6 / 720)
        Dim Lon As Double = (D - (1 + 2 * T1 + C1) * D ^ 3 / 6 +
             (5 - 2 * C1 + 28 * T1 - 3 * C1 * C1 + 8 * ep2 + 24 * T1 * T1) * D ^ 5 / 120) / Math.Cos(phi1)

        Return New PointF(CSng(LongOrigin + Lon * 180 / Math.PI), CSng(Lat * 180 / Math.PI))
    End Function

End Class
