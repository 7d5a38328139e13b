' Stand-in for DotSpatial.Projections: a projection is its ESRI WKT; points are reprojected by ProjNET.
Imports ProjNet.CoordinateSystems
Imports ProjNet.CoordinateSystems.Transformations

Namespace DotSpatial.Projections

    ''' <summary>A coordinate system kept as ESRI WKT (the text of a .prj file).</summary>
    Public Class ProjectionInfo
        Private _wkt As String = ""

        Public Sub New()
        End Sub

        Public Sub New(name As String, wkt As String)
            _wkt = If(wkt, "")
        End Sub

        ''' <summary>
        ''' The WKT is stored as given and never parsed in this stub, unlike DotSpatial, which reads
        ''' it into projection parameters; IsValid therefore only checks whether the text begins
        ''' with GEOGCS or PROJCS.
        ''' </summary>
        Public Shared Function FromEsriString(wkt As String) As ProjectionInfo
            Return New ProjectionInfo("", wkt)
        End Function

        Public Shared Function Open(prjFile As String) As ProjectionInfo
            If Not IO.File.Exists(prjFile) Then Return Nothing
            Return FromEsriString(IO.File.ReadAllText(prjFile).Trim)
        End Function

        Public Sub SaveAs(prjFile As String)
            IO.File.WriteAllText(prjFile, _wkt)
        End Sub

        Public ReadOnly Property IsValid As Boolean
            Get
                Return _wkt.StartsWith("GEOGCS", StringComparison.OrdinalIgnoreCase) OrElse _wkt.StartsWith("PROJCS", StringComparison.OrdinalIgnoreCase)
            End Get
        End Property

        Public ReadOnly Property IsLatLon As Boolean
            Get
                Return _wkt.StartsWith("GEOGCS", StringComparison.OrdinalIgnoreCase)
            End Get
        End Property

        ''' <summary>Name of the system (first quoted text of the WKT).</summary>
        Public Property Name As String
            Get
                ' The setter below is empty in this stub, so assigning Name has no effect, unlike
                ' DotSpatial, where Name is stored; the getter always reads the first quoted text
                ' of the WKT, e.g. "GCS_WGS_1984" for the WGS 1984 system.
                Return QuotedName(_wkt)
            End Get
            Set(value As String)
            End Set
        End Property

        Public ReadOnly Property GeographicInfo As NamedInfo
            Get
                Dim i = _wkt.IndexOf("GEOGCS", StringComparison.OrdinalIgnoreCase)
                Return New NamedInfo(If(i >= 0, QuotedName(_wkt.Substring(i)), ""))
            End Get
        End Property

        Public ReadOnly Property Unit As NamedInfo
            Get
                Dim i = _wkt.LastIndexOf("UNIT[", StringComparison.OrdinalIgnoreCase)
                Return New NamedInfo(If(i >= 0, QuotedName(_wkt.Substring(i)), ""))
            End Get
        End Property

        Private Shared Function QuotedName(s As String) As String
            Dim i = s.IndexOf(""""c)
            If i < 0 Then Return ""
            Dim j = s.IndexOf(""""c, i + 1)
            Return If(j > i, s.Substring(i + 1, j - i - 1), "")
        End Function

        Public Function ToEsriString() As String
            Return _wkt
        End Function

        ''' <summary>
        ''' Returns the stored ESRI WKT unchanged in this stub, unlike DotSpatial, which builds a
        ''' proj4 parameter string from the parsed projection.
        ''' </summary>
        Public Function ToProj4String() As String
            Return _wkt
        End Function

        Public Overrides Function ToString() As String
            Return If(Name = "", "(none)", Name.Replace("_", " "))
        End Function

        Public Overrides Function Equals(obj As Object) As Boolean
            Dim p = TryCast(obj, ProjectionInfo)
            If p Is Nothing Then Return False
            Return String.Equals(Normal(_wkt), Normal(p._wkt), StringComparison.OrdinalIgnoreCase)
        End Function

        Public Overrides Function GetHashCode() As Integer
            Return Normal(_wkt).ToUpperInvariant.GetHashCode
        End Function

        Private Shared Function Normal(s As String) As String
            Return s.Replace(" ", "").Replace(".0,", ",").Replace(".0]", "]")
        End Function

        Private Function ToCoordinateSystem() As CoordinateSystem
            If Name.IndexOf("Web_Mercator", StringComparison.OrdinalIgnoreCase) >= 0 Then Return ProjectedCoordinateSystem.WebMercator
            Return CType(New CoordinateSystemFactory().CreateFromWkt(_wkt.Replace("""Mercator_Auxiliary_Sphere""", """Mercator_1SP""")), CoordinateSystem)
        End Function

        ''' <summary>Transform of points from this system to another (Nothing when both are the same or either is unknown).</summary>
        Friend Function TransformTo(target As ProjectionInfo) As MathTransform
            If target Is Nothing OrElse Not IsValid OrElse Not target.IsValid OrElse Equals(target) Then Return Nothing
            Dim ct = New CoordinateTransformationFactory().CreateFromCoordinateSystems(ToCoordinateSystem(), target.ToCoordinateSystem())
            Return CType(ct.MathTransform, MathTransform)
        End Function
    End Class

    Public Class NamedInfo
        Public Sub New(name As String)
            Me.Name = name
        End Sub
        Public Property Name As String
    End Class

    ''' <summary>The few named systems the callers pick.</summary>
    Public Class KnownCoordinateSystems
        Private Const GcsWgs84 As String = "GEOGCS[""GCS_WGS_1984"",DATUM[""D_WGS_1984"",SPHEROID[""WGS_1984"",6378137.0,298.257223563]],PRIMEM[""Greenwich"",0.0],UNIT[""Degree"",0.0174532925199433]]"
        Friend Const GcsNad83 As String = "GEOGCS[""GCS_North_American_1983"",DATUM[""D_North_American_1983"",SPHEROID[""GRS_1980"",6378137.0,298.257222101]],PRIMEM[""Greenwich"",0.0],UNIT[""Degree"",0.0174532925199433]]"

        Public Shared ReadOnly Property Geographic As New GeographicSystems
        Public Shared ReadOnly Property Projected As New ProjectedSystems

        Public Class GeographicSystems
            Public ReadOnly Property World As New WorldGeographic
        End Class

        Public Class WorldGeographic
            Public ReadOnly Property WGS1984 As ProjectionInfo
                Get
                    Return New ProjectionInfo("", GcsWgs84)
                End Get
            End Property
        End Class

        Public Class ProjectedSystems
            Public ReadOnly Property World As New WorldProjected
            Public ReadOnly Property NorthAmerica As New NorthAmericaProjected
            Public ReadOnly Property UtmNad1983 As New UtmNad1983Systems
        End Class

        Public Class WorldProjected
            Public ReadOnly Property WebMercator As ProjectionInfo
                Get
                    Return New ProjectionInfo("", "PROJCS[""WGS_1984_Web_Mercator_Auxiliary_Sphere""," & GcsWgs84 & ",PROJECTION[""Mercator_Auxiliary_Sphere""],PARAMETER[""False_Easting"",0.0],PARAMETER[""False_Northing"",0.0],PARAMETER[""Central_Meridian"",0.0],PARAMETER[""Standard_Parallel_1"",0.0],PARAMETER[""Auxiliary_Sphere_Type"",0.0],UNIT[""Meter"",1.0]]")
                End Get
            End Property
        End Class

        Public Class NorthAmericaProjected
            Public ReadOnly Property USAContiguousAlbersEqualAreaConicUSGS As ProjectionInfo
                Get
                    Return New ProjectionInfo("", "PROJCS[""USA_Contiguous_Albers_Equal_Area_Conic_USGS_version""," & GcsNad83 & ",PROJECTION[""Albers""],PARAMETER[""False_Easting"",0.0],PARAMETER[""False_Northing"",0.0],PARAMETER[""Central_Meridian"",-96.0],PARAMETER[""Standard_Parallel_1"",29.5],PARAMETER[""Standard_Parallel_2"",45.5],PARAMETER[""Latitude_Of_Origin"",23.0],UNIT[""Meter"",1.0]]")
                End Get
            End Property
        End Class

        Public Class UtmNad1983Systems
            ''' <summary>"NAD1983UTMZone{n}N" → the UTM zone n (north) on NAD83.</summary>
            Public Function GetProjection(name As String) As ProjectionInfo
                ' The system is built from the zone number rather than read from a stored
                ' definition; the central meridian is zone*6-183, so zone 10 gives -123 and zone
                ' 19 gives -69, and a name without "Zone<n>N" gives Nothing.
                Dim m = Text.RegularExpressions.Regex.Match(name, "Zone(\d+)N", Text.RegularExpressions.RegexOptions.IgnoreCase)
                If Not m.Success Then Return Nothing
                Dim zone = CInt(m.Groups(1).Value)
                Return New ProjectionInfo("", String.Format(Globalization.CultureInfo.InvariantCulture,
                    "PROJCS[""NAD_1983_UTM_Zone_{0}N""," & GcsNad83 & ",PROJECTION[""Transverse_Mercator""],PARAMETER[""False_Easting"",500000.0],PARAMETER[""False_Northing"",0.0],PARAMETER[""Central_Meridian"",{1}.0],PARAMETER[""Scale_Factor"",0.9996],PARAMETER[""Latitude_Of_Origin"",0.0],UNIT[""Meter"",1.0]]",
                    zone, zone * 6 - 183))
            End Function
        End Class
    End Class

End Namespace

Namespace DotSpatial.Projections.Forms

    ''' <summary>Picker of a coordinate system: a list of the known systems.</summary>
    Public Class ProjectionSelectDialog
        Inherits Form

        Private ReadOnly lst As New ListBox With {.Dock = DockStyle.Fill}
        Private ReadOnly choices As New List(Of ProjectionInfo)

        Public Sub New()
            Text = "Select Projection"
            Dim ok As New Button With {.Text = "OK", .Dock = DockStyle.Bottom, .DialogResult = DialogResult.OK}
            Controls.Add(lst)
            Controls.Add(ok)
            AcceptButton = ok
            ' Only thirteen systems are offered here (WGS 1984, Web Mercator, the contiguous USA
            ' Albers and UTM zones 10 to 19 north on NAD83), unlike the DotSpatial dialog, which
            ' lets the user browse the whole catalogue of known systems.
            choices.Add(KnownCoordinateSystems.Geographic.World.WGS1984)
            choices.Add(KnownCoordinateSystems.Projected.World.WebMercator)
            choices.Add(KnownCoordinateSystems.Projected.NorthAmerica.USAContiguousAlbersEqualAreaConicUSGS)
            For z = 10 To 19
                choices.Add(KnownCoordinateSystems.Projected.UtmNad1983.GetProjection($"NAD1983UTMZone{z}N"))
            Next
            For Each p In choices
                lst.Items.Add(p.ToString)
            Next
        End Sub

        Public Property SelectedCoordinateSystem As ProjectionInfo
            Get
                Return If(lst.SelectedIndex >= 0, choices(lst.SelectedIndex), Nothing)
            End Get
            Set(value As ProjectionInfo)
                lst.SelectedIndex = choices.FindIndex(Function(p) p.Equals(value))
            End Set
        End Property
    End Class

End Namespace
