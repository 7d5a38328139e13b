' Holds the app-wide state for the GIS program, its entry point, and shared helpers for map
' layers, shapefiles and colors. Main sets up encodings and exception handling, then ShowGIS
' builds frmGIS, publishes it through the exported Shell field, and uses the first command-line
' argument to choose how the form starts before showing it modally. Both exception handlers
' forward to GISForm.HandleException, so they depend on ShowGIS having assigned GISForm. FindFile
' relocates a stored file through up to three candidate paths and, if needed, two dialogs.
' Reproject, the layer lookups and the cached GetKnownColor are stateless helpers called with a
' Map or file name.
Imports System.ComponentModel.Composition
Imports DotSpatial.Controls
Imports DotSpatial.Data
Imports DotSpatial.Symbology
Imports DotSpatial.Projections
Imports System.IO
Imports System.Threading
Imports System.Text
Imports WRDB.Data
Imports WRDB.Graph

Public Module modGIS
    'General app region
    Public GISForm As frmGIS
    Friend WRDBProject As clsProject
    ''' <summary>
    ''' Exported under the MEF contract "Shell" as a ContainerControl; ShowGIS assigns the main form
    ''' to it, so any part importing that contract gets frmGIS.
    ''' </summary>
    <Export("Shell", GetType(ContainerControl))> Private Shell As ContainerControl
    Friend OutputOption As WRDB.Data.clsApplicationSettings.enumGisOutputOption
    Friend TempData As String
    Friend StationList As List(Of String) = New List(Of String)
    Friend ActiveTableName As String

    'Projection global info region
    Public ProjectProjection As ProjectionInfo

    'Map File Keys region - centralized here so we only have to change them in once place (this module)
    Friend Enum enumKey
        NumLayers
        Projection
        GIS_XMin
        GIS_XMax
        GIS_YMin
        GIS_YMax
        GIS_Display 'contours , vectors, both, finite differences, or none
        GIS_PCode
        GIS_Aggregate 'sum, min, max, mean, all, exceed
        GIS_DateTime
        GIS_AnimSpeed 'animation speed
        GIS_DataFile
        GIS_DataFileRelative
        GIS_DataLayer
        GIS_DataAttribute
        GIS_DataField
        GIS_DataLinkageType
        GIS_DataVectors
        GIS_DataXField
        GIS_DataYField
        GIS_DataArrowLength
        GIS_DataArrowColor
        GIS_DataColor0
        GIS_DataColor1
        GIS_DataColor2
        GIS_DataColor3
        GIS_DataColor4
        GIS_DataInvert
        GIS_DataMinThresholdValue
        GIS_DataMaxThresholdValue
        GIS_NumLegendItems
        GIS_NumCategories
        GIS_ScalingOption
        GIS_OverrideScheme
        GIS_LegendFontSize
        ShapeFile
        ShapeFileRelative
        LineColor
        LineWidth
        LineStipple
        Filled
        FillColor
        FillStipple
        FillTransparency
        Visible
        PointColor
        OutlineColor
        PointSize
        PointAngle
        PointShape
        Opacity
        LegendText
        ThemeLegendText
        FilterExpression
        NumCategories
        PatternType
        GradientType
        GradientAngle
        NumGradientColors
        Position
        UseOutline
        AppearsInLegend
        LegendItemVisible
        ForeColor
        BackColor
        HatchStyle
        DashStyle
        MinValue
        MaxValue
        LowColor
        HighColor
        NoDataColor
        Basemap
        ActiveLayer
    End Enum

    ''' <summary>
    ''' One member per layer class tested in LayerType, plus Group for MapGroup.
    ''' </summary>
    Friend Enum enumLayerType
        Point
        Line
        Polygon
        Raster
        Image
        TiledImage
        Label
        Group
    End Enum

    ''' <summary>
    ''' Puts character code 160 on each side of the hyphen, so this separator does not equal a " - "
    ''' typed with ordinary spaces.
    ''' </summary>
    Friend DashSeparator As String = Chr(160) & "-" & Chr(160)

    'File name region
    Friend WRDBFileName As String = "WRDBSta"
    Friend WRDBGridFileName As String = "WRDBGrid"
    Friend WRDBContourFileName As String = "WRDBContours"
    Friend WRDBStationsFileName As String

    'Layer name region
    Friend WRDBStationsLayerName As String = "WRDB Stations"
    Friend WRDBGridLayerName As String = "Spatial Grid"
    Friend WRDBContourLayerName As String = "Grid Contours"
    Friend CurrentLayer As FeatureLayer
    Friend WRDBStationTypes As List(Of String) = New List(Of String)
    ''' <summary>
    ''' Bounds 0 to 1399 give 1400 slots; nothing in this module fills them.
    ''' </summary>
    Public DefaultLayerColor(1399) As System.Drawing.Color

    ''' <summary>
    ''' Declares the gdi32 block transfer, which copies a rectangle of pixels from the source device
    ''' context to the destination using the raster operation given in dwRop.
    ''' </summary>
    Friend Declare Function BitBlt Lib "gdi32.dll" (ByVal hdcDest As IntPtr,
                                                    ByVal nXDest As Integer, ByVal nYDest As Integer,
                                                    ByVal nWidth As Integer, ByVal nHeight As Integer,
                                                    ByVal hdcSrc As IntPtr, ByVal nXSrc As Integer,
                                                    ByVal nYSrc As Integer, ByVal dwRop As Integer) As Boolean

    Private _HandCursor As Cursor = Nothing
    Private ReadOnly ColorCache As New Dictionary(Of Integer, Color)

    ''' <summary>
    ''' Built on first read from the cursorHand resource bytes and then reused for the life of the
    ''' process.
    ''' </summary>
    Public ReadOnly Property HandCursor() As Cursor
        Get
            If _HandCursor Is Nothing Then
                Dim UnmanagedMemoryStream As New MemoryStream(My.Resources.cursorHand)
                _HandCursor = New Cursor(UnmanagedMemoryStream)
            End If
            Return _HandCursor
        End Get
    End Property

    ''' <summary>
    ''' WinForms dialogs need a single-threaded apartment on the UI thread.
    ''' </summary>
    <STAThread>
    Public Sub Main()
        ' Makes the legacy code-page encodings available to Encoding lookups, which the runtime
        ' does not include by default.
        Encoding.RegisterProvider(CodePagesEncodingProvider.Instance)
        AddHandler Application.ThreadException, AddressOf ThreadExceptionHandler
        ' Must run before any window is created, which is why it comes ahead of ShowGIS; with
        ' CatchException, UI-thread exceptions go to ThreadExceptionHandler instead of ending the
        ' process.
        Application.SetUnhandledExceptionMode(UnhandledExceptionMode.CatchException)
        AddHandler AppDomain.CurrentDomain.UnhandledException, AddressOf UnhandledExceptionHandler
        ShowGIS()
    End Sub

    'shows GIS form
    Public Sub ShowGIS()
        ' Any exception from building or showing the form lands in the catch below, which shows
        ' the full exception text.
        Try

            'this is required to style the form using the XP dll file
            Application.EnableVisualStyles()

            'show GIS form
            GISForm = New frmGIS(frmGIS.enumMode.Animate, Nothing, "")

            ' Publishes the form through the exported Shell field before it is shown.
            Shell = GISForm
            Dim FormReference As frmGIS = GISForm

            ' Makes touching a control from a thread other than the one that created it throw,
            ' rather than fail silently.
            Control.CheckForIllegalCrossThreadCalls = True
            If My.Application.CommandLineArgs.Count = 0 Then
                FormReference.ShowDialog()
            Else
                ' Only the first argument is read. Example: /l becomes /L after ToUpper, then -L
                ' after the slash is replaced, so -l, -L, /l and /L all load the last map.
                Dim Arg As String = My.Application.CommandLineArgs(0).Replace("""", "")
                If Arg.ToUpper.Replace("/", "-") = "-L" Then
                    FormReference.LoadLast = True
                    FormReference.ShowDialog()
                ElseIf My.Computer.FileSystem.FileExists(Arg.Replace("""", "")) Then
                    FormReference.LoadFile = Arg.Replace("""", "")
                    FormReference.ShowDialog()
                Else
                    ' For an unrecognised argument the form is never shown, only this usage box;
                    ' \n and \t are swapped for a carriage return and a tab.
                    MessageBox.Show("WRDBGIS usage:\n\t-L or /L\t= load last map\n\tFilename\t= load specified .gis file on startup (enclose in quotes if path contains spaces)".Replace("\n", ControlChars.Cr).Replace("\t", ControlChars.Tab), "WRDBGIS", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End If
            ' ShowDialog does not dispose the form when it closes, so it is disposed here.
            FormReference.Dispose()
            FormReference = Nothing

        Catch ex As Exception
            MessageBox.Show("The following error occurred in the application:" & ControlChars.Cr & ControlChars.Cr &
                            ex.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Choose is 1-based, so ctr 1 to 5 selects shp, shx, dbf, prj, mwsr. ChangeExtension replaces
    ''' any extension the given name has, so "roads" and "roads.shp" both target the same five
    ''' files.
    ''' </summary>
    Friend Sub DeleteShapeFiles(ByVal ShapeFileName As String)
        For ctr As Integer = 1 To 5
            Dim FileType As String = Choose(ctr, "shp", "shx", "dbf", "prj", "mwsr")
            DeleteFileIfExists(Path.ChangeExtension(ShapeFileName, FileType))
        Next
    End Sub

    ''' <summary>
    ''' Candidates, in priority order: the full path as stored, RelativeFilePath resolved against
    ''' BaseDirectory, and the bare file name inside BaseDirectory. One distinct hit is returned
    ''' directly; several open the frmFindFile chooser; none open a browse dialog. Returns "" when
    ''' the user cancels.
    ''' </summary>
    Friend Function FindFile(ByVal FullFilePath As String, Optional BaseDirectory As String = "",
                             Optional RelativeFilePath As String = "") As String
        Dim StartingDirectory As String = ""
        Dim FilePath As String = ""
        Dim RelativeLocation As String = ""
        Dim CurrentDirectoryLocation As String = ""
        Dim RelativeDirectoryLocation As String = ""
        Dim Successes As Integer = 0

        ' Static, so it lasts for the whole process. Once the user ticks chkDontDisplay, later
        ' calls skip both dialogs and return the first found candidate by priority, or "" when
        ' none was found.
        Static DontDisplay As Boolean = False

        'Try finding directly with full file path and name
        If FullFilePath <> "" And My.Computer.FileSystem.FileExists(FullFilePath) Then FilePath = FullFilePath : Successes += 1

        'Try finding using base directory (usually project directory), relative path, and original filename
        Dim Temp As String = ""
        If BaseDirectory <> "" Then
            If My.Computer.FileSystem.DirectoryExists(BaseDirectory) Then
                ' GetFullPath resolves relative paths against the process current directory, so it
                ' is switched here; the change persists after the function returns.
                My.Computer.FileSystem.CurrentDirectory = BaseDirectory
                If RelativeFilePath <> "" Then
                    'try relative path (only works if actually relative too!)
                    Temp = Path.GetFullPath(RelativeFilePath)
                    If My.Computer.FileSystem.FileExists(Temp) Then RelativeDirectoryLocation = Temp : Successes += 1
                End If
                ' Example: BaseDirectory Proj and stored path Old\roads.shp give Proj\roads.shp,
                ' so a project folder that was moved together with its data is still found.
                Temp = Path.GetFullPath(Path.Combine(BaseDirectory, Path.GetFileName(FullFilePath)))
                If My.Computer.FileSystem.FileExists(Temp) Then CurrentDirectoryLocation = Temp : Successes += 1
                'check for duplicates - don't try a path more than once!
                If RelativeDirectoryLocation <> "" AndAlso RelativeDirectoryLocation = CurrentDirectoryLocation Then RelativeDirectoryLocation = "" : Successes -= 1
                If FilePath <> "" AndAlso FilePath = CurrentDirectoryLocation Then FilePath = "" : Successes -= 1
            End If
        End If

        ' This order must match rdoList and txtList (orig, rel, local), because the chooser maps
        ' back by index.
        Dim PathList As String() = {FilePath, RelativeDirectoryLocation, CurrentDirectoryLocation}

        If Successes = 1 Or DontDisplay Then
            If FilePath <> "" Then
                FindFile = FilePath
            ElseIf RelativeDirectoryLocation <> "" Then
                FindFile = RelativeDirectoryLocation
            Else
                FindFile = CurrentDirectoryLocation
            End If
        Else
            If Successes > 1 Then
                'multiple paths to ask about return , fall through to file find dialog after 
                'giving user the option to choose
                Dim frmFindFile As New frmFindFile
                Dim rdoList() As RadioButton = {frmFindFile.optOrig, frmFindFile.optRel, frmFindFile.optLocal}
                Dim txtList() As TextBox = {frmFindFile.txtOrig, frmFindFile.txtRel, frmFindFile.txtLocal}
                ' Only candidates that were found are enabled, and each shows its full path in its
                ' text box and tooltip.
                For Ctr As Integer = 0 To 2
                    If PathList(Ctr) <> "" Then
                        rdoList(Ctr).Enabled = True
                        txtList(Ctr).Text = PathList(Ctr)
                        frmFindFile.ToolTip1.SetToolTip(txtList(Ctr), PathList(Ctr))
                        rdoList(Ctr).Checked = True
                    Else
                        rdoList(Ctr).Enabled = False
                    End If
                Next
                ' OK returns the checked path and remembers the "don't display" choice; Cancel
                ' returns "" without offering the browse dialog.
                If frmFindFile.ShowDialog = System.Windows.Forms.DialogResult.OK Then
                    For Ctr As Integer = 0 To 2
                        If rdoList(Ctr).Checked Then
                            DontDisplay = frmFindFile.chkDontDisplay.Checked
                            frmFindFile.Dispose()
                            Return PathList(Ctr)
                        End If
                    Next
                Else
                    frmFindFile.Dispose()
                    Return ""
                End If
                ' Reached only when OK was pressed with no option checked; control then falls
                ' through to the browse dialog.
                frmFindFile.Dispose()
                frmFindFile = Nothing
            End If

            'or finally, give user the opportunity to find the file
            Dim OpenFileDialog As New OpenFileDialog
            With OpenFileDialog
                .FileName = Path.GetFileName(FullFilePath)
                .InitialDirectory = Path.GetDirectoryName(FullFilePath)
                Dim FileType As String = Path.GetExtension(FullFilePath)
                .DefaultExt = FileType
                ' Example: an extension of .shp gives ".shp files|*.shp|All files|*.*".
                .Filter = String.Format("{0} files|*{1}|All files|*.*", FileType, FileType)
                .FilterIndex = 0
                .Multiselect = False
                .Title = "File not found; please browse to select"
                If .ShowDialog = System.Windows.Forms.DialogResult.OK Then
                    ' Accepts the chosen name only if that file actually exists, otherwise returns
                    ' "".
                    If .FileName <> "" And My.Computer.FileSystem.FileExists(.FileName) Then
                        FindFile = .FileName
                    Else
                        FindFile = ""
                    End If
                Else
                    FindFile = ""
                End If
            End With
        End If

    End Function

    ''' <summary>Rubber-band line drawn while digitizing (GDI+ has no XOR pen: drawn dashed in gray; the map repaint erases it).</summary>
    <Runtime.CompilerServices.Extension>
    Friend Sub DrawXORLine(g As Graphics, p1 As Drawing.Point, p2 As Drawing.Point)
        Using pen As New Pen(Color.Gray) With {.DashStyle = Drawing2D.DashStyle.Dash}
            g.DrawLine(pen, p1, p2)
        End Using
    End Sub

    ''' <summary>Rubber-band rectangle drawn while digitizing (see DrawXORLine).</summary>
    <Runtime.CompilerServices.Extension>
    Friend Sub DrawXORRectangle(g As Graphics, rect As Rectangle)
        Using pen As New Pen(Color.Gray) With {.DashStyle = Drawing2D.DashStyle.Dash}
            g.DrawRectangle(pen, rect)
        End Using
    End Sub

    ''' <summary>
    ''' Finds the nearest non-system named color by straight-line distance in RGB, ignoring alpha,
    ''' and stops early on an exact match. The starting limit of 500 exceeds the largest possible
    ''' distance (about 441.7 for black to white), so some named color always wins. Example:
    ''' (250,0,0) is at distance 5 from Red (255,0,0). Results are cached by the full ARGB value, so
    ''' inputs that differ only in alpha are stored separately.
    ''' </summary>
    Public Function GetKnownColor(ByVal Color As Color) As Color
        Dim KeyValue As Integer = Color.ToArgb
        If ColorCache.ContainsKey(KeyValue) Then
            Return ColorCache(KeyValue)
        Else
            Dim Winner As System.Drawing.Color = System.Drawing.Color.Empty
            Dim WinningDistance As Double = 500

            For Each KnownColor As System.Drawing.KnownColor In System.Enum.GetValues(GetType(System.Drawing.KnownColor))

                Dim AnotherColor As System.Drawing.Color = System.Drawing.Color.FromKnownColor(KnownColor)

                Dim rPortion As Double = Convert.ToDouble(Color.R)
                Dim gPortion As Double = Convert.ToDouble(Color.G)
                Dim bPortion As Double = Convert.ToDouble(Color.B)

                Dim deltaR As Double = AnotherColor.R - rPortion
                Dim deltaG As Double = AnotherColor.G - gPortion
                Dim deltaB As Double = AnotherColor.B - bPortion


                Dim GreenSquared As Double = deltaG ^ 2
                Dim BlueSquared As Double = deltaB ^ 2
                Dim RedSquared As Double = deltaR ^ 2

                Dim Distance As Double = Math.Sqrt(BlueSquared + GreenSquared + RedSquared)

                ' System colors such as window or control colors are skipped, so only fixed named
                ' colors are returned.
                If AnotherColor.IsSystemColor = False Then
                    If Distance = 0 Then
                        Winner = AnotherColor
                        Exit For
                    ElseIf Distance < WinningDistance Then
                        WinningDistance = Distance
                        Winner = AnotherColor
                    End If
                End If

            Next
            ColorCache.Add(KeyValue, Winner)
            Return Winner
        End If
    End Function

    ''' <summary>
    ''' The first TypeOf that matches wins, so a subclass of a class tested earlier reports the
    ''' earlier type. Any other layer class throws InvalidCastException.
    ''' </summary>
    Friend Function LayerType(ByVal Layer As IMapLayer) As enumLayerType
        If TypeOf Layer Is MapPointLayer Then
            LayerType = enumLayerType.Point
        ElseIf TypeOf Layer Is MapLineLayer Then
            LayerType = enumLayerType.Line
        ElseIf TypeOf Layer Is MapPolygonLayer Then
            LayerType = enumLayerType.Polygon
        ElseIf TypeOf Layer Is MapRasterLayer Then
            LayerType = enumLayerType.Raster
        ElseIf TypeOf Layer Is MapImageLayer Then
            LayerType = enumLayerType.Image
        ElseIf TypeOf Layer Is MapTiledImageLayer Then
            LayerType = enumLayerType.TiledImage
        ElseIf TypeOf Layer Is MapLabelLayer Then
            LayerType = enumLayerType.Label
        ElseIf TypeOf Layer Is MapGroup Then
            LayerType = enumLayerType.Group
        Else
            Throw New InvalidCastException
        End If
    End Function

    'Reprojection helper function; reprojects the shapefile in place or saves a reprojected copy
    Public Function Reproject(ByVal Map As Map, ByRef ShapeFileName As String, NewProj As ProjectionInfo, ReplaceOrig As Boolean) As Boolean
        Dim fs As FeatureSet = CType(FeatureSet.Open(ShapeFileName), FeatureSet)
        With fs
            If .DataTable.Rows.Count > 0 Then
                If .Projection.ToProj4String <> NewProj.ToProj4String AndAlso NewProj.IsValid Then
                    ' The extension is replaced whatever its case, e.g. "roads.shp" becomes
                    ' "roads-reproject.shp". Any old copy is deleted first so SaveAs starts clean.
                    Dim OutFileName As String = Path.ChangeExtension(.Filename, Nothing) & "-reproject.shp"
                    ' Clears every sidecar of an earlier copy (shx, dbf, prj and so on), not only
                    ' the .shp.
                    If My.Computer.FileSystem.FileExists(OutFileName) Then DeleteShapeFiles(OutFileName)
                    Dim OldProj As ProjectionInfo = .Projection
                    .Close()
                    ' A file with no valid projection is treated as WGS 1984 geographic
                    ' coordinates before it is transformed.
                    If Not fs.Projection.IsValid Then fs.Projection = KnownCoordinateSystems.Geographic.World.WGS1984
                    fs.Reproject(NewProj)
                    If ReplaceOrig Then
                        fs.Save()
                    Else
                        ' The second argument allows SaveAs to overwrite an existing file.
                        fs.SaveAs(OutFileName, True)
                    End If
                End If
            End If
        End With
        ' Returns True on every path, including when nothing was changed; failures surface only as
        ' exceptions.
        Return True
    End Function

    ''' <summary>
    ''' Routes UI-thread exceptions caught under CatchException mode to the form's handler.
    ''' </summary>
    Friend Sub ThreadExceptionHandler(ByVal sender As Object, ByVal t As ThreadExceptionEventArgs)
        GISForm.HandleException(t.Exception)
    End Sub

    ''' <summary>
    ''' Catches exceptions from any thread; ExceptionObject is cast before being passed on.
    ''' </summary>
    Friend Sub UnhandledExceptionHandler(ByVal sender As Object, ByVal e As UnhandledExceptionEventArgs)
        GISForm.HandleException(CType(e.ExceptionObject, Exception))
    End Sub

    ''' <summary>
    ''' Compares names case-insensitively through ToUpper, searches only the top-level Layers,
    ''' returns the first match, and returns Nothing when there is none.
    ''' </summary>
    Friend Function GetLayer(GISMap As Map, LayerName As String) As Layer
        For Each Layer As Layer In GISMap.Layers
            If Layer.LegendText.ToUpper = LayerName.ToUpper Then Return Layer
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Unlike GetLayer, this lookup is case-sensitive and skips any layer that is not a
    ''' FeatureLayer.
    ''' </summary>
    Friend Function GetFeatureSet(GISMap As Map, LayerName As String) As FeatureSet
        For Each Layer As IMapLayer In GISMap.Layers
            If TypeOf (Layer) Is FeatureLayer Then
                If Layer.LegendText = LayerName Then Return Layer.DataSet
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Searches the list that GetAllLayers returns, ignoring case, and returns the position in that
    ''' list, which can differ from the position in Layers. Returns -1 when no feature layer
    ''' matches.
    ''' </summary>
    Friend Function GetLayerIndex(GISMap As Map, LayerName As String) As Integer
        For Each Layer As ILayer In GISMap.GetAllLayers
            If TypeOf (Layer) Is FeatureLayer AndAlso String.Equals(Layer.LegendText, LayerName, StringComparison.InvariantCultureIgnoreCase) Then
                Return GISMap.GetAllLayers.IndexOf(Layer)
            End If
        Next
        Return -1
    End Function

    ''' <summary>
    ''' Returns the index boxed as Object; the match ignores case, and -1 means the field is absent.
    ''' </summary>
    Friend Function GetFieldIndex(dt As DataTable, FieldName As String) As Object
        For Each Column As DataColumn In dt.Columns
            If Column.ColumnName.ToUpper.Equals(FieldName.ToUpper) Then
                Return dt.Columns.IndexOf(Column)
            End If
        Next
        Return -1
    End Function

    ''' <summary>
    ''' Indexes the top-level Layers by position; an index out of range throws from the collection.
    ''' </summary>
    Friend Function GetFeatureSet(GISMap As Map, LayerPosition As Integer) As FeatureSet
        Return GISMap.Layers(LayerPosition).DataSet
    End Function

End Module
