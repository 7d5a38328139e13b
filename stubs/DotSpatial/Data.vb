' Stand-in for DotSpatial.Data: feature sets over NetTopologySuite geometries and a DataTable, shapefiles through
' NetTopologySuite.IO.Esri.Shapefile, and a plain in-memory raster.
Imports NetTopologySuite.Geometries
Imports DotSpatial.Projections
Imports NtsShapefile = NetTopologySuite.IO.Esri.Shapefile
Imports NetTopologySuite.IO.Esri
Imports NetTopologySuite.IO.Esri.Shapefiles.Writers

Namespace DotSpatial.Data

    Public Enum FeatureType
        Unspecified
        Point
        Line
        Polygon
        MultiPoint
    End Enum

    Public Interface IProgressHandler
        Sub Progress(percent As Integer, message As String)
        Sub Reset()
    End Interface

    Public Interface IReproject
        Property Projection As ProjectionInfo
        Sub Reproject(targetProjection As ProjectionInfo)
        ReadOnly Property CanReproject As Boolean
    End Interface

    Public Interface IDisposeLock
        Sub LockDispose()
        Sub UnlockDispose()
    End Interface

    ''' <summary>Rectangle in map units.</summary>
    Public Class Extent
        Public Property MinX As Double
        Public Property MinY As Double
        Public Property MaxX As Double
        Public Property MaxY As Double

        Public Sub New()
            MinX = Double.NaN : MinY = Double.NaN : MaxX = Double.NaN : MaxY = Double.NaN
        End Sub

        Public Sub New(xMin As Double, yMin As Double, xMax As Double, yMax As Double)
            SetValues(xMin, yMin, xMax, yMax)
        End Sub

        Public Sub New(env As Envelope)
            Me.New()
            If env IsNot Nothing AndAlso Not env.IsNull Then SetValues(env.MinX, env.MinY, env.MaxX, env.MaxY)
        End Sub

        Public Sub SetValues(xMin As Double, yMin As Double, xMax As Double, yMax As Double)
            MinX = Math.Min(xMin, xMax) : MaxX = Math.Max(xMin, xMax)
            MinY = Math.Min(yMin, yMax) : MaxY = Math.Max(yMin, yMax)
        End Sub

        Public ReadOnly Property Width As Double
            Get
                Return MaxX - MinX
            End Get
        End Property

        Public ReadOnly Property Height As Double
            Get
                Return MaxY - MinY
            End Get
        End Property

        Public ReadOnly Property Center As Coordinate
            Get
                Return New Coordinate((MinX + MaxX) / 2, (MinY + MaxY) / 2)
            End Get
        End Property

        Public Function IsEmpty() As Boolean
            Return Double.IsNaN(MinX) OrElse Double.IsNaN(MaxX) OrElse Double.IsNaN(MinY) OrElse Double.IsNaN(MaxY)
        End Function

        Public Sub ExpandBy(distance As Double)
            MinX -= distance : MinY -= distance : MaxX += distance : MaxY += distance
        End Sub

        Public Sub ExpandToInclude(ext As Extent)
            If ext Is Nothing OrElse ext.IsEmpty Then Return
            If IsEmpty() Then
                SetValues(ext.MinX, ext.MinY, ext.MaxX, ext.MaxY)
            Else
                SetValues(Math.Min(MinX, ext.MinX), Math.Min(MinY, ext.MinY), Math.Max(MaxX, ext.MaxX), Math.Max(MaxY, ext.MaxY))
            End If
        End Sub

        Public Function Intersects(env As Envelope) As Boolean
            Return Not IsEmpty() AndAlso ToEnvelope.Intersects(env)
        End Function

        Public Function Intersects(c As Coordinate) As Boolean
            Return Not IsEmpty() AndAlso ToEnvelope.Intersects(c)
        End Function

        Public Function ToEnvelope() As Envelope
            If IsEmpty() Then Return New Envelope()
            Return New Envelope(MinX, MaxX, MinY, MaxY)
        End Function

        Public Function Clone() As Extent
            Return CType(MemberwiseClone(), Extent)
        End Function

        Public Overrides Function ToString() As String
            Return $"{MinX}, {MinY}, {MaxX}, {MaxY}"
        End Function
    End Class

    Public Interface IDataSet
        Inherits IReproject, IDisposable
        Property Filename As String
        Property Name As String
        ReadOnly Property FilePath As String
        ReadOnly Property Extent As Extent
        Sub Save()
        Sub Close()
    End Interface

    ''' <summary>Common part of every data set: file name, projection, dispose.</summary>
    Public MustInherit Class DataSet
        Implements IDataSet

        Private _name As String

        Public Property Filename As String Implements IDataSet.Filename

        Public Property Name As String Implements IDataSet.Name
            Get
                Return If(_name, If(String.IsNullOrEmpty(Filename), "", IO.Path.GetFileNameWithoutExtension(Filename)))
            End Get
            Set(value As String)
                _name = value
            End Set
        End Property

        Public ReadOnly Property FilePath As String Implements IDataSet.FilePath
            Get
                Return Filename
            End Get
        End Property

        Public Overridable Property Projection As ProjectionInfo = New ProjectionInfo Implements IReproject.Projection

        Public ReadOnly Property CanReproject As Boolean Implements IReproject.CanReproject
            Get
                Return Projection IsNot Nothing AndAlso Projection.IsValid
            End Get
        End Property

        Public Overridable Sub Reproject(targetProjection As ProjectionInfo) Implements IReproject.Reproject
            Projection = targetProjection
        End Sub

        Public MustOverride ReadOnly Property Extent As Extent Implements IDataSet.Extent
        Public MustOverride Sub Save() Implements IDataSet.Save

        Public Overridable Sub Close() Implements IDataSet.Close
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Close()
        End Sub

        ''' <summary>Projection read from the .prj file beside a data file.</summary>
        Protected Sub ReadProjection()
            Dim prj = IO.Path.ChangeExtension(Filename, ".prj")
            Projection = If(ProjectionInfo.Open(prj), New ProjectionInfo)
        End Sub

        Protected Sub WriteProjection()
            If Projection IsNot Nothing AndAlso Projection.IsValid Then Projection.SaveAs(IO.Path.ChangeExtension(Filename, ".prj"))
        End Sub
    End Class

    Public Interface IFeature
        Property Geometry As Geometry
        Property DataRow As DataRow
        ReadOnly Property FeatureType As FeatureType
        Property ParentFeatureSet As IFeatureSet
        Function Intersects(env As Envelope) As Boolean
        Function ToShape() As Shape
    End Interface

    ''' <summary>One geometry with its attribute row.</summary>
    Public Class Feature
        Implements IFeature

        Public Sub New()
        End Sub

        Public Sub New(geometry As Geometry)
            Me.Geometry = geometry
        End Sub

        Public Sub New(type As FeatureType, coordinates As IEnumerable(Of Coordinate))
            Dim pts = coordinates.ToArray
            Dim gf = NetTopologySuite.NtsGeometryServices.Instance.CreateGeometryFactory()
            Select Case type
                Case FeatureType.Point : Geometry = gf.CreatePoint(pts(0))
                Case FeatureType.MultiPoint : Geometry = gf.CreateMultiPointFromCoords(pts)
                Case FeatureType.Line : Geometry = gf.CreateLineString(pts)
                Case Else
                    If Not pts(0).Equals2D(pts(pts.Length - 1)) Then pts = pts.Concat({pts(0).Copy}).ToArray
                    Geometry = gf.CreatePolygon(pts)
            End Select
        End Sub

        Public Property Geometry As Geometry Implements IFeature.Geometry
        Public Property DataRow As DataRow Implements IFeature.DataRow
        Public Property ParentFeatureSet As IFeatureSet Implements IFeature.ParentFeatureSet

        Public ReadOnly Property FeatureType As FeatureType Implements IFeature.FeatureType
            Get
                Return TypeOfGeometry(Geometry)
            End Get
        End Property

        Friend Shared Function TypeOfGeometry(g As Geometry) As FeatureType
            If TypeOf g Is Point Then Return FeatureType.Point
            If TypeOf g Is MultiPoint Then Return FeatureType.MultiPoint
            If TypeOf g Is LineString OrElse TypeOf g Is MultiLineString Then Return FeatureType.Line
            If TypeOf g Is Polygon OrElse TypeOf g Is MultiPolygon Then Return FeatureType.Polygon
            Return FeatureType.Unspecified
        End Function

        Public Function Intersects(env As Envelope) As Boolean Implements IFeature.Intersects
            Return Geometry IsNot Nothing AndAlso Geometry.EnvelopeInternal.Intersects(env) AndAlso Geometry.Intersects(Geometry.Factory.ToGeometry(env))
        End Function

        Public Function Intersects(g As Geometry) As Boolean
            Return Geometry IsNot Nothing AndAlso Geometry.Intersects(g)
        End Function

        Public Function ToShape() As Shape Implements IFeature.ToShape
            Return New Shape(Geometry)
        End Function
    End Class

    ''' <summary>A detached copy of a feature's geometry.</summary>
    Public Class Shape
        Private ReadOnly _g As Geometry
        Public Sub New(g As Geometry)
            _g = g
        End Sub
        Public Function ToGeometry() As Geometry
            Return _g.Copy
        End Function
    End Class

    Public Interface IFeatureList
        Inherits IList(Of IFeature)
        Sub SuspendEvents()
        Sub ResumeEvents()
    End Interface

    ''' <summary>The features of a set; adding one adds its attribute row to the set's table.</summary>
    Public Class FeatureList
        Inherits ObjectModel.Collection(Of IFeature)
        Implements IFeatureList

        Private ReadOnly _owner As FeatureSet

        Friend Sub New(owner As FeatureSet)
            _owner = owner
        End Sub

        ''' <summary>
        ''' SuspendEvents and ResumeEvents have empty bodies in this stub, which raises no list
        ''' events at all. In DotSpatial the feature list raises events when features are added or
        ''' removed, and these calls hold those events back until they are resumed.
        ''' </summary>
        Public Sub SuspendEvents() Implements IFeatureList.SuspendEvents
        End Sub

        Public Sub ResumeEvents() Implements IFeatureList.ResumeEvents
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, item As IFeature)
            item.ParentFeatureSet = _owner
            Dim table = _owner.DataTable
            If item.DataRow Is Nothing OrElse item.DataRow.Table IsNot table Then
                Dim row = table.NewRow
                If item.DataRow IsNot Nothing Then
                    For Each col As DataColumn In item.DataRow.Table.Columns
                        If table.Columns.Contains(col.ColumnName) Then row(col.ColumnName) = item.DataRow(col)
                    Next
                End If
                item.DataRow = row
            End If
            If item.DataRow.RowState = DataRowState.Detached Then table.Rows.InsertAt(item.DataRow, index)
            MyBase.InsertItem(index, item)
        End Sub

        Protected Overrides Sub RemoveItem(index As Integer)
            Dim row = Item(index).DataRow
            MyBase.RemoveItem(index)
            If row IsNot Nothing AndAlso row.RowState <> DataRowState.Detached Then _owner.DataTable.Rows.Remove(row)
        End Sub

        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            _owner.DataTable.Rows.Clear()
        End Sub
    End Class

    Public Interface IFeatureSet
        Inherits IDataSet
        ReadOnly Property Features As IFeatureList
        Property DataTable As DataTable
        Property FeatureType As FeatureType
        ReadOnly Property NumRows As Integer
        ReadOnly Property AttributesPopulated As Boolean
        Function AddFeature(geometry As Geometry) As IFeature
        Sub SaveAs(fileName As String, overwrite As Boolean)
        Function SelectByAttribute(filterExpression As String) As List(Of IFeature)
        Function SelectIndexByAttribute(filterExpression As String) As List(Of Integer)
        Sub FillAttributes()
        Sub InitializeVertices()
        Sub InvalidateVertices()
        Sub UpdateExtent()
        Sub InvalidateEnvelope()
    End Interface

    ''' <summary>Features (NTS geometries) with one attribute row each.</summary>
    Public Class FeatureSet
        Inherits DataSet
        Implements IFeatureSet

        Private _features As FeatureList
        Private _table As New DataTable

        Public Sub New()
            _features = New FeatureList(Me)
        End Sub

        Public Sub New(type As FeatureType)
            Me.New()
            FeatureType = type
        End Sub

        Public Sub New(features As IEnumerable(Of IFeature))
            Me.New()
            For Each f In features
                If FeatureType = FeatureType.Unspecified Then FeatureType = f.FeatureType
                If f.DataRow IsNot Nothing AndAlso _table.Columns.Count = 0 Then _table = f.DataRow.Table.Clone
                _features.Add(New Feature(f.Geometry.Copy) With {.DataRow = f.DataRow})
            Next
        End Sub

        Public ReadOnly Property Features As IFeatureList Implements IFeatureSet.Features
            Get
                Return _features
            End Get
        End Property

        Public Property DataTable As DataTable Implements IFeatureSet.DataTable
            Get
                Return _table
            End Get
            Set(value As DataTable)
                _table = value
                For i = 0 To Math.Min(_features.Count, value.Rows.Count) - 1
                    _features(i).DataRow = value.Rows(i)
                Next
            End Set
        End Property

        Public Property FeatureType As FeatureType Implements IFeatureSet.FeatureType

        Public ReadOnly Property NumRows As Integer Implements IFeatureSet.NumRows
            Get
                Return _table.Rows.Count
            End Get
        End Property

        Public ReadOnly Property AttributesPopulated As Boolean Implements IFeatureSet.AttributesPopulated
            Get
                ' This is always True in this stub, because OpenFile loads every attribute row
                ' together with its geometry. In DotSpatial a file-backed set can report False
                ' until FillAttributes reads the table.
                Return True
            End Get
        End Property

        Public Overrides ReadOnly Property Extent As Extent
            Get
                Dim env As New Envelope
                For Each f In _features
                    If f.Geometry IsNot Nothing Then env.ExpandToInclude(f.Geometry.EnvelopeInternal)
                Next
                Return New Extent(env)
            End Get
        End Property

        Public Function AddFeature(geometry As Geometry) As IFeature Implements IFeatureSet.AddFeature
            If FeatureType = FeatureType.Unspecified Then FeatureType = Feature.TypeOfGeometry(geometry)
            Dim f As New Feature(geometry)
            _features.Add(f)
            Return f
        End Function

        Public Function SelectIndexByAttribute(filterExpression As String) As List(Of Integer) Implements IFeatureSet.SelectIndexByAttribute
            Dim rows = New HashSet(Of DataRow)(_table.Select(filterExpression))
            Dim result As New List(Of Integer)
            For i = 0 To _table.Rows.Count - 1
                If rows.Contains(_table.Rows(i)) Then result.Add(i)
            Next
            Return result
        End Function

        Public Function SelectByAttribute(filterExpression As String) As List(Of IFeature) Implements IFeatureSet.SelectByAttribute
            Return SelectIndexByAttribute(filterExpression).Select(Function(i) _features(i)).ToList
        End Function

        ''' <summary>
        ''' This does nothing in this stub. In DotSpatial it loads the attribute table from the data
        ''' source into DataTable.
        ''' </summary>
        Public Sub FillAttributes() Implements IFeatureSet.FillAttributes
        End Sub

        ''' <summary>
        ''' InitializeVertices and InvalidateVertices have empty bodies in this stub. In DotSpatial
        ''' they build and discard the cached vertex array and shape indices used for drawing.
        ''' </summary>
        Public Sub InitializeVertices() Implements IFeatureSet.InitializeVertices
        End Sub

        Public Sub InvalidateVertices() Implements IFeatureSet.InvalidateVertices
        End Sub

        ''' <summary>
        ''' UpdateExtent and InvalidateEnvelope do nothing in this stub, because Extent is
        ''' recomputed from the geometries each time it is read. DotSpatial caches the envelope, and
        ''' these calls refresh or discard that cache.
        ''' </summary>
        Public Sub UpdateExtent() Implements IFeatureSet.UpdateExtent
        End Sub

        Public Sub InvalidateEnvelope() Implements IFeatureSet.InvalidateEnvelope
        End Sub

        Public Overrides Sub Reproject(targetProjection As ProjectionInfo)
            Dim t = If(Projection, New ProjectionInfo).TransformTo(targetProjection)
            If t IsNot Nothing Then
                For Each f In _features
                    Dim g = f.Geometry.Copy
                    g.Apply(New ProjectionFilter(t))
                    g.GeometryChanged()
                    f.Geometry = g
                Next
            End If
            Projection = targetProjection
        End Sub

        ''' <summary>Opens a shapefile.</summary>
        Public Shared Function Open(fileName As String) As IFeatureSet
            Return Shapefile.OpenFile(fileName)
        End Function

        Public Overrides Sub Save()
            SaveAs(Filename, True)
        End Sub

        Public Sub SaveAs(fileName As String, overwrite As Boolean) Implements IFeatureSet.SaveAs
            If Not overwrite AndAlso IO.File.Exists(fileName) Then Throw New IO.IOException("File exists: " & fileName)
            Shapefile.Write(Me, fileName)
            Me.Filename = fileName
            WriteProjection()
        End Sub
    End Class

    ''' <summary>Applies a ProjNET transform to each coordinate of a geometry.</summary>
    Friend Class ProjectionFilter
        Implements ICoordinateSequenceFilter

        Private ReadOnly _t As ProjNet.CoordinateSystems.Transformations.MathTransform

        Public Sub New(t As ProjNet.CoordinateSystems.Transformations.MathTransform)
            _t = t
        End Sub

        Public Sub Filter(seq As CoordinateSequence, i As Integer) Implements ICoordinateSequenceFilter.Filter
            Dim p = _t.Transform({seq.GetX(i), seq.GetY(i)})
            seq.SetX(i, p(0))
            seq.SetY(i, p(1))
        End Sub

        Public ReadOnly Property Done As Boolean Implements ICoordinateSequenceFilter.Done
            Get
                Return False
            End Get
        End Property

        Public ReadOnly Property GeometryChanged As Boolean Implements ICoordinateSequenceFilter.GeometryChanged
            Get
                Return True
            End Get
        End Property
    End Class

    ''' <summary>A feature set read from and written to an ESRI shapefile (.shp, .shx, .dbf, .prj).</summary>
    Public Class Shapefile
        Inherits FeatureSet

        Public Sub New()
        End Sub

        Public Sub New(type As FeatureType)
            MyBase.New(type)
        End Sub

        Friend Shared Function OpenFile(fileName As String) As Shapefile
            Dim sf As Shapefile
            Using reader = NtsShapefile.OpenRead(fileName)
                Select Case reader.ShapeType
                    Case ShapeType.Point, ShapeType.PointM, ShapeType.PointZM, ShapeType.MultiPoint, ShapeType.MultiPointM, ShapeType.MultiPointZM
                        sf = New PointShapefile
                    Case ShapeType.PolyLine, ShapeType.PolyLineM, ShapeType.PolyLineZM
                        sf = New LineShapefile
                    Case Else
                        sf = New PolygonShapefile
                End Select
                Dim table As New DataTable
                For Each fld In reader.Fields
                    table.Columns.Add(fld.Name, ClrType(fld))
                Next
                sf.DataTable = table
                While reader.Read()
                    Dim f = sf.AddFeature(reader.Geometry)
                    For Each fld In reader.Fields
                        f.DataRow(fld.Name) = If(fld.Value, DBNull.Value)
                    Next
                End While
            End Using
            sf.Filename = fileName
            sf.ReadProjection()
            sf.DataTable.AcceptChanges()
            Return sf
        End Function

        Private Shared Function ClrType(fld As Dbf.Fields.DbfField) As Type
            Select Case True
                Case TypeOf fld Is Dbf.Fields.DbfCharacterField : Return GetType(String)
                Case TypeOf fld Is Dbf.Fields.DbfDateField : Return GetType(Date)
                Case TypeOf fld Is Dbf.Fields.DbfLogicalField : Return GetType(Boolean)
                Case TypeOf fld Is Dbf.Fields.DbfNumericInt32Field : Return GetType(Integer)
                Case TypeOf fld Is Dbf.Fields.DbfNumericInt64Field : Return GetType(Long)
                Case TypeOf fld Is Dbf.Fields.DbfNumericDecimalField : Return GetType(Decimal)
                Case Else : Return GetType(Double)
            End Select
        End Function

        Friend Shared Sub Write(fs As FeatureSet, fileName As String)
            Dim type = fs.FeatureType
            If type = FeatureType.Unspecified AndAlso fs.Features.Count > 0 Then type = fs.Features(0).FeatureType
            Dim shpType = If(type = FeatureType.Point, ShapeType.Point, If(type = FeatureType.MultiPoint, ShapeType.MultiPoint, If(type = FeatureType.Line, ShapeType.PolyLine, ShapeType.Polygon)))
            Dim options As New ShapefileWriterOptions(shpType)
            Dim names As New List(Of String)
            For Each col As DataColumn In fs.DataTable.Columns
                Dim name = Left(col.ColumnName, 10)
                Select Case System.Type.GetTypeCode(col.DataType)
                    Case TypeCode.String, TypeCode.Char, TypeCode.Object
                        Dim width = 1
                        For Each r As DataRow In fs.DataTable.Rows
                            If Not IsDBNull(r(col)) Then width = Math.Max(width, r(col).ToString.Length)
                        Next
                        options.AddCharacterField(name, Math.Min(254, If(col.MaxLength > 0, Math.Max(col.MaxLength, width), Math.Max(width, 20))))
                    Case TypeCode.Int16, TypeCode.Int32, TypeCode.Byte, TypeCode.SByte, TypeCode.UInt16 : options.AddNumericInt32Field(name)
                    Case TypeCode.Int64, TypeCode.UInt32, TypeCode.UInt64 : options.AddNumericInt64Field(name)
                    Case TypeCode.Boolean : options.AddLogicalField(name)
                    Case TypeCode.DateTime : options.AddDateField(name)
                    Case Else : options.AddNumericDoubleField(name)
                End Select
                names.Add(col.ColumnName)
            Next
            If names.Count = 0 Then options.AddNumericInt32Field("FID")
            Dim dir = IO.Path.GetDirectoryName(IO.Path.GetFullPath(fileName))
            If Not IO.Directory.Exists(dir) Then IO.Directory.CreateDirectory(dir)
            Using writer = NtsShapefile.OpenWrite(fileName, options)
                For i = 0 To fs.Features.Count - 1
                    Dim f = fs.Features(i)
                    writer.Geometry = f.Geometry
                    If names.Count = 0 Then
                        writer.Fields(0).Value = i
                    Else
                        For c = 0 To names.Count - 1
                            Dim v = If(f.DataRow Is Nothing, DBNull.Value, f.DataRow(names(c)))
                            writer.Fields(c).Value = If(IsDBNull(v), Nothing, ConvertValue(v, writer.Fields(c)))
                        Next
                    End If
                    writer.Write()
                Next
            End Using
        End Sub

        Private Shared Function ConvertValue(v As Object, fld As Dbf.Fields.DbfField) As Object
            Select Case True
                Case TypeOf fld Is Dbf.Fields.DbfCharacterField : Return v.ToString
                Case TypeOf fld Is Dbf.Fields.DbfNumericInt32Field : Return CInt(v)
                Case TypeOf fld Is Dbf.Fields.DbfNumericInt64Field : Return CLng(v)
                Case TypeOf fld Is Dbf.Fields.DbfLogicalField : Return CBool(v)
                Case TypeOf fld Is Dbf.Fields.DbfDateField : Return CDate(v)
                Case Else : Return CDbl(v)
            End Select
        End Function
    End Class

    Public Class PointShapefile
        Inherits Shapefile
        Public Sub New()
            MyBase.New(FeatureType.Point)
        End Sub
        ''' <summary>
        ''' This only records the file name, so the set starts with no features. DotSpatial's
        ''' constructor that takes a file name opens and reads the shapefile.
        ''' </summary>
        Public Sub New(fileName As String)
            MyBase.New(FeatureType.Point)
            Filename = fileName
        End Sub
        Public Overloads Sub SaveAs(fileName As String, overwrite As Boolean, progressHandler As IProgressHandler)
            SaveAs(fileName, overwrite)
        End Sub
    End Class

    Public Class LineShapefile
        Inherits Shapefile
        Public Sub New()
            MyBase.New(FeatureType.Line)
        End Sub
    End Class

    Public Class PolygonShapefile
        Inherits Shapefile
        Public Sub New()
            MyBase.New(FeatureType.Polygon)
        End Sub
    End Class

    ''' <summary>Row and column of a raster cell.</summary>
    Public Structure RcIndex
        Public Row As Integer
        Public Column As Integer
        Public Sub New(row As Integer, column As Integer)
            Me.Row = row : Me.Column = column
        End Sub
    End Structure

    Public Class RasterBounds
        Public Sub New(numRows As Integer, numColumns As Integer, ext As Extent)
            Me.NumRows = numRows : Me.NumColumns = numColumns : Extent = ext
        End Sub
        Public ReadOnly Property NumRows As Integer
        Public ReadOnly Property NumColumns As Integer
        Public ReadOnly Property Extent As Extent
    End Class

    Public Interface IRaster
        Inherits IDataSet
        ReadOnly Property NumRows As Integer
        ReadOnly Property NumColumns As Integer
        Property Value(row As Integer, column As Integer) As Double
        Property NoDataValue As Double
        ReadOnly Property CellWidth As Double
        ReadOnly Property CellHeight As Double
        ReadOnly Property Xllcenter As Double
        ReadOnly Property Yllcenter As Double
        ReadOnly Property Minimum As Double
        ReadOnly Property Maximum As Double
        Property Bounds As RasterBounds
        Sub SaveAs(fileName As String)
        Sub GetStatistics()
    End Interface

    ''' <summary>A single-band grid of doubles; stored as a small binary file (header then values by rows).</summary>
    Public Class Raster
        Inherits DataSet
        Implements IRaster

        Private _values(,) As Double
        Private _bounds As RasterBounds

        Public Sub New()
            Me.New(1, 1)
        End Sub

        Public Sub New(numRows As Integer, numColumns As Integer)
            ReDim _values(numRows - 1, numColumns - 1)
            _bounds = New RasterBounds(numRows, numColumns, New Extent(0, 0, numColumns, numRows))
        End Sub

        ''' <summary>
        ''' This stub ignores driverCode, numBands, dataType and options, and it creates no file.
        ''' DotSpatial passes these arguments to its data manager, which creates the raster through
        ''' the matching provider.
        ''' </summary>
        Public Shared Function CreateRaster(name As String, driverCode As String, xSize As Integer, ySize As Integer, numBands As Integer, dataType As Type, options As String()) As IRaster
            Return New Raster(ySize, xSize) With {.Filename = name}
        End Function

        Public ReadOnly Property NumRows As Integer Implements IRaster.NumRows
            Get
                Return _values.GetLength(0)
            End Get
        End Property

        Public ReadOnly Property NumColumns As Integer Implements IRaster.NumColumns
            Get
                Return _values.GetLength(1)
            End Get
        End Property

        Public Property Value(row As Integer, column As Integer) As Double Implements IRaster.Value
            Get
                Return _values(row, column)
            End Get
            Set(v As Double)
                _values(row, column) = v
            End Set
        End Property

        Public Property NoDataValue As Double = -9999 Implements IRaster.NoDataValue

        Public Property Bounds As RasterBounds Implements IRaster.Bounds
            Get
                Return _bounds
            End Get
            Set(value As RasterBounds)
                _bounds = value
                If value.NumRows <> NumRows OrElse value.NumColumns <> NumColumns Then ReDim _values(value.NumRows - 1, value.NumColumns - 1)
            End Set
        End Property

        Public Overrides ReadOnly Property Extent As Extent
            Get
                Return _bounds.Extent
            End Get
        End Property

        Public ReadOnly Property CellWidth As Double Implements IRaster.CellWidth
            Get
                Return Extent.Width / NumColumns
            End Get
        End Property

        Public ReadOnly Property CellHeight As Double Implements IRaster.CellHeight
            Get
                Return Extent.Height / NumRows
            End Get
        End Property

        Public ReadOnly Property Xllcenter As Double Implements IRaster.Xllcenter
            Get
                Return Extent.MinX + CellWidth / 2
            End Get
        End Property

        Public ReadOnly Property Yllcenter As Double Implements IRaster.Yllcenter
            Get
                Return Extent.MinY + CellHeight / 2
            End Get
        End Property

        Private Function DataValues() As IEnumerable(Of Double)
            Return _values.Cast(Of Double).Where(Function(v) v <> NoDataValue)
        End Function

        Public ReadOnly Property Minimum As Double Implements IRaster.Minimum
            Get
                Return If(DataValues.Any, DataValues.Min, NoDataValue)
            End Get
        End Property

        Public ReadOnly Property Maximum As Double Implements IRaster.Maximum
            Get
                Return If(DataValues.Any, DataValues.Max, NoDataValue)
            End Get
        End Property

        ''' <summary>
        ''' This does nothing in this stub; Minimum and Maximum scan the cells on every read
        ''' instead. In DotSpatial this call computes the statistics and stores them.
        ''' </summary>
        Public Sub GetStatistics() Implements IRaster.GetStatistics
        End Sub

        Public Overrides Sub Save()
            SaveAs(Filename)
        End Sub

        Public Sub SaveAs(fileName As String) Implements IRaster.SaveAs
            Using w As New IO.BinaryWriter(IO.File.Create(fileName))
                w.Write(NumRows) : w.Write(NumColumns)
                w.Write(Extent.MinX) : w.Write(Extent.MinY) : w.Write(Extent.MaxX) : w.Write(Extent.MaxY)
                w.Write(NoDataValue)
                For r = 0 To NumRows - 1
                    For c = 0 To NumColumns - 1
                        w.Write(_values(r, c))
                    Next
                Next
            End Using
            Me.Filename = fileName
            WriteProjection()
        End Sub

        Public Shared Function OpenFile(fileName As String) As Raster
            Using rd As New IO.BinaryReader(IO.File.OpenRead(fileName))
                Dim rows = rd.ReadInt32, cols = rd.ReadInt32
                Dim rs As New Raster(rows, cols)
                rs._bounds = New RasterBounds(rows, cols, New Extent(rd.ReadDouble, rd.ReadDouble, rd.ReadDouble, rd.ReadDouble))
                rs.NoDataValue = rd.ReadDouble
                For r = 0 To rows - 1
                    For c = 0 To cols - 1
                        rs._values(r, c) = rd.ReadDouble
                    Next
                Next
                rs.Filename = fileName
                rs.ReadProjection()
                Return rs
            End Using
        End Function
    End Class

    Public Module RasterExt
        ''' <summary>Cell that holds a point in map units.</summary>
        <Runtime.CompilerServices.Extension>
        Public Function ProjToCell(raster As IRaster, x As Double, y As Double) As RcIndex
            Return New RcIndex(CInt(Math.Floor((raster.Extent.MaxY - y) / raster.CellHeight)), CInt(Math.Floor((x - raster.Extent.MinX) / raster.CellWidth)))
        End Function
    End Module

    Public Interface IImageData
        Inherits IDataSet
        ReadOnly Property Image As Image
    End Interface

    ''' <summary>A picture file shown as a layer (its world file gives the extent, else the pixel size).</summary>
    Public Class InRamImageData
        Inherits DataSet
        Implements IImageData

        Private _image As Image
        Private _extent As Extent

        ''' <summary>
        ''' This stub always sets the extent to the image's pixel size, from 0,0 to width and
        ''' height. DotSpatial takes the extent from the image's world file when one is present.
        ''' </summary>
        Public Sub New(fileName As String)
            Me.Filename = fileName
            _image = Image.FromFile(fileName)
            _extent = New Extent(0, 0, _image.Width, _image.Height)
            ReadProjection()
        End Sub

        Public Sub New(rawImage As Bitmap, extent As Extent)
            _image = rawImage
            _extent = extent
        End Sub

        Public ReadOnly Property Image As Image Implements IImageData.Image
            Get
                Return _image
            End Get
        End Property

        Public Overrides ReadOnly Property Extent As Extent
            Get
                Return _extent
            End Get
        End Property

        Public Overrides Sub Save()
            _image.Save(Filename)
        End Sub
    End Class

    ''' <summary>A column of an attribute table (DBF width in Length).</summary>
    Public Class Field
        Inherits DataColumn
        Public Sub New(name As String, type As Type)
            MyBase.New(name, type)
        End Sub
        Public Property Length As Integer
    End Class

    ''' <summary>Opens data files by extension.</summary>
    Public Class DataManager
        Public Shared ReadOnly Property DefaultDataManager As New DataManager

        Public Property DialogReadFilter As String = "All Supported Formats|*.shp;*.bgd;*.png;*.jpg;*.bmp;*.tif|Shapefiles (*.shp)|*.shp|Binary Grids (*.bgd)|*.bgd|Images|*.png;*.jpg;*.bmp;*.tif|All Files (*.*)|*.*"
        Public Property VectorWriteFilter As String = "Shapefiles (*.shp)|*.shp"
        Public Property RasterWriteFilter As String = "Binary Grids (*.bgd)|*.bgd"
        Public Property ProgressHandler As IProgressHandler

        Public Function OpenFile(fileName As String) As IDataSet
            Select Case IO.Path.GetExtension(fileName).ToLowerInvariant
                Case ".shp" : Return Shapefile.OpenFile(fileName)
                Case ".bgd" : Return Raster.OpenFile(fileName)
                Case ".png", ".jpg", ".jpeg", ".bmp", ".gif", ".tif", ".tiff" : Return New InRamImageData(fileName)
                Case Else : Throw New NotSupportedException("File type not supported: " & fileName)
            End Select
        End Function
    End Class

End Namespace
