''' <summary>
''' Holds the program's user preferences in one object and persists them as text in the per-user
''' Visual Basic program-settings store under the application name "WRDB6", mostly in the "Settings"
''' section. The constructor seeds defaults, LoadSettings replaces them from storage with a per-key
''' fallback when a key is missing, and SaveSettings writes the current values back; most properties
''' are plain in-memory values that reach storage only through those two calls. LastLoginName,
''' UserName, WorkspacePath and ResetEditTime instead read or write storage directly. The shared
''' GetKey, SetKey and DeleteKey overloads are the only storage path, each value named by an enumKey
''' member's text or a literal string. Some enums are stored by member name and others by number, so
''' each save must stay matched to its load.
''' </summary>
Public Class clsApplicationSettings
    ''' <summary>
    ''' Saved by SaveSettings as its integer value and read back by converting that number, so these
    ''' numbers are the stored format.
    ''' </summary>
    Enum enumDisplayRecordCount
        Never = 0
        Always = 1
        Queries_Only = 2
    End Enum

    ''' <summary>
    ''' Saved and loaded by member name, so renaming a member makes an older stored value fail to
    ''' parse, which LoadSettings turns into Never.
    ''' </summary>
    Enum enumJournalPrompt
        Never = 0
        Validate_Transfer
        Import
        Always
    End Enum

    ''' <summary>
    ''' Bracketed because Shared is a Visual Basic keyword. Stored as its number, so 0 and 1 are the
    ''' persisted form; GetRepositoryLocation is where the choice takes effect.
    ''' </summary>
    Enum enumRepositoryOptions
        [Shared] = 0
        [Override] = 1
    End Enum

    Enum enumSelectOption
        SelectActiveCreate = 0
        SelectAllCreate = 1
        SelectActiveAppend = 2
        SelectDrilldown = 3
    End Enum
    ''' <summary>
    ''' Saved by member name; a stored name that no longer parses leaves LoadSettings with the
    ''' member whose value is 0, Red.
    ''' </summary>
    Enum enumGISPointColor
        Red = 0
        Blue
        Green
        Yellow
        Gray
        White
        Black
        Gradient
    End Enum
    ''' <summary>
    ''' Saved by member name; an unparsable stored name loads as Small, the 0 member, not the Medium
    ''' default.
    ''' </summary>
    Enum enumGISPointSize
        Small = 0
        Medium
        Large
        ExtraLarge
        Exaggerated
    End Enum
    ''' <summary>
    ''' Used for both contour lines and contour labels; a failed parse of the line colour is reset
    ''' to Blue, but the label colour falls to Red, the 0 member.
    ''' </summary>
    Enum enumGISContourColor
        Red = 0
        Blue
        Green
        Yellow
        Gray
        White
        Black
    End Enum

    ''' <summary>
    ''' Saved by member name, so these names double as stored values; an unknown stored name loads
    ''' as Station_ID, the 0 member.
    ''' </summary>
    Enum enumGISPointLabelField
        Station_ID = 0
        Stat_Name
        Stat_Type
        Latitude
        Longitude
        Data_Freq
        Elevation
        Branch_ID
        Reach_ID
        River_Mile
        Dr_Area
        Agency
        Ref_ID
        Remarks
        Other
        HUC
        NumResult
        MinResult
        MaxResult
        AvgResult
        MedResult
        MinDate
        MaxDate
    End Enum

    ''' <summary>
    ''' Loaded with Enum.Parse rather than TryParse, so a stored name missing from this list makes
    ''' LoadSettings throw.
    ''' </summary>
    Enum enumGisOutputOption
        Pnts = 0
        Grid
        Both
    End Enum

    ''' <summary>
    ''' Seeds in-memory defaults only; nothing is read from storage until LoadSettings runs.
    ''' Properties not set here, such as ShowStartup or GridFont, keep their type defaults (False or
    ''' Nothing) until then. Where a key is missing, LoadSettings supplies its own default, which
    ''' for some settings differs from this one: GisPointLabelShow is False here but True after
    ''' loading with no stored key.
    ''' </summary>
    Sub New()
        ' RepositoryLocation is still unset here, and Visual Basic compares Nothing as equal to
        ' "", so this always yields Shared at construction. IIf evaluates both branches and
        ' returns Object, converted back to the enum on assignment.
        RepositoryOption = IIf(RepositoryLocation = "", enumRepositoryOptions.Shared, enumRepositoryOptions.Override)
        EnableMessaging = True
        SingleScreen = False
        TimeoutOverride = 0
        Me.DisplayRecordCount = clsApplicationSettings.enumDisplayRecordCount.Always
        DisplaySeconds = False
        Me.GisAdvancedInterpolation = False
        Me.GisClippingLayerFilename = ""
        Me.GisComputeContours = False
        Me.GisContourColor = enumGISContourColor.Blue
        Me.GisContourInterval = 1
        Me.GisContourLabelBackground = False
        Me.GisContourLabelBorder = False
        Me.GisContourLabelCollisions = True
        Me.GisContourLabelColor = enumGISContourColor.Blue
        Me.GisContourLabelDigits = 2
        Me.GisContourLabelHalo = True
        Me.GisContourLabelOpacity = 100
        Me.GisContourLabelSize = 9
        Me.GisContourLabelStyle = FontStyle.Italic
        Me.GisContourOpacity = 100
        Me.GisContourSmoothing = False
        Me.GisContourWidth = 2
        Me.GisGridOpacity = 100
        Me.GisNumPoints = 5
        Me.GisOutputGridSize = 100
        Me.GisOutputOption = enumGisOutputOption.Pnts
        Me.GisPointColor = enumGISPointColor.Red
        Me.GisPointLabelAngle = 0
        Me.GisPointLabelBackground = False
        Me.GisPointLabelBorder = False
        Me.GisPointLabelCollisions = False
        Me.GisPointLabelColor = enumGISPointColor.Red
        Me.GisPointLabelDigits = 2
        Me.GisPointLabelField = enumGISPointLabelField.Station_ID
        Me.GisPointLabelHalo = True
        Me.GisPointLabelOpacity = 100
        Me.GisPointLabelOrientation = ContentAlignment.TopCenter
        Me.GisPointLabelSize = 8
        Me.GisPointLabelStyle = FontStyle.Regular
        Me.GisPointLabelShow = False
        Me.GisPointLabelXOffset = 0
        Me.GisPointLabelYOffset = 8
        Me.GisPointOpacity = 100
        Me.GisPointSize = enumGISPointSize.Medium
        Me.GisQuickList = False
        Me.GisQuickTable = False
        Me.GisRecalcWeights = False
        Me.GisSimplifyClipping = False
        Me.QueryCloseOnExecute = False
    End Sub


    Public Property AdvancedMenusVisible As Boolean = False

    ''' <summary>
    ''' Initialised to None, but when no provider key is stored LoadSettings falls back to another
    ''' provider's name; only a stored name that fails to parse gives None.
    ''' </summary>
    Public Property AIProvider As clsAIAssistant.enumProvider = clsAIAssistant.enumProvider.None
    Public Property AIModelName As String = ""
    Public Property AIAPIKey As String = ""
    Public Property AITokenLimit As Integer = 4096
    Public Property AITimeout As Integer = 60
    ''' <summary>
    ''' Holds one prompt per enumAIType member once LoadSettings has run; SaveSettings reads each
    ''' member's entry, so calling it before the dictionary is filled throws for the missing key.
    ''' </summary>
    Public Property AISystemPrompts As New Dictionary(Of clsAIAssistant.enumAIType, String)

    ''' <summary>
    ''' Loaded with a built-in fallback address when no key is stored; GetRepositoryLocation returns
    ''' it unless the shared location applies.
    ''' </summary>
    Public Property RepositoryLocation As String
    ''' <summary>
    ''' Neither LoadSettings nor SaveSettings touches this, so it stays Nothing until assigned;
    ''' GetRepositoryLocation treats Nothing like "" and falls back to RepositoryLocation.
    ''' </summary>
    Public Property RepositoryLocationShared As String
    Public Property RepositoryCheck As Boolean
    ''' <summary>
    ''' Stored as its number (0 or 1) and read back with CInt.
    ''' </summary>
    Public Property RepositoryOption As enumRepositoryOptions
    Public Property EnableMessaging As Boolean

    ''' <summary>
    ''' Indicates whether expert mode is enabled.
    ''' </summary>
    ''' <value>
    ''' <c>true</c> if expert mode is on; otherwise, <c>false</c>.
    ''' </value>
    Public Property ExpertMode As Boolean
    ''' <summary>
    ''' Stored as Color.Name, which is the colour's name for known colours and a hex ARGB string
    ''' otherwise; ColorFromName reverses both forms.
    ''' </summary>
    Public Property GridBackColor As Color
    ''' <summary>
    ''' Nothing until LoadSettings builds it from the stored name, point size and style;
    ''' SaveSettings skips the font keys while it is Nothing.
    ''' </summary>
    Public Property GridFont As Font
    Public Property GridForeColor As Color
    ''' <summary>
    ''' Username as added by the last user to login on the computer.
    ''' </summary>
    Public Property LastLoginName As String
        Get
            ' Not cached: every read goes to storage, returning "" when nothing has been recorded.
            Return GetKey(modSettings.enumKey.LoginName, "")
        End Get
        Set(value As String)
            ' Written at once, unlike most properties, which reach storage only through
            ' SaveSettings.
            SetKey(modSettings.enumKey.LoginName, value)
        End Set
    End Property
    ''' <summary>
    ''' Set the value of PromptJournal to Always, Never, Import or Transfer
    ''' </summary>
    ''' <value>The value of PromptJournal can be set.</value>
    Public Property PromptJournal As enumJournalPrompt
    Public Property ShowGettingStarted As Boolean
    Public Property ShowNewProject As Boolean
    ''' <summary>
    ''' Show the startup dialog when starting the program.
    ''' </summary>
    Public Property ShowStartup As Boolean
    Public Property SingleScreen As Boolean
    Public Property TimeoutOverride As Integer
    ''' <summary>
    ''' Both accessors touch storage directly, and SaveSettings writes the getter's result again.
    ''' </summary>
    Public Property UserName() As String
        Get
            ' The stored initials are cut to three characters and upper-cased, so "abcd" becomes
            ' "ABC"; with none stored, the login name's (as frmPrefs says). The result is cached,
            ' but an empty value means the registry is read again on every call.
            If _UserName = "" Then _UserName = Left(GetKey(modSettings.enumKey.UserName, GetLoginName()), 3).ToUpper
            Return _UserName
        End Get
        Set(value As String)
            ' The cache and the registry both get the three-character upper-case form.
            _UserName = Left(value.ToUpper, 3)
            SetKey(modSettings.enumKey.UserName, Left(value.ToUpper, 3))
            ' Each set also records the current Windows account name as the last login, with
            ' "_Debug" appended while a debugger is attached, e.g. "user1_Debug".
            Me.LastLoginName = System.Environment.UserName & IIf(System.Diagnostics.Debugger.IsAttached, "_Debug", "")
        End Set
    End Property

    ''' <summary>
    ''' Temporary override set only by SetTempWorkspacePath; while non-empty, the WorkspacePath
    ''' getter returns it without consulting or writing storage.
    ''' </summary>
    Private _WorkspacePath As String = Nothing

    ''' <summary>
    ''' Resolution order: the temporary override, then the stored WorkspacePath, then the stored
    ''' AppDataPath, then a WRDB.ini beside the executable, then the default under My Documents. The
    ''' getter can write storage and can throw, so reading it has side effects.
    ''' </summary>
    Public Property WorkspacePath As String
        Get
            If Not String.IsNullOrEmpty(_WorkspacePath) Then
                Return _WorkspacePath
            Else
                ' Read from the "General" section, not "Settings", so ClearSettings, which deletes
                ' only from "Settings", leaves it in place.
                Dim TempPath As String = GetKey("General", modSettings.enumKey.WorkspacePath, "")
                ' AppDataPath is consulted only when the WorkspacePath key is missing or empty.
                If TempPath = "" Then TempPath = GetKey("General", enumKey.AppDataPath, "")
                ' A stored path is honoured only if the folder still exists; otherwise "" is
                ' returned and nothing is rewritten, so a moved folder reads as empty until set
                ' again. A whitespace-only value counts as blank and falls through to the checks
                ' below.
                If Not String.IsNullOrEmpty(TempPath.Trim) Then
                    If My.Computer.FileSystem.DirectoryExists(TempPath) Then
                        Return TempPath
                    Else
                        Return ""
                    End If
                ElseIf My.Computer.FileSystem.FileExists(IO.Path.Combine(My.Application.Info.DirectoryPath, "WRDB.ini")) Then
                    SetKey("General", modSettings.enumKey.WorkspacePath, My.Application.Info.DirectoryPath)
                    Return My.Application.Info.DirectoryPath
                ElseIf Not String.IsNullOrEmpty(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments, Environment.SpecialFolderOption.DoNotVerify)) Then
                    SetKey("General", modSettings.enumKey.WorkspacePath, modCommon.WRDBPath)
                    Return modCommon.WRDBPath
                Else

                    Throw New IO.DirectoryNotFoundException("Could not find 'My Documents' folder.")
                End If
            End If
        End Get
        Set(value As String)
            ' Writes storage only; a path set by SetTempWorkspacePath still takes precedence in
            ' the getter.
            SetKey("General", modSettings.enumKey.WorkspacePath, value)
        End Set
    End Property

    ''' <summary>
    ''' Example: option Shared with a non-empty shared location returns that location; option Shared
    ''' with an empty shared location, or option Override, returns RepositoryLocation. And does not
    ''' short-circuit, so both comparisons are evaluated.
    ''' </summary>
    Public Function GetRepositoryLocation() As String
        If (RepositoryOption = enumRepositoryOptions.Shared And RepositoryLocationShared <> "") Then
            Return RepositoryLocationShared
        Else

            Return RepositoryLocation
        End If

    End Function

    ''' <summary>
    ''' Deletes only the listed keys from the "Settings" section; AI, GIS, report and workspace
    ''' values survive. In-memory properties keep their values, and the UserName getter keeps
    ''' returning its cached initials on this instance, so the cleared defaults show only after a
    ''' later LoadSettings or a new instance.
    ''' </summary>
    Sub ClearSettings()
        DeleteKey(enumKey.ShowStartup)
        DeleteKey(enumKey.ShowNewProject)
        DeleteKey(enumKey.ShowGettingStarted)
        DeleteKey(enumKey.RepositoryCheck)
        DeleteKey(enumKey.RepositoryLocation)
        DeleteKey(enumKey.ExpertMode)
        DeleteKey(modSettings.enumKey.AdvancedMenus)
        DeleteKey(enumKey.PromptJournal)
        DeleteKey(modSettings.enumKey.UserName)
        DeleteKey(enumKey.PrintMarginsLeft)
        DeleteKey(enumKey.PrintMarginsRight)
        DeleteKey(enumKey.PrintMarginsTop)
        DeleteKey(enumKey.PrintMarginsBottom)
        DeleteKey(enumKey.GridFontName)
        DeleteKey(enumKey.GridFontSize)
        DeleteKey(enumKey.Path_SharedParent)
        DeleteKey(enumKey.Path_PrivateParent)
        DeleteKey(enumKey.DataFrameFormat)
        DeleteKey(enumKey.EnableMessaging)

    End Sub

    ''' <summary>
    ''' DeleteSetting raises an error when the key or section does not exist; the empty Catch makes
    ''' that a no-op, so clearing keys that were never saved is harmless. Any other failure is
    ''' swallowed the same way.
    ''' </summary>
    Shared Sub DeleteKey(Key As enumKey)
        Try
            DeleteSetting("WRDB6", "Settings", Key.ToString)
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' GetSetting reads the per-user Visual Basic program-settings registry area under "WRDB6" and
    ''' returns the default when the key is absent. The key name is the enum member's text, so
    ''' renaming an enumKey member orphans its stored value.
    ''' </summary>
    Shared Function GetKey(Key As enumKey, DefaultKeyText As String) As String
        Return GetSetting("WRDB6", "Settings", Key.ToString, DefaultKeyText)
    End Function

    ''' <summary>
    ''' Same store, but in a caller-named section; WorkspacePath uses "General".
    ''' </summary>
    Shared Function GetKey(Section As String, Key As enumKey, DefaultKeyText As String) As String
        Return GetSetting("WRDB6", Section, Key.ToString, DefaultKeyText)
    End Function

    ''' <summary>
    ''' String-keyed form for names that are not enumKey members, such as the per-type entries in
    ''' the "AI Prompts" section.
    ''' </summary>
    Shared Function GetKey(Section As String, Key As String, DefaultKeyText As String) As String
        Return GetSetting("WRDB6", Section, Key, DefaultKeyText)
    End Function

    ''' <summary>
    ''' Calls the WorkspacePath getter up to twice, so it can write storage or throw the same
    ''' DirectoryNotFoundException. Returns False when the getter gives "" for a stored folder that
    ''' no longer exists.
    ''' </summary>
    Function IsWorkspacePathValid() As Boolean
        Return Not String.IsNullOrEmpty(WorkspacePath) AndAlso My.Computer.FileSystem.DirectoryExists(WorkspacePath)
    End Function

    ''' <summary>
    ''' The invariant culture formats Now with its general pattern, month/day/year then 24-hour
    ''' time, so the text is the same on any locale and must be parsed with the invariant culture.
    ''' </summary>
    Sub ResetEditTime()
        clsApplicationSettings.SetKey(modSettings.enumKey.LastEditTime, Now.ToString(System.Globalization.CultureInfo.InvariantCulture.DateTimeFormat))

    End Sub

    ''' <summary>
    ''' Each property is written as text in the format LoadSettings expects: Booleans as
    ''' "True"/"False", most enums by member name, and RepositoryOption, DisplayRecordCount, the
    ''' grid font style and the report settings by number. A format change here needs the matching
    ''' change in LoadSettings. Should run after LoadSettings, which fills AISystemPrompts and
    ''' builds GridFont.
    ''' </summary>
    Sub SaveSettings()
        clsApplicationSettings.SetKey(modSettings.enumKey.ShowStartup, Me.ShowStartup.ToString)
        clsApplicationSettings.SetKey(modSettings.enumKey.ShowNewProject, Me.ShowNewProject.ToString)
        clsApplicationSettings.SetKey(modSettings.enumKey.ShowGettingStarted, Me.ShowGettingStarted.ToString)
        clsApplicationSettings.SetKey(modSettings.enumKey.RepositoryCheck, Me.RepositoryCheck.ToString)
        clsApplicationSettings.SetKey(modSettings.enumKey.RepositoryLocation, Me.RepositoryLocation)
        clsApplicationSettings.SetKey(modSettings.enumKey.ExpertMode, Me.ExpertMode.ToString)
        clsApplicationSettings.SetKey(modSettings.enumKey.SingleScreen, Me.SingleScreen.ToString)
        clsApplicationSettings.SetKey(modSettings.enumKey.AdvancedMenus, Me.AdvancedMenusVisible.ToString)
        clsApplicationSettings.SetKey(modSettings.enumKey.AIProvider, Me.AIProvider.ToString)
        clsApplicationSettings.SetKey(modSettings.enumKey.AIAPIKey, Me.AIAPIKey)
        clsApplicationSettings.SetKey(modSettings.enumKey.AIModelName, Me.AIModelName)
        clsApplicationSettings.SetKey(modSettings.enumKey.AITimeout, Me.AITimeout.ToString)
        clsApplicationSettings.SetKey(modSettings.enumKey.AITokenLimit, Me.AITokenLimit.ToString)

        ' One entry per enumAIType member in the "AI Prompts" section, named by the member's text;
        ' Item throws if the dictionary lacks a member.
        For Each t As clsAIAssistant.enumAIType In System.Enum.GetValues(GetType(clsAIAssistant.enumAIType))
            clsApplicationSettings.SetKey("AI Prompts", t.ToString, Me.AISystemPrompts.Item(t))

        Next

        clsApplicationSettings.SetKey(modSettings.enumKey.PromptJournal, Me.PromptJournal.ToString)
        ' Reading UserName here may itself read storage and fall back to the login name; the
        ' setter has already stored the same value.
        clsApplicationSettings.SetKey(modSettings.enumKey.UserName, Me.UserName)
        ' Margins live on modCommon.PrintDoc rather than on this object; LoadSettings applies them
        ' there the same way.
        Try
            clsApplicationSettings.SetKey(modSettings.enumKey.PrintMarginsLeft, modCommon.PrintDoc.DefaultPageSettings.Margins.Left.ToString)
            clsApplicationSettings.SetKey(modSettings.enumKey.PrintMarginsRight, modCommon.PrintDoc.DefaultPageSettings.Margins.Right.ToString)
            clsApplicationSettings.SetKey(modSettings.enumKey.PrintMarginsTop, modCommon.PrintDoc.DefaultPageSettings.Margins.Top.ToString)
            clsApplicationSettings.SetKey(modSettings.enumKey.PrintMarginsBottom, modCommon.PrintDoc.DefaultPageSettings.Margins.Bottom.ToString)
        Catch ex As System.Drawing.Printing.InvalidPrinterException ' no printer installed: margins stay unset
        End Try
        ' Checks the backing field so a font never built by LoadSettings leaves the stored font
        ' keys untouched. Size is saved in points to match the Font constructor in LoadSettings,
        ' and style as its number, e.g. Bold plus Italic saves as "3".
        If _GridFont IsNot Nothing Then
            clsApplicationSettings.SetKey(modSettings.enumKey.GridFontName, _GridFont.Name)
            clsApplicationSettings.SetKey(modSettings.enumKey.GridFontSize, _GridFont.SizeInPoints.ToString)
            clsApplicationSettings.SetKey(modSettings.enumKey.GridFontStyle, CStr(_GridFont.Style))
        End If
        ' A colour made from ARGB saves as lower-case hex such as "ff0000ff"; a named colour saves
        ' as its name.
        clsApplicationSettings.SetKey(modSettings.enumKey.GridForeColor, Me.GridForeColor.Name)
        clsApplicationSettings.SetKey(modSettings.enumKey.GridBackColor, Me.GridBackColor.Name)
        clsApplicationSettings.SetKey(modSettings.enumKey.RepositoryOption, CStr(Me.RepositoryOption))
        clsApplicationSettings.SetKey(modSettings.enumKey.EnableMessaging, Me.EnableMessaging.ToString)
        clsApplicationSettings.SetKey(modSettings.enumKey.TimeoutOverride, CStr(Me.TimeoutOverride))
        ' CInt stores the number, e.g. Always as "1", which LoadSettings converts straight back to
        ' the enum.
        clsApplicationSettings.SetKey(modSettings.enumKey.DisplayRecordCount, CInt(Me.DisplayRecordCount).ToString)
        clsApplicationSettings.SetKey(modSettings.enumKey.QueryCloseOnExecute, Me.QueryCloseOnExecute.ToString)
        clsApplicationSettings.SetKey(modSettings.enumKey.DisplaySeconds, Me.DisplaySeconds.ToString)
        clsApplicationSettings.SetKey(modSettings.enumKey.Select_Available, Me.SelectAvailable.ToString)
        clsApplicationSettings.SetKey(modSettings.enumKey.Gis_QuickList, Me.GisQuickList.ToString)
        clsApplicationSettings.SetKey(modSettings.enumKey.Gis_QuickTable, Me.GisQuickTable.ToString)
        clsApplicationSettings.SetKey(modSettings.enumKey.Gis_PointColor, Me.GisPointColor.ToString)
        clsApplicationSettings.SetKey(modSettings.enumKey.Gis_PointSize, Me.GisPointSize.ToString)
        clsApplicationSettings.SetKey(modSettings.enumKey.Gis_PointOpacity, CStr(Me.GisPointOpacity))
        clsApplicationSettings.SetKey(modSettings.enumKey.Gis_OutputOption, Me.GisOutputOption.ToString)
        clsApplicationSettings.SetKey(modSettings.enumKey.Gis_GridSize, CStr(Me.GisOutputGridSize))
        clsApplicationSettings.SetKey(modSettings.enumKey.Gis_GridOpacity, CStr(Me.GisGridOpacity))
        clsApplicationSettings.SetKey(modSettings.enumKey.Gis_NumPoints, CStr(Me.GisNumPoints))
        clsApplicationSettings.SetKey(modSettings.enumKey.Gis_RecalcWeights, Me.GisRecalcWeights.ToString)
        clsApplicationSettings.SetKey(modSettings.enumKey.Gis_AdvancedInterpolation, Me.GisAdvancedInterpolation.ToString)
        clsApplicationSettings.SetKey(modSettings.enumKey.Gis_SimplifyClipping, Me.GisSimplifyClipping.ToString)
        clsApplicationSettings.SetKey(modSettings.enumKey.Gis_ComputeContours, Me.GisComputeContours.ToString)
        ' Doubles are written with the current culture and CDbl in LoadSettings reads with the
        ' same culture, so a value such as 0.5 round-trips while the culture is unchanged.
        clsApplicationSettings.SetKey(modSettings.enumKey.Gis_ContourInterval, Me.GisContourInterval.ToString)
        clsApplicationSettings.SetKey(modSettings.enumKey.Gis_ContourSmoothing, Me.GisContourSmoothing.ToString)
        clsApplicationSettings.SetKey(modSettings.enumKey.Gis_ContourColor, Me.GisContourColor.ToString)
        clsApplicationSettings.SetKey(modSettings.enumKey.Gis_ContourWidth, Me.GisContourWidth.ToString)
        clsApplicationSettings.SetKey(modSettings.enumKey.Gis_ContourLabelColor, Me.GisContourLabelColor.ToString)
        clsApplicationSettings.SetKey(modSettings.enumKey.Gis_ContourLabelSize, Me.GisContourLabelSize.ToString)
        ' FontStyle is saved by name; combined flags save as "Bold, Italic", which Enum.TryParse
        ' reads back as both flags.
        clsApplicationSettings.SetKey(modSettings.enumKey.Gis_ContourLabelStyle, Me.GisContourLabelStyle.ToString)
        clsApplicationSettings.SetKey(modSettings.enumKey.Gis_ContourLabelHalo, Me.GisContourLabelHalo.ToString)
        clsApplicationSettings.SetKey(modSettings.enumKey.Gis_ContourLabelBorder, Me.GisContourLabelBorder.ToString)
        clsApplicationSettings.SetKey(modSettings.enumKey.Gis_ContourLabelBackground, Me.GisContourLabelBackground.ToString)
        clsApplicationSettings.SetKey(modSettings.enumKey.Gis_ContourLabelCollisions, Me.GisContourLabelCollisions.ToString)
        clsApplicationSettings.SetKey(modSettings.enumKey.Gis_ContourOpacity, Me.GisContourOpacity.ToString)
        clsApplicationSettings.SetKey(modSettings.enumKey.Gis_ContourLabelOpacity, Me.GisContourLabelOpacity.ToString)
        clsApplicationSettings.SetKey(modSettings.enumKey.Gis_ContourLabelDigits, Me.GisContourLabelDigits.ToString)
        clsApplicationSettings.SetKey(modSettings.enumKey.Gis_PointLabelField, Me.GisPointLabelField.ToString)
        clsApplicationSettings.SetKey(modSettings.enumKey.Gis_PointLabelColor, Me.GisPointLabelColor.ToString)
        clsApplicationSettings.SetKey(modSettings.enumKey.Gis_PointLabelSize, Me.GisPointLabelSize.ToString)
        clsApplicationSettings.SetKey(modSettings.enumKey.Gis_PointLabelShow, Me.GisPointLabelShow.ToString)
        clsApplicationSettings.SetKey(modSettings.enumKey.Gis_PointLabelStyle, Me.GisPointLabelStyle.ToString)
        clsApplicationSettings.SetKey(modSettings.enumKey.Gis_PointLabelHalo, Me.GisPointLabelHalo.ToString)
        clsApplicationSettings.SetKey(modSettings.enumKey.Gis_PointLabelBorder, Me.GisPointLabelBorder.ToString)
        clsApplicationSettings.SetKey(modSettings.enumKey.Gis_PointLabelBackground, Me.GisPointLabelBackground.ToString)
        clsApplicationSettings.SetKey(modSettings.enumKey.Gis_PointLabelCollisions, Me.GisPointLabelCollisions.ToString)
        clsApplicationSettings.SetKey(modSettings.enumKey.Gis_PointLabelHalo, Me.GisPointLabelHalo.ToString)
        clsApplicationSettings.SetKey(modSettings.enumKey.Gis_PointLabelOpacity, Me.GisPointLabelOpacity.ToString)
        clsApplicationSettings.SetKey(modSettings.enumKey.Gis_PointLabelDigits, Me.GisPointLabelDigits.ToString)
        clsApplicationSettings.SetKey(modSettings.enumKey.Gis_PointLabelAngle, Me.GisPointLabelAngle.ToString)
        ' ContentAlignment is saved by member name, e.g. "TopCenter".
        clsApplicationSettings.SetKey(modSettings.enumKey.Gis_PointLabelOrientation, Me.GisPointLabelOrientation.ToString)
        clsApplicationSettings.SetKey(modSettings.enumKey.Gis_PointLabelXOffset, Me.GisPointLabelXOffset.ToString)
        clsApplicationSettings.SetKey(modSettings.enumKey.Gis_PointLabelYOffset, Me.GisPointLabelYOffset.ToString)
        ' Property and key names differ: the clipping layer file name is stored under
        ' Gis_ClippingLayerName.
        clsApplicationSettings.SetKey(modSettings.enumKey.Gis_ClippingLayerName, Me.GisClippingLayerFilename)

        ' CStr of an enum yields its number, which LoadSettings reads back with Val and CInt.
        clsApplicationSettings.SetKey(modSettings.enumKey.Rpt_Scaling, CStr(Me.ReportScaling))
        clsApplicationSettings.SetKey(modSettings.enumKey.Rpt_Language, CStr(Me.ReportLanguage))
    End Sub

    ''' <summary>
    ''' SaveSetting creates the section and key when absent; every value is stored as a string.
    ''' </summary>
    Shared Sub SetKey(Key As enumKey, KeyText As String)
        Call SaveSetting("WRDB6", "Settings", Key.ToString, KeyText)
    End Sub

    Shared Sub SetKey(Section As String, Key As enumKey, KeyText As String)
        Call SaveSetting("WRDB6", Section, Key.ToString, KeyText)
    End Sub

    Shared Sub SetKey(Section As String, Key As String, KeyText As String)
        Call SaveSetting("WRDB6", Section, Key, KeyText)
    End Sub

    ''' <summary>
    ''' Sets the in-memory override that WorkspacePath checks first; it is never saved, and passing
    ''' "" or Nothing lets the getter fall back to storage again.
    ''' </summary>
    Sub SetTempWorkspacePath(Path As String)
        _WorkspacePath = Path
    End Sub

    Public Property CriteriaRegGroup As String
    Public Property DisplayRecordCount As enumDisplayRecordCount
    Public Property DisplaySeconds As Boolean
    Public Property GisAdvancedInterpolation As Boolean
    Public Property GisClippingLayerFilename As String
    Public Property GisComputeContours As Boolean
    Public Property GisContourColor As enumGISContourColor
    Public Property GisContourInterval As Double
    Public Property GisContourLabelBackground As Boolean
    Public Property GisContourLabelBorder As Boolean
    Public Property GisContourLabelCollisions As Boolean
    Public Property GisContourLabelColor As enumGISContourColor
    Public Property GisContourLabelDigits As Integer
    Public Property GisContourLabelHalo As Boolean
    Public Property GisContourLabelOpacity As Integer
    Public Property GisContourLabelSize As Double
    Public Property GisContourLabelStyle As FontStyle
    Public Property GisContourOpacity As Integer
    Public Property GisContourSmoothing As Boolean
    Public Property GisContourWidth As Double
    Public Property GisGridOpacity As Integer
    Public Property GisNumPoints As Integer
    Public Property GisOutputGridSize As Integer
    Public Property GisOutputOption As enumGisOutputOption
    Public Property GisPointColor As enumGISPointColor
    Public Property GisPointLabelAngle As Integer
    Public Property GisPointLabelBackground As Boolean
    Public Property GisPointLabelBorder As Boolean
    Public Property GisPointLabelCollisions As Boolean
    Public Property GisPointLabelColor As enumGISPointColor
    Public Property GisPointLabelDigits As Integer
    Public Property GisPointLabelField As enumGISPointLabelField
    Public Property GisPointLabelHalo As Boolean
    Public Property GisPointLabelOpacity As Integer
    Public Property GisPointLabelOrientation As ContentAlignment
    Public Property GisPointLabelSize As Double
    Public Property GisPointLabelStyle As FontStyle
    Public Property GisPointLabelShow As Boolean
    Public Property GisPointLabelXOffset As Integer
    Public Property GisPointLabelYOffset As Integer
    Public Property GisPointOpacity As Integer
    Public Property GisPointSize As enumGISPointSize
    Public Property GisQuickList As Boolean
    Public Property GisQuickTable As Boolean
    Public Property GisRecalcWeights As Boolean
    Public Property GisSimplifyClipping As Boolean
    Public Property QueryCloseOnExecute As Boolean
    Public Property ReportLanguage As clsProject.enumReportLanguage
    Public Property ReportScaling As clsProject.enumReportScaling
    Public Property SelectAvailable As Boolean

    ''' <summary>
    ''' Reads each persisted setting back into its property, with a per-key default when the key is
    ''' missing. CBool, CInt and CDbl throw on text they cannot convert, and only the print margins
    ''' are guarded, so one corrupt value stops loading and leaves later properties at their
    ''' constructor values. Enum TryParse failures are handled case by case below.
    ''' </summary>
    Public Sub LoadSettings()
        Me.ShowStartup = CBool(clsApplicationSettings.GetKey(modSettings.enumKey.ShowStartup, "True"))
        Me.ShowNewProject = CBool(clsApplicationSettings.GetKey(modSettings.enumKey.ShowNewProject, "True"))
        Me.ShowGettingStarted = CBool(clsApplicationSettings.GetKey(modSettings.enumKey.ShowGettingStarted, "True"))
        Me.RepositoryCheck = CBool(clsApplicationSettings.GetKey(modSettings.enumKey.RepositoryCheck, "True"))
        ' The fallback is a fixed download address used only when no location is stored.
        Me.RepositoryLocation = clsApplicationSettings.GetKey(modSettings.enumKey.RepositoryLocation, "https://updates.example/download/latest/")
        Me.ExpertMode = CBool(clsApplicationSettings.GetKey(modSettings.enumKey.ExpertMode, "False"))
        Me.SingleScreen = CBool(clsApplicationSettings.GetKey(modSettings.enumKey.SingleScreen, "False"))
        ' TryParse also accepts numeric text, even a number with no member; a name that does not
        ' parse gives None.
        If Not [Enum].TryParse(clsApplicationSettings.GetKey(modSettings.enumKey.AIProvider, clsAIAssistant.enumProvider.OpenAI_ChatGPT.ToString), Me.AIProvider) Then
            Me.AIProvider = clsAIAssistant.enumProvider.None
        End If
        Me.AIModelName = clsApplicationSettings.GetKey(modSettings.enumKey.AIModelName, "")
        Me.AIAPIKey = clsApplicationSettings.GetKey(modSettings.enumKey.AIAPIKey, "")
        Me.AITimeout = CInt(clsApplicationSettings.GetKey(modSettings.enumKey.AITimeout, "60"))
        Me.AITokenLimit = CInt(clsApplicationSettings.GetKey(modSettings.enumKey.AITokenLimit, "4096"))

        ' Cleared first because Add throws on a duplicate key, which a second LoadSettings call
        ' would otherwise cause.
        Me.AISystemPrompts.Clear()
        ' A throwaway assistant built only so DefaultSystemPrompt can supply each type's fallback
        ' prompt; it is dropped after the loop.
        Dim donotsave As New clsAIAssistant(clsAIAssistant.enumAIType.Chat, Nothing, "", "")
        For Each t As clsAIAssistant.enumAIType In System.Enum.GetValues(GetType(clsAIAssistant.enumAIType))
            Me.AISystemPrompts.Add(t, clsApplicationSettings.GetKey("AI Prompts", t.ToString, donotsave.DefaultSystemPrompt(t)))

        Next
        donotsave = Nothing

        ' Set unconditionally; the AdvancedMenus key that SaveSettings writes is not read.
        Me.AdvancedMenusVisible = True
        ' A missing key loads as Validate_Transfer; a stored name that does not parse loads as
        ' Never.
        If Not [Enum].TryParse(clsApplicationSettings.GetKey(modSettings.enumKey.PromptJournal, clsApplicationSettings.enumJournalPrompt.Validate_Transfer.ToString), Me.PromptJournal) Then
            Me.PromptJournal = clsApplicationSettings.enumJournalPrompt.Never
        End If
        ' Margins are in hundredths of an inch, so the default 100 is one inch on each side.
        Try
            modCommon.PrintDoc.DefaultPageSettings.Margins.Left = CInt(clsApplicationSettings.GetKey(modSettings.enumKey.PrintMarginsLeft, "100"))
            modCommon.PrintDoc.DefaultPageSettings.Margins.Right = CInt(clsApplicationSettings.GetKey(modSettings.enumKey.PrintMarginsRight, "100"))
            modCommon.PrintDoc.DefaultPageSettings.Margins.Top = CInt(clsApplicationSettings.GetKey(modSettings.enumKey.PrintMarginsTop, "100"))
            modCommon.PrintDoc.DefaultPageSettings.Margins.Bottom = CInt(clsApplicationSettings.GetKey(modSettings.enumKey.PrintMarginsBottom, "100"))
        Catch ex As System.Drawing.Printing.InvalidPrinterException ' no printer installed: margins stay unset
        End Try
        ' Val reads the leading number, so a saved "3" gives Bold plus Italic, while text with no
        ' leading digits gives 0, Regular.
        Dim gfontstyle As FontStyle = Val(clsApplicationSettings.GetKey(modSettings.enumKey.GridFontStyle, CStr(FontStyle.Regular)))
        ' CSng uses the current culture, matching the culture-formatted point size SaveSettings
        ' writes.
        Me.GridFont = New System.Drawing.Font(clsApplicationSettings.GetKey(modSettings.enumKey.GridFontName, "Segoe UI"), CSng(clsApplicationSettings.GetKey(modSettings.enumKey.GridFontSize, "9")), gfontstyle)
        ' A colour built from ARGB saves as a hex name, which is read back as its ARGB value.
        Me.GridForeColor = ColorFromName(clsApplicationSettings.GetKey(modSettings.enumKey.GridForeColor, Color.Blue.Name))
        ' Example: a stored "ff0000ff" is not a known colour name, so ColorFromName parses it as
        ' hex and returns opaque blue.
        Me.GridBackColor = ColorFromName(clsApplicationSettings.GetKey(modSettings.enumKey.GridBackColor, Color.White.Name))
        ' The stored number is converted to the enum implicitly, so a member name stored here
        ' would make CInt throw.
        Me.RepositoryOption = CInt(clsApplicationSettings.GetKey(modSettings.enumKey.RepositoryOption, CStr(clsApplicationSettings.enumRepositoryOptions.Shared)))
        Me.EnableMessaging = CBool(clsApplicationSettings.GetKey(modSettings.enumKey.EnableMessaging, "True"))
        Me.TimeoutOverride = CInt(clsApplicationSettings.GetKey(modSettings.enumKey.TimeoutOverride, CStr(0)))
        ' The stored text, e.g. "1", converts to the enum implicitly through its number, so a
        ' member name here would throw.
        Me.DisplayRecordCount = clsApplicationSettings.GetKey(modSettings.enumKey.DisplayRecordCount, CStr(clsApplicationSettings.enumDisplayRecordCount.Always))
        Me.QueryCloseOnExecute = CBool(clsApplicationSettings.GetKey(modSettings.enumKey.QueryCloseOnExecute, "False"))
        Me.DisplaySeconds = CBool(clsApplicationSettings.GetKey(modSettings.enumKey.DisplaySeconds, "False"))
        Me.GisQuickList = CBool(clsApplicationSettings.GetKey(modSettings.enumKey.Gis_QuickList, "False"))
        Me.GisQuickTable = CBool(clsApplicationSettings.GetKey(modSettings.enumKey.Gis_QuickTable, "False"))
        ' Enum.Parse throws on a name with no member instead of falling back, unlike the TryParse
        ' calls around it.
        Me.GisOutputOption = CInt(System.Enum.Parse(GetType(enumGisOutputOption), clsApplicationSettings.GetKey(modSettings.enumKey.Gis_OutputOption, enumGisOutputOption.Pnts.ToString)))
        ' TryParse's result is ignored; on failure it still sets the property to the member with
        ' value 0, so a bad stored colour loads as Red and a bad size as Small.
        [Enum].TryParse(clsApplicationSettings.GetKey(modSettings.enumKey.Gis_PointColor, enumGISPointColor.Red.ToString), Me.GisPointColor)
        [Enum].TryParse(clsApplicationSettings.GetKey(modSettings.enumKey.Gis_PointSize, enumGISPointSize.Medium.ToString), Me.GisPointSize)
        Me.GisClippingLayerFilename = clsApplicationSettings.GetKey(modSettings.enumKey.Gis_ClippingLayerName, "")
        Me.GisOutputGridSize = CInt(clsApplicationSettings.GetKey(modSettings.enumKey.Gis_GridSize, "100"))
        Me.GisPointOpacity = CInt(clsApplicationSettings.GetKey(modSettings.enumKey.Gis_PointOpacity, "100"))
        Me.GisGridOpacity = CInt(clsApplicationSettings.GetKey(modSettings.enumKey.Gis_GridOpacity, "100"))
        Me.GisNumPoints = CInt(clsApplicationSettings.GetKey(modSettings.enumKey.Gis_NumPoints, "5"))
        Me.GisRecalcWeights = CBool(clsApplicationSettings.GetKey(modSettings.enumKey.Gis_RecalcWeights, "False"))
        Me.GisAdvancedInterpolation = CBool(clsApplicationSettings.GetKey(modSettings.enumKey.Gis_AdvancedInterpolation, "False"))
        Me.GisSimplifyClipping = CBool(clsApplicationSettings.GetKey(modSettings.enumKey.Gis_SimplifyClipping, "False"))
        Me.GisComputeContours = CBool(clsApplicationSettings.GetKey(modSettings.enumKey.Gis_ComputeContours, "False"))
        Me.GisContourInterval = CDbl(clsApplicationSettings.GetKey(modSettings.enumKey.Gis_ContourInterval, "1"))
        Me.GisContourSmoothing = CBool(clsApplicationSettings.GetKey(modSettings.enumKey.Gis_ContourSmoothing, "False"))
        ' This call restores Blue on failure; the other ignored TryParse calls keep the 0 value
        ' instead.
        If Not [Enum].TryParse(clsApplicationSettings.GetKey(modSettings.enumKey.Gis_ContourColor, enumGISContourColor.Blue.ToString), Me.GisContourColor) Then
            Me.GisContourColor = clsApplicationSettings.enumGISContourColor.Blue
        End If
        Me.GisContourWidth = CDbl(clsApplicationSettings.GetKey(modSettings.enumKey.Gis_ContourWidth, "2"))
        [Enum].TryParse(clsApplicationSettings.GetKey(modSettings.enumKey.Gis_ContourLabelColor, enumGISContourColor.Blue.ToString), Me.GisContourLabelColor)
        Me.GisContourLabelSize = CDbl(clsApplicationSettings.GetKey(modSettings.enumKey.Gis_ContourLabelSize, "9"))
        ' Names such as "Bold, Italic" parse back to combined flags; a failed parse gives Regular,
        ' not the Italic fallback.
        [Enum].TryParse(clsApplicationSettings.GetKey(modSettings.enumKey.Gis_ContourLabelStyle, FontStyle.Italic.ToString), Me.GisContourLabelStyle)
        Me.GisContourLabelHalo = CBool(clsApplicationSettings.GetKey(modSettings.enumKey.Gis_ContourLabelHalo, "True"))
        Me.GisContourLabelBorder = CBool(clsApplicationSettings.GetKey(modSettings.enumKey.Gis_ContourLabelBorder, "False"))
        Me.GisContourLabelBackground = CBool(clsApplicationSettings.GetKey(modSettings.enumKey.Gis_ContourLabelBackground, "False"))
        Me.GisContourLabelCollisions = CBool(clsApplicationSettings.GetKey(modSettings.enumKey.Gis_ContourLabelCollisions, "True"))
        Me.GisContourOpacity = CInt(clsApplicationSettings.GetKey(modSettings.enumKey.Gis_ContourOpacity, "100"))
        Me.GisContourLabelOpacity = CInt(clsApplicationSettings.GetKey(modSettings.enumKey.Gis_ContourLabelOpacity, "100"))
        Me.GisContourLabelDigits = CInt(clsApplicationSettings.GetKey(modSettings.enumKey.Gis_ContourLabelDigits, "2"))
        ' With no stored key, labels show, although the constructor default is False.
        Me.GisPointLabelShow = CBool(clsApplicationSettings.GetKey(modSettings.enumKey.Gis_PointLabelShow, CStr(True)))
        [Enum].TryParse(clsApplicationSettings.GetKey(modSettings.enumKey.Gis_PointLabelField, enumGISPointLabelField.Station_ID.ToString), Me.GisPointLabelField)
        [Enum].TryParse(clsApplicationSettings.GetKey(modSettings.enumKey.Gis_PointLabelColor, enumGISPointColor.Blue.ToString), Me.GisPointLabelColor)
        Me.GisPointLabelSize = CDbl(clsApplicationSettings.GetKey(modSettings.enumKey.Gis_PointLabelSize, "8"))
        [Enum].TryParse(clsApplicationSettings.GetKey(modSettings.enumKey.Gis_PointLabelStyle, FontStyle.Italic.ToString), Me.GisPointLabelStyle)
        Me.GisPointLabelHalo = CBool(clsApplicationSettings.GetKey(modSettings.enumKey.Gis_PointLabelHalo, "True"))
        Me.GisPointLabelBorder = CBool(clsApplicationSettings.GetKey(modSettings.enumKey.Gis_PointLabelBorder, "False"))
        Me.GisPointLabelBackground = CBool(clsApplicationSettings.GetKey(modSettings.enumKey.Gis_PointLabelBackground, "False"))
        Me.GisPointLabelCollisions = CBool(clsApplicationSettings.GetKey(modSettings.enumKey.Gis_PointLabelCollisions, "False"))
        Me.GisPointLabelHalo = CBool(clsApplicationSettings.GetKey(modSettings.enumKey.Gis_PointLabelHalo, "False"))
        Me.GisPointLabelOpacity = CInt(clsApplicationSettings.GetKey(modSettings.enumKey.Gis_PointLabelOpacity, "100"))
        Me.GisPointLabelDigits = CInt(clsApplicationSettings.GetKey(modSettings.enumKey.Gis_PointLabelDigits, "2"))
        Me.GisPointLabelAngle = CInt(clsApplicationSettings.GetKey(modSettings.enumKey.Gis_PointLabelAngle, "0"))
        ' A missing key gives MiddleCenter, not the constructor's TopCenter; a failed parse gives
        ' the value 0.
        [Enum].TryParse(clsApplicationSettings.GetKey(modSettings.enumKey.Gis_PointLabelOrientation, ContentAlignment.MiddleCenter.ToString), Me.GisPointLabelOrientation)
        Me.GisPointLabelXOffset = CInt(clsApplicationSettings.GetKey(modSettings.enumKey.Gis_PointLabelXOffset, "0"))
        Me.GisPointLabelYOffset = CInt(clsApplicationSettings.GetKey(modSettings.enumKey.Gis_PointLabelYOffset, "8"))

        Me.SelectAvailable = CBool(clsApplicationSettings.GetKey(modSettings.enumKey.Select_Available, "False"))
        ' Val reads the leading number, so "3" gives member 3 and non-numeric text gives 0; the
        ' conversion to the enum does not check that the number is a defined member.
        Me.ReportScaling = CInt(Val(clsApplicationSettings.GetKey(modSettings.enumKey.Rpt_Scaling, "3")))
        Me.ReportLanguage = CInt(Val(clsApplicationSettings.GetKey(modSettings.enumKey.Rpt_Language, "0")))
    End Sub
    ''' <summary>
    ''' Known colour names such as "Blue" return the named colour. Otherwise the text is tried as
    ''' hex: "ff0000ff" parses, with HexNumber allowing the top bit, to -16776961, which FromArgb
    ''' turns into alpha 255, red 0, green 0, blue 255. Text that is neither goes to Color.FromName,
    ''' which does not throw.
    ''' </summary>
    Friend Shared Function ColorFromName(Name As String) As Color
        Dim Argb As Integer
        If Not Color.FromName(Name).IsKnownColor AndAlso Integer.TryParse(Name, Globalization.NumberStyles.HexNumber, Globalization.CultureInfo.InvariantCulture, Argb) Then Return Color.FromArgb(Argb)
        Return Color.FromName(Name)
    End Function

    ''' <summary>
    ''' Cache for the UserName getter, typed Object and compared with "" through late binding.
    ''' </summary>
    Private _UserName As Object = ""
    Private ReadOnly _LoginName As Object = ""
End Class
