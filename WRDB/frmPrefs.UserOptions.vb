' Gives the preferences form a property-grid view of user options, along with the custom editors
' that grid uses for some fields. clsUserOptions exposes each option as a property whose getter
' and setter read and write the shared ApplicationSettings object directly. An edit in the grid
' therefore changes the live setting at once, and there is no separate copy to commit. Attributes
' on those properties set the category, label and help text, and for a few fields they choose one
' of the editor classes defined here. Modal editors open a dialog from the grid's ellipsis button
' and return the new value, while drop-down editors host a TrackBar or NumericUpDown under the
' field and return its value when it closes.
Imports System.ComponentModel
Imports System.Drawing.Design
Imports System.Windows.Forms.Design
Imports WRDB.Data
Imports WRDB.Data.modSettings
Imports WRDB.Data.modCommon

Partial Public Class frmPrefs
    Inherits System.Windows.Forms.Form

    Partial Private Class clsAIAPIEditor
        Inherits UITypeEditor

        ''' <summary>
        ''' Does not edit the passed value itself. It tells the user how the key is to be entered,
        ''' then hands off to clsAIAssistant.GetAPIKey for the provider currently chosen in
        ''' ApplicationSettings.AIProvider.
        ''' </summary>
        Public Overrides Function EditValue(context As ITypeDescriptorContext, provider As IServiceProvider, value As Object) As Object
            ' The message appears before GetAPIKey runs because the user copies the key and pastes
            ' it into the field afterwards; this editor never returns the key.
            WarningMsg("After retrieving or generating your API key, copy it to the clipboard and then paste to this field.", "", Nothing, False, "WRDB Warning")
            clsAIAssistant.GetAPIKey(ApplicationSettings.AIProvider)
            ' Nothing is returned instead of the incoming value, so the field's content is left to
            ' whatever the user pastes in.
            Return Nothing
        End Function

        ''' <summary>
        ''' Modal style makes the property grid show an ellipsis button for the field, and clicking
        ''' it calls EditValue.
        ''' </summary>
        Public Overrides Function GetEditStyle(context As ITypeDescriptorContext) As UITypeEditorEditStyle
            Return UITypeEditorEditStyle.Modal
        End Function

    End Class

    ''' <summary>
    ''' Opens the AI configuration form from the grid; the field itself carries no configurable
    ''' value of its own.
    ''' </summary>
    Private Class clsAIConfigEditor
        Inherits UITypeEditor

        Public Overrides Function EditValue(context As ITypeDescriptorContext, provider As IServiceProvider,
                                             value As Object) As Object
            ' Uses the form's default instance and blocks until the user closes it. Any changes
            ' are made inside that form, not through this method's return value.
            frmAIConfig.ShowDialog()
            ' The same prompt text is returned every time, whatever the dialog result and whatever
            ' value came in, so the field always reads as an instruction to click the button.
            Return "Select ... to display editor"
        End Function

        Public Overrides Function GetEditStyle(context As ITypeDescriptorContext) As UITypeEditorEditStyle
            Return UITypeEditorEditStyle.Modal
        End Function

    End Class

    ''' <summary>
    ''' Lets the user choose the clipping-layer shape file through an open-file dialog and feeds the
    ''' chosen path back to the grid.
    ''' </summary>
    Private Class clsShapeFileEditor
        Inherits UITypeEditor

        ''' <summary>
        ''' Returns the chosen full path on OK, or the untouched incoming value on cancel, so
        ''' cancelling never blanks an existing setting.
        ''' </summary>
        Public Overrides Function EditValue(ByVal context As System.ComponentModel.ITypeDescriptorContext,
                                            ByVal provider As System.IServiceProvider,
                                            ByVal value As Object) As Object
            Using dlgOpenFile As New OpenFileDialog
                ' With AddExtension and DefaultExt set, a name typed without an extension gets
                ' .shp appended. CheckFileExists makes the dialog refuse a name that does not
                ' exist before it can close with OK.
                dlgOpenFile.AddExtension = True
                dlgOpenFile.CheckFileExists = True
                dlgOpenFile.DefaultExt = "shp"
                dlgOpenFile.Filter = "Shape Files (*.shp)|*.shp"
                ' The starting folder comes from the stored setting rather than from value; the
                ' two match because the property using this editor reads that same setting.
                ' Example: a stored D:\Maps\lake.shp opens in D:\Maps, while an empty setting
                ' opens in WRDBPath().
                If String.IsNullOrEmpty(ApplicationSettings.GisClippingLayerFilename) Then
                    dlgOpenFile.InitialDirectory = WRDBPath()
                Else
                    dlgOpenFile.InitialDirectory = System.IO.Path.GetDirectoryName(ApplicationSettings.GisClippingLayerFilename)
                End If
                If dlgOpenFile.ShowDialog = DialogResult.OK Then
                    Return dlgOpenFile.FileName
                Else
                    Return value
                End If
            End Using
        End Function

        Public Overrides Function GetEditStyle(ByVal context As System.ComponentModel.ITypeDescriptorContext) As System.Drawing.Design.UITypeEditorEditStyle
            Return UITypeEditorEditStyle.Modal
        End Function

    End Class

    ''' <summary>
    ''' Lets the user pick a folder with a Vista-style folder browser. The string returned is the
    ''' dialog's selected path on OK or the incoming value on cancel.
    ''' </summary>
    Private Class clsFolderEditor
        Inherits UITypeEditor

        Public Overrides Function EditValue(ByVal context As System.ComponentModel.ITypeDescriptorContext,
                                            ByVal provider As System.IServiceProvider,
                                            ByVal value As Object) As Object

            Dim dlgFolder As New Ookii.Dialogs.WinForms.VistaFolderBrowserDialog
            With dlgFolder
                .Description = "Select folder where these files will be found."
                .UseDescriptionForTitle = True
                ' The incoming value is converted to text and passed through AbsolutePath with an
                ' empty second argument. The result of that call, not the raw value, seeds the
                ' dialog.
                .SelectedPath = AbsolutePath(CStr(value), "")
                ' An empty result falls back to the WRDB folder; otherwise a trailing backslash is
                ' appended before the dialog opens. For example, a resolved D:\Data becomes
                ' D:\Data\.
                If .SelectedPath = "" Then .SelectedPath = WRDBPath() Else .SelectedPath &= "\"
                If .ShowDialog = DialogResult.OK Then
                    Return .SelectedPath
                Else
                    ' On cancel the original value comes back as a string, so the property keeps
                    ' what it had.
                    Return CStr(value)
                End If

            End With

        End Function

        Public Overrides Function GetEditStyle(ByVal context As System.ComponentModel.ITypeDescriptorContext) As System.Drawing.Design.UITypeEditorEditStyle
            Return UITypeEditorEditStyle.Modal
        End Function

    End Class

    ''' <summary>
    ''' Drop-down editor that shows a 0 to 100 slider under the field and is attached to the opacity
    ''' properties. A tooltip reports the current percentage while the user drags.
    ''' </summary>
    Public Class clsTrackbarEditor
        Inherits UITypeEditor

        Private trk As TrackBar = Nothing    '   This is the control we display inline
        ''' <summary>
        ''' One tooltip serves every edit made through this editor instance; only trk is recreated
        ''' on each call.
        ''' </summary>
        Private tt As New ToolTip

        ''' <summary>
        ''' Returns an Integer when the slider was shown, or the incoming value untouched when any
        ''' precondition fails.
        ''' </summary>
        Public Overrides Function EditValue(ByVal context As System.ComponentModel.ITypeDescriptorContext,
                                            ByVal provider As System.IServiceProvider,
                                            ByVal value As Object) As Object
            ' Only boxed Integer values from 0 to 100 are edited; anything else, such as a Double
            ' or the number 150, is returned as is without showing the slider. OrElse
            ' short-circuits, so CInt is applied only after the type check passes.
            If value.GetType IsNot GetType(Integer) OrElse
                CInt(value) < 0 OrElse CInt(value) > 100 Then Return value
            ' With no service provider the grid cannot host a drop-down, so the value is handed
            ' back unchanged.
            If provider IsNot Nothing = False Then Return value

            ' The editor service places the control under the grid cell. GetService yields Nothing
            ' when the host does not offer it, and the next check handles that case.
            Dim edSrv As IWindowsFormsEditorService =
                DirectCast(provider.GetService(GetType(
                    System.Windows.Forms.Design.IWindowsFormsEditorService)),
                    System.Windows.Forms.Design.IWindowsFormsEditorService)

            If edSrv Is Nothing Then Return value

            trk = New TrackBar     ' create an instance to modify the collection
            With trk
                .Minimum = 0       ' set to transparent
                .Maximum = 100     ' set to opaque
                ' As a worked case, one large step from 50 reaches 70 and one small step reaches
                ' 55.
                .SmallChange = 5   ' when user uses keyboard
                .LargeChange = 20   ' when user uses keyboard
                ' Value is assigned after Minimum and Maximum so it falls inside the range; the
                ' earlier 0 to 100 check guarantees that assignment succeeds.
                .Value = CInt(value)
            End With

            ' The handler stays attached only while the drop-down is open, because DropDownControl
            ' blocks until the user closes it. It is detached right after, so each new TrackBar
            ' carries exactly one subscription.
            AddHandler trk.ValueChanged, AddressOf ValueHandler
            edSrv.DropDownControl(trk)   ' display the edit control
            RemoveHandler trk.ValueChanged, AddressOf ValueHandler
            ' The slider's final position is returned even if the user never moved it, in which
            ' case the original number comes back.
            Return trk.Value        ' return the modified value

        End Function

        ''' <summary>
        ''' DropDown style makes the grid show an arrow button that opens the hosted control.
        ''' </summary>
        Public Overrides Function GetEditStyle(ByVal context As System.ComponentModel.ITypeDescriptorContext) As System.Drawing.Design.UITypeEditorEditStyle
            Return UITypeEditorEditStyle.DropDown
        End Function

        ''' <summary>
        ''' Runs on each slider move while the drop-down is open. It reads trk, which is why the
        ''' TrackBar is kept in a field rather than a local.
        ''' </summary>
        Private Sub ValueHandler(sender As System.Object, e As System.EventArgs)
            ' Example: a slider value of 35 shows the tooltip text 35%.
            tt.SetToolTip(trk, CStr(trk.Value) & "%")
        End Sub

    End Class

    ''' <summary>
    ''' Drop-down editor that shows a spin box for whole-degree angles from -180 to 180 in steps of
    ''' 5; it is attached to the point label angle.
    ''' </summary>
    Public Class clsUpDownEditor
        Inherits UITypeEditor

        Private ud As NumericUpDown = Nothing    '   This is the control we display inline

        Public Overrides Function EditValue(ByVal context As System.ComponentModel.ITypeDescriptorContext,
                                            ByVal provider As System.IServiceProvider,
                                            ByVal value As Object) As Object
            ' Values that are not Integer, or that lie outside -180 to 180, are returned unchanged
            ' without showing the control; for example, 200 comes back as 200.
            If value.GetType IsNot GetType(Integer) OrElse
                CInt(value) < -180 OrElse CInt(value) > 180 Then Return value
            ' Unlike the trackbar editor, these fallback paths return CInt(value), an Integer,
            ' rather than the raw object; the type check above has already confirmed it is an
            ' Integer.
            If provider IsNot Nothing = False Then Return CInt(value)

            Dim edSrv As IWindowsFormsEditorService =
                DirectCast(provider.GetService(GetType(
                    System.Windows.Forms.Design.IWindowsFormsEditorService)),
                    System.Windows.Forms.Design.IWindowsFormsEditorService)

            If edSrv Is Nothing Then Return CInt(value)

            ' A new control is built on every edit, and the field holds only the most recent one.
            ud = New NumericUpDown     ' create an instance to modify the collection
            With ud
                .Minimum = -180
                .Maximum = 180
                ' The arrows move by 5, so 10 goes to 15 or to 5. Typed entries are still bounded
                ' by Minimum and Maximum.
                .Increment = 5
                ' Set after the bounds so the incoming value, already checked to lie within -180
                ' to 180, is accepted.
                .Value = CInt(value)
            End With

            edSrv.DropDownControl(ud)   ' display the edit control
            ' NumericUpDown.Value is a Decimal, so it is converted back to Integer to match the
            ' property type.
            Return CInt(ud.Value)        ' return the modified value

        End Function

        ''' <summary>
        ''' Same drop-down style as the trackbar editor, so the field opens with an arrow rather
        ''' than an ellipsis.
        ''' </summary>
        Public Overrides Function GetEditStyle(ByVal context As System.ComponentModel.ITypeDescriptorContext) As System.Drawing.Design.UITypeEditorEditStyle
            Return UITypeEditorEditStyle.DropDown
        End Function

    End Class

    <DefaultProperty("DisplayRecordCounts")>
    Partial Private Class clsUserOptions

        ''' <summary>
        ''' None of the properties below has its own backing field: each getter reads
        ''' ApplicationSettings and each setter writes it. The grid therefore always shows the
        ''' current global value, and a change applies as soon as the grid commits it. The numbered
        ''' category prefixes make alphabetical category sorting place 1. Display first, then 2.
        ''' Query Options, then 4a through 4f in sequence. DefaultProperty selects
        ''' DisplayRecordCounts when the grid first shows the object.
        ''' </summary>
        <Category("2. Query Options")>
        <Description("If True, WRDB will automatically close query forms after you click the Execute button. Set to False if you wish to perform several queries in a row.")>
        <DisplayName("Close Query Forms On Execute?")>
        Public Property CloseOnExecute As Boolean
            Get
                Return ApplicationSettings.QueryCloseOnExecute
            End Get
            Set
                ApplicationSettings.QueryCloseOnExecute = Value
            End Set
        End Property

        <Category("1. Display")>
        <Description("If 'Always' will determine record counts when opening tables and after each query. If using very large tables or views, set to 'Never' to make WRDB more responsive; use 'Queries_Only' to bypass when opening tables but display for queries.")>
        <DisplayName("Determine record counts?")>
        Public Property DisplayRecordCounts As clsApplicationSettings.enumDisplayRecordCount
            Get
                ' The enum is passed straight through, and the grid offers its members as a choice
                ' list.
                Return ApplicationSettings.DisplayRecordCount
            End Get
            Set
                ApplicationSettings.DisplayRecordCount = Value
            End Set
        End Property

        <Category("1. Display")>
        <Description("When true will display date-time values to the nearest second in the browser. Note that if false, imported data will be rounded to nearest minute.")>
        <DisplayName("Display seconds?")>
        Public Property DisplaySeconds As Boolean
            Get
                Return ApplicationSettings.DisplaySeconds
            End Get
            Set
                ApplicationSettings.DisplaySeconds = Value
                ' Two copies of this flag exist, the stored setting and the modCommon module
                ' variable. Both are set together so code reading either one sees the same value.
                modCommon.DisplaySeconds = Value
            End Set
        End Property

        <Category("4d. GIS: Grid Options")>
        <Description("When displaying a thematic map of selected data using the Grid option, this determines whether the advanced interpolation routine should be used. If True, interpolation weights will be adjusted to reduce the influence of points that may be nearby but which are separated by a clipping layer boundary.")>
        <DisplayName("Advanced Interpolation?")>
        Public Property GisAdvancedInterpolation As Boolean
            Get
                Return ApplicationSettings.GisAdvancedInterpolation
            End Get
            Set
                ApplicationSettings.GisAdvancedInterpolation = Value
            End Set
        End Property

        <Editor(GetType(clsShapeFileEditor), GetType(UITypeEditor))>
        <Category("4d. GIS: Grid Options")>
        <Description("Use the ... button to select the polygon shape file that will be used to automatically clip the grid (for example, the boundaries of a lake). This is only used when displaying a thematic map of selected data using the Grid option. If blank, will create grid over extents of stations layer.")>
        <DisplayName("Clipping Layer File")>
        Public Property GisClippingLayerFilename As String
            Get
                Return ApplicationSettings.GisClippingLayerFilename
            End Get
            Set
                ' The shape file editor supplies this value. The setter stores whatever path
                ' arrives, and an empty string is kept as empty.
                ApplicationSettings.GisClippingLayerFilename = Value
            End Set
        End Property

        <Category("4e. GIS: Contour Options")>
        <Description("When displaying a thematic map of selected data using the Grid option, this determines whether contours will be computed and added as a new layer.")>
        <DisplayName("Compute Contours?")>
        Public Property GisComputeContours As Boolean
            Get
                Return ApplicationSettings.GisComputeContours
            End Get
            Set
                ApplicationSettings.GisComputeContours = Value
            End Set
        End Property

        <Category("4e. GIS: Contour Options")>
        <Description("When computing contours, this color will be used for contour lines.")>
        <DisplayName("Line Color")>
        Public Property GisContourColor As clsApplicationSettings.enumGISContourColor
            Get
                Return ApplicationSettings.GisContourColor
            End Get
            Set
                ApplicationSettings.GisContourColor = Value
            End Set
        End Property

        <Category("4e. GIS: Contour Options")>
        <Description("When computing contours, this interval will be used. If less than or equal to zero, will compute automatic interval that gives at least 50 contour lines.")>
        <DisplayName("Contour Interval")>
        Public Property GisContourInterval As Double
            Get
                Return ApplicationSettings.GisContourInterval
            End Get
            Set
                ' Stored without checks, so zero and negative intervals reach the setting
                ' unchanged.
                ApplicationSettings.GisContourInterval = Value
            End Set
        End Property

        <Category("4f. GIS: Contour Label Options")>
        <Description("When displaying contour labels, should a white background be used for each label?")>
        <DisplayName("Draw White Background?")>
        Public Property GisContourLabelBackground As Boolean
            Get
                Return ApplicationSettings.GisContourLabelBackground
            End Get
            Set
                ApplicationSettings.GisContourLabelBackground = Value
            End Set
        End Property

        <Category("4f. GIS: Contour Label Options")>
        <Description("When displaying contour labels, should a border be drawn around each label?")>
        <DisplayName("Draw Border?")>
        Public Property GisContourLabelBorder As Boolean
            Get
                Return ApplicationSettings.GisContourLabelBorder
            End Get
            Set
                ApplicationSettings.GisContourLabelBorder = Value
            End Set
        End Property

        <Category("4f. GIS: Contour Label Options")>
        <Description("When displaying contour labels, should label collisions be prevented?")>
        <DisplayName("Prevent Collisions?")>
        Public Property GisContourLabelCollisions As Boolean
            Get
                Return ApplicationSettings.GisContourLabelCollisions
            End Get
            Set
                ApplicationSettings.GisContourLabelCollisions = Value
            End Set
        End Property

        <Category("4f. GIS: Contour Label Options")>
        <Description("When displaying contour labels, this color will be used for contour labels. Labels are displayed using View | Data Labels.")>
        <DisplayName("Color")>
        Public Property GisContourLabelColor As clsApplicationSettings.enumGISContourColor
            Get
                Return ApplicationSettings.GisContourLabelColor
            End Get
            Set
                ApplicationSettings.GisContourLabelColor = Value
            End Set
        End Property

        <Category("4f. GIS: Contour Label Options")>
        <Description("When displaying contour labels, number of decimal digits to be displayed.")>
        <DisplayName("Decimal Digits")>
        Public Property GisContourLabelDigits As Integer
            Get
                Return ApplicationSettings.GisContourLabelDigits
            End Get
            Set
                ' No range check is applied to the digit count here.
                ApplicationSettings.GisContourLabelDigits = Value
            End Set
        End Property

        <Category("4f. GIS: Contour Label Options")>
        <Description("When displaying contour labels, should a halo be drawn around each label?")>
        <DisplayName("Draw Halo?")>
        Public Property GisContourLabelHalo As Boolean
            Get
                Return ApplicationSettings.GisContourLabelHalo
            End Get
            Set
                ApplicationSettings.GisContourLabelHalo = Value
            End Set
        End Property

        ''' <summary>
        ''' The trackbar editor limits interactive edits to 0 to 100, and the setter clamps again
        ''' for values typed directly into the field.
        ''' </summary>
        <Category("4f. GIS: Contour Label Options")>
        <Description("Opacity of contour labels; 0% (invisible) to 100%.")>
        <DisplayName("Opacity")>
        <Editor(GetType(clsTrackbarEditor), GetType(UITypeEditor))>
        Public Property GisContourLabelOpacity As Integer
            Get
                Return ApplicationSettings.GisContourLabelOpacity
            End Get
            Set
                ' Math.Min caps the value first, then Math.Max raises negatives. For example, 150
                ' becomes 100 and then stays 100, while -5 stays -5 and then becomes 0.
                ApplicationSettings.GisContourLabelOpacity = Math.Max(0, Math.Min(100, Value))
            End Set
        End Property

        <Category("4f. GIS: Contour Label Options")>
        <Description("When displaying contour labels, this font size will be used.")>
        <DisplayName("Font Size")>
        Public Property GisContourLabelSize As Double
            Get
                Return ApplicationSettings.GisContourLabelSize
            End Get
            Set
                ' Font sizes below 4 are raised to 4, so entering 2.5 stores 4 while 10 stays 10.
                ApplicationSettings.GisContourLabelSize = Math.Max(Value, 4)
            End Set
        End Property

        <Category("4f. GIS: Contour Label Options")>
        <Description("When displaying contour labels, this font style will be used.")>
        <DisplayName("Font Style")>
        Public Property GisContourLabelStyle As FontStyle
            Get
                Return ApplicationSettings.GisContourLabelStyle
            End Get
            Set
                ApplicationSettings.GisContourLabelStyle = Value
            End Set
        End Property

        <Category("4e. GIS: Contour Options")>
        <Description("Opacity of contours lines; 0% (invisible) to 100%.")>
        <DisplayName("Line Opacity")>
        <Editor(GetType(clsTrackbarEditor), GetType(UITypeEditor))>
        Public Property GisContourOpacity As Integer
            Get
                Return ApplicationSettings.GisContourOpacity
            End Get
            Set
                ' Same 0 to 100 clamp as the label opacity, applied after the trackbar editor's
                ' own range check.
                ApplicationSettings.GisContourOpacity = Math.Max(0, Math.Min(100, Value))
            End Set
        End Property

        <Category("4e. GIS: Contour Options")>
        <Description("When computing contours, this will fit a spline curve to each contour and smooth it. Note that this may cause come contours to cross.")>
        <DisplayName("Line Smoothing?")>
        Public Property GisContourSmoothing As Boolean
            Get
                Return ApplicationSettings.GisContourSmoothing
            End Get
            Set
                ApplicationSettings.GisContourSmoothing = Value
            End Set
        End Property

        <Category("4e. GIS: Contour Options")>
        <Description("When computing contours, this polyline width will be used.")>
        <DisplayName("Line Width")>
        Public Property GisContourWidth As Double
            Get
                Return ApplicationSettings.GisContourWidth
            End Get
            Set
                ' Widths are floored at 0.001, so zero or negative entries are stored as 0.001 and
                ' the setting never holds a non-positive width.
                ApplicationSettings.GisContourWidth = Math.Max(Value, 0.001)
            End Set
        End Property

        <Category("4d. GIS: Grid Options")>
        <Description("When displaying a thematic map of selected data using the Grid option, this determines Opacity of the grid fill color; 0% (invisible) to 100%.")>
        <DisplayName("Grid Opacity")>
        Public Property GisGridOpacity As Integer
            Get
                Return ApplicationSettings.GisGridOpacity
            End Get
            Set
                ' Grid opacity has no trackbar editor, so this clamp is the only limit; a typed
                ' 120 is stored as 100.
                ApplicationSettings.GisGridOpacity = Math.Max(0, Math.Min(100, Value))
            End Set
        End Property

        <Category("4d. GIS: Grid Options")>
        <Description("When displaying a thematic map of selected data using the Grid option, this determines the number of rows or columns across the points layer that will be created. The larger this number, the more detailed the grid (but longer processing time).")>
        <DisplayName("Grid Size")>
        Public Property GisGridSize As Integer
            Get
                ' The property name here differs from the setting name: it reads and writes
                ' GisOutputGridSize.
                Return ApplicationSettings.GisOutputGridSize
            End Get
            Set
                ApplicationSettings.GisOutputGridSize = Value
            End Set
        End Property

        <Category("4d. GIS: Grid Options")>
        <Description("When displaying a thematic map of selected data using the Grid option, this determines the number of nearby stations that will be used to compute spatial weights. The larger this number, the more stations will be included in the computation, but the performance will be reduced.")>
        <DisplayName("Number of Nearby Stations")>
        Public Property GisNumPoints As Integer
            Get
                Return ApplicationSettings.GisNumPoints
            End Get
            Set
                ' The station count is stored as typed, with no lower or upper bound applied.
                ApplicationSettings.GisNumPoints = Value
            End Set
        End Property

        <Category("4b. GIS: Point Options")>
        <Description("When displaying a thematic map of selected data using the Point option, this determines the color used to draw the symbols at the station locations.")>
        <DisplayName("Color")>
        Public Property GisPointColor As clsApplicationSettings.enumGISPointColor
            Get
                Return ApplicationSettings.GisPointColor
            End Get
            Set
                ApplicationSettings.GisPointColor = Value
            End Set
        End Property

        ''' <summary>
        ''' The spin-box editor confines interactive edits to -180 to 180. The setter itself applies
        ''' no limit, so a typed 270 is stored as 270.
        ''' </summary>
        <Editor(GetType(clsUpDownEditor), GetType(UITypeEditor))>
        <Category("4c. GIS: Point Label Options")>
        <Description("When displaying point labels, this is clockwise rotation angle (deg). Ranges from -90 to 90 degree where 0 is due east.")>
        <DisplayName("Display Angle")>
        Public Property GisPointLabelAngle As Integer
            Get
                Return ApplicationSettings.GisPointLabelAngle
            End Get
            Set
                ApplicationSettings.GisPointLabelAngle = Value
            End Set
        End Property

        <Category("4c. GIS: Point Label Options")>
        <Description("When displaying point labels, should a white background color be used? Labels are displayed using View | Data Labels.")>
        <DisplayName("Draw White Background?")>
        Public Property GisPointLabelBackground As Boolean
            Get
                Return ApplicationSettings.GisPointLabelBackground
            End Get
            Set
                ApplicationSettings.GisPointLabelBackground = Value
            End Set
        End Property

        <Category("4c. GIS: Point Label Options")>
        <Description("When displaying point labels, should a border be drawn around each label? Labels are displayed using View | Data Labels.")>
        <DisplayName("Draw Border?")>
        Public Property GisPointLabelBorder As Boolean
            Get
                Return ApplicationSettings.GisPointLabelBorder
            End Get
            Set
                ApplicationSettings.GisPointLabelBorder = Value
            End Set
        End Property

        <Category("4c. GIS: Point Label Options")>
        <Description("Display point labels?")>
        <DisplayName("Draw Labels?")>
        Public Property GisPointLabelShow As Boolean
            Get
                Return ApplicationSettings.GisPointLabelShow
            End Get
            Set
                ApplicationSettings.GisPointLabelShow = Value
            End Set
        End Property

        <Category("4c. GIS: Point Label Options")>
        <Description("When displaying point labels, should label collisions be prevented?")>
        <DisplayName("Prevent Collisions?")>
        Public Property GisPointLabelCollisions As Boolean
            Get
                Return ApplicationSettings.GisPointLabelCollisions
            End Get
            Set
                ApplicationSettings.GisPointLabelCollisions = Value
            End Set
        End Property

        <Category("4c. GIS: Point Label Options")>
        <Description("When displaying point labels, this color will be used. Labels are displayed using View | Data Labels.")>
        <DisplayName("Color")>
        Public Property GisPointLabelColor As clsApplicationSettings.enumGISPointColor
            Get
                Return ApplicationSettings.GisPointLabelColor
            End Get
            Set
                ApplicationSettings.GisPointLabelColor = Value
            End Set
        End Property

        <Category("4c. GIS: Point Label Options")>
        <Description("When displaying numeric point labels, number of decimal digits to be displayed.")>
        <DisplayName("Decimal Digits")>
        Public Property GisPointLabelDigits As Integer
            Get
                Return ApplicationSettings.GisPointLabelDigits
            End Get
            Set
                ApplicationSettings.GisPointLabelDigits = Value
            End Set
        End Property

        ''' <summary>
        ''' Whatever enum value the grid produces for this field is stored without further checks.
        ''' </summary>
        <Editor(GetType(clsFieldCombo), GetType(UITypeEditor))>
        <Category("4c. GIS: Point Label Options")>
        <Description("Field to use for point labels when displaying output data.")>
        <DisplayName("Field")>
        Public Property GisPointLabelField As clsApplicationSettings.enumGISPointLabelField
            Get
                Return ApplicationSettings.GisPointLabelField
            End Get
            Set
                ApplicationSettings.GisPointLabelField = Value
            End Set
        End Property

        <Category("4c. GIS: Point Label Options")>
        <Description("When displaying point labels, should a halo be drawn around each label? Labels are displayed using View | Data Labels.")>
        <DisplayName("Draw Halo?")>
        Public Property GisPointLabelHalo As Boolean
            Set
                ' The setter is declared before the getter here; accessor order has no effect on
                ' behaviour.
                ApplicationSettings.GisPointLabelHalo = Value
            End Set
            Get
                Return ApplicationSettings.GisPointLabelHalo
            End Get
        End Property

        <Category("4c. GIS: Point Label Options")>
        <Description("Opacity of point labels; 0% (invisible) to 100%.")>
        <DisplayName("Opacity")>
        <Editor(GetType(clsTrackbarEditor), GetType(UITypeEditor))>
        Public Property GisPointLabelOpacity As Integer
            Get
                Return ApplicationSettings.GisPointLabelOpacity
            End Get
            Set
                ' Same 0 to 100 clamp as the other opacity setters; for example, a typed 101
                ' stores 100.
                ApplicationSettings.GisPointLabelOpacity = Math.Max(0, Math.Min(100, Value))
            End Set
        End Property

        <Category("4c. GIS: Point Label Options")>
        <Description("When displaying point labels, this alignment relative to the point will be used.")>
        <DisplayName("Orientation")>
        Public Property GisPointLabelOrientation As Drawing.ContentAlignment
            Get
                Return ApplicationSettings.GisPointLabelOrientation
            End Get
            Set
                ' One of the nine ContentAlignment positions, chosen from the grid's list and
                ' stored directly.
                ApplicationSettings.GisPointLabelOrientation = Value
            End Set
        End Property

        <Category("4c. GIS: Point Label Options")>
        <Description("When displaying point labels, this font size will be used.")>
        <DisplayName("Font Size")>
        Public Property GisPointLabelSize As Double
            Get
                Return ApplicationSettings.GisPointLabelSize
            End Get
            Set
                ' Same floor of 4 as the contour label size, so a typed 3 stores 4.
                ApplicationSettings.GisPointLabelSize = Math.Max(Value, 4)
            End Set
        End Property

        <Category("4c. GIS: Point Label Options")>
        <Description("When displaying point labels, this font style will be used.")>
        <DisplayName("Font Style")>
        Public Property GisPointLabelStyle As FontStyle
            Get
                Return ApplicationSettings.GisPointLabelStyle
            End Get
            Set
                ' FontStyle is a flags enum, so the single stored value can represent combinations
                ' such as bold plus italic.
                ApplicationSettings.GisPointLabelStyle = Value
            End Set
        End Property

        <Category("4c. GIS: Point Label Options")>
        <Description("When displaying point labels, this X offset (pts) relative to the point will be used.")>
        <DisplayName("X Offset")>
        Public Property GisPointLabelXOffset As Integer
            Get
                Return ApplicationSettings.GisPointLabelXOffset
            End Get
            Set
                ' Offsets are unbounded integers, so negative values are stored as given.
                ApplicationSettings.GisPointLabelXOffset = Value
            End Set
        End Property

        <Category("4c. GIS: Point Label Options")>
        <Description("When displaying point labels, this Y offset (pts) relative to the point will be used.")>
        <DisplayName("Y Offset")>
        Public Property GisPointLabelYOffset As Integer
            Get
                Return ApplicationSettings.GisPointLabelYOffset
            End Get
            Set
                ' Same as the X offset: stored as given, with no range applied.
                ApplicationSettings.GisPointLabelYOffset = Value
            End Set
        End Property

        <Category("4b. GIS: Point Options")>
        <Description("Opacity of points; 0% (invisible) to 100% (opaque).")>
        <DisplayName("Opacity")>
        <Editor(GetType(clsTrackbarEditor), GetType(UITypeEditor))>
        Public Property GisPointOpacity As Integer
            Get
                Return ApplicationSettings.GisPointOpacity
            End Get
            Set
                ' Same 0 to 100 clamp, so -20 stores 0 and 250 stores 100.
                ApplicationSettings.GisPointOpacity = Math.Max(0, Math.Min(100, Value))
            End Set
        End Property

        <Category("4b. GIS: Point Options")>
        <Description("This determines the size of the symbols to be drawn at the station locations.")>
        <DisplayName("Font Size")>
        Public Property GisPointSize As clsApplicationSettings.enumGISPointSize
            Get
                Return ApplicationSettings.GisPointSize
            End Get
            Set
                ' The stored value is an enumGISPointSize member picked from the grid's list, not
                ' a numeric size.
                ApplicationSettings.GisPointSize = Value
            End Set
        End Property

        <Category("4a. GIS: General")>
        <Description("If True, when data tables are opened the PCode (and CCode) drop-down lists are populated with all values from the Support tables; otherwise will query data table for unique values (which can take a long time for large tables).")>
        <DisplayName("Quick PCode/CCode List Refresh?")>
        Public Property GisQuickList As Boolean
            Get
                Return ApplicationSettings.GisQuickList
            End Get
            Set
                ' Stored directly; the effect appears only where this setting is later read, when
                ' data tables are opened.
                ApplicationSettings.GisQuickList = Value
            End Set
        End Property

        <Category("4a. GIS: General")>
        <Description("If True, when the WRDB Stations layer is created the associated attribute table will contain only the Station ID, name, and type; otherwise will contain all data in Stations table (which can take a long time for large tables).")>
        <DisplayName("Quick Stations Attribute Table?")>
        Public Property GisQuickTable As Boolean
            Get
                Return ApplicationSettings.GisQuickTable
            End Get
            Set
                ' Stored directly like the other flags; the effect appears where the stations
                ' layer is built from this setting.
                ApplicationSettings.GisQuickTable = Value
            End Set
        End Property

    End Class

End Class
