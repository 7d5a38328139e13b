' Adapter objects whose Category, Description, DisplayName, ReadOnly, Editor and TypeConverter
' attributes shape how a property grid shows and edits the preferences. clsAppOptions passes
' application-wide values through to the shared ApplicationSettings object and to the workspace
' name in clsConnections. clsProjOptions does the same for the currently loaded Project, plus one
' ApplicationSettings value. Neither class keeps any state of its own, so every value committed in
' the grid goes straight into those shared objects. The converter and editor classes that follow
' add fixed drop-down lists and file-picker dialogs to individual properties.
Imports System.ComponentModel
Imports System.IO
Imports WRDB.Data
Imports WRDB.Data.clsConnections
Imports WRDB.Data.clsCriteria
Imports WRDB.Data.clsMessage
Imports WRDB.Data.clsProject
Imports WRDB.Data.modDialogs
Imports WRDB.Webmap

Partial Public Class frmPrefs
    Inherits System.Windows.Forms.Form

    ' private class for display of core options
    Partial Private Class clsAppOptions
        ''' <summary>
        ''' IsWorkspacePathValid is called first and its result is ignored, then the file name is
        ''' joined to the workspace folder; with a WorkspacePath of C:\Data the grid shows
        ''' C:\Data\WRDB.ini. There is no setter, so the grid can only display this value.
        ''' </summary>
        <Category("1. Project Workspace"), Description("This is the full path to the current Project Workspace configuration file (WRDB.ini). This file contains all the WRDB Project connection information and can only be set using File | Select Project Workspace or on the Open/Manage Project form, Workspace button."), DisplayName("Current Project Workspace File"), [ReadOnly](True)>
        Public ReadOnly Property WorkspaceFile As String
            Get
                IsWorkspacePathValid()
                WorkspaceFile = Path.Combine(ApplicationSettings.WorkspacePath, "WRDB.ini")
            End Get
        End Property

        ''' <summary>
        ''' The name is read from and written to clsConnections rather than ApplicationSettings, so
        ''' it goes with the workspace connection data and not with the per-user display settings.
        ''' </summary>
        <Category("1. Project Workspace"), Description("Enter the desired name/description for the currently selected Project Workspace."), DisplayName("Current Project Workspace Name")>
        Public Property WorkspaceName As String
            Get
                Return clsConnections.WorkspaceName
            End Get
            Set(value As String)
                clsConnections.WorkspaceName = value
            End Set
        End Property

        ''' <summary>
        ''' This and the Display, Messaging and Expert Mode properties below are plain pass-throughs
        ''' with no validation: the grid's committed value is written directly to
        ''' ApplicationSettings, and the getter reads it back from there.
        ''' </summary>
        <Category("2. Display"), Description("When true, the 'Getting Started' form is displayed every time you start WRDB. This displays helpful WRDB fundamentals for the first-time user."), DisplayName("Display Getting Started Form?")>
        Public Property DisplayGettingStarted As Boolean
            Get
                Return ApplicationSettings.ShowGettingStarted
            End Get
            Set(value As Boolean)
                ApplicationSettings.ShowGettingStarted = value
            End Set
        End Property

        <Category("2. Display"), Description("When true, the 'Welcome to WRDB' startup dialog is displayed every time you start WRDB. This allows you to select the initial Project and table."), DisplayName("Display Welcome Screen on Startup?")>
        Public Property DisplayStartup As Boolean
            Get
                Return ApplicationSettings.ShowStartup
            End Get
            Set(value As Boolean)
                ApplicationSettings.ShowStartup = value
            End Set
        End Property

        <Category("2. Display"), Description("When true, the 'New Project' dialog is displayed every time you select a new project. This displays relevant Project information and allows you to select from a set of common tasks."), DisplayName("Display New Project Screen When Switching Projects?")>
        Public Property DisplayNewProject As Boolean
            Get
                Return ApplicationSettings.ShowNewProject
            End Get
            Set(value As Boolean)
                ApplicationSettings.ShowNewProject = value
            End Set
        End Property

        <Category("2. Display"), Description("Force application and all forms to display on primary screen. This is especially useful if you are sharing your screen during an online meeting."), DisplayName("Single Screen")>
        Public Property SingleScreen As Boolean
            Get
                Return ApplicationSettings.SingleScreen
            End Get
            Set(value As Boolean)
                ApplicationSettings.SingleScreen = value
            End Set
        End Property

        <Category("2. Display"), Description("When true, messages sent to you by others will be displayed. If false, the User Management menu will be disabled."), DisplayName("Enable User-to-User Messaging?")>
        Public Property EnableMessaging As Boolean
            Get
                Return ApplicationSettings.EnableMessaging
            End Get
            Set(value As Boolean)
                ApplicationSettings.EnableMessaging = value
            End Set
        End Property

        <Category("2. Display"), Description("When true, some messages and prompts are suppressed and placed in status bar instead. In addition, all Info messages will be suppressed."), DisplayName("Expert Mode?")>
        Public Property ExpertMode As Boolean
            Get
                Return ApplicationSettings.ExpertMode
            End Get
            Set(value As Boolean)
                ApplicationSettings.ExpertMode = value
            End Set
        End Property

        ''' <summary>
        ''' Because the property type is Color, the grid supplies its standard colour picker; any
        ''' colour it returns is stored unchanged.
        ''' </summary>
        <Category("2. Display"), Description("Specify the background color to use within data grids (browsers, reports, etc.). The default value is System | Window."), DisplayName("Grid Cell Background Color")>
        Public Property GridBackColor As Color
            Get
                Return ApplicationSettings.GridBackColor
            End Get
            Set(value As Color)
                ApplicationSettings.GridBackColor = value
            End Set
        End Property

        <Category("2. Display"), Description("Specify the font color to use within data grids (browsers, reports, etc.). The default value is Web | Blue."), DisplayName("Grid Cell Text Color")>
        Public Property GridForeColor As Color
            Get
                Return ApplicationSettings.GridForeColor
            End Get
            Set(value As Color)
                ApplicationSettings.GridForeColor = value
            End Set
        End Property

        ''' <summary>
        ''' Because the property type is Font, the grid offers its font dialog; the returned Font
        ''' object is assigned to the setting as is.
        ''' </summary>
        <Category("2. Display"), Description("Specify the font to use within data grids (browsers, reports, etc.). The default font is Segoe UI, 9 pt."), DisplayName("Grid Font")>
        Public Property GridFont As Font
            Get
                Return ApplicationSettings.GridFont
            End Get
            Set(value As Font)
                ApplicationSettings.GridFont = value
            End Set
        End Property

        ''' <summary>
        ''' The description promises uniqueness within the workgroup and a login-ID default, but
        ''' this setter only normalises case and length; neither of those is checked here.
        ''' </summary>
        <Category("3. Ownership"), Description("Specify the default user initials to use when making Data, Tracking, and Journal table entries and identifying data record ownership; maximum of three characters and must be unique in the workgroup (defaults to login ID)."), DisplayName("Default Initials for Ownership?")>
        Public Property UserName As String
            Get
                Return ApplicationSettings.UserName
            End Get
            Set(value As String)
                ' The input is uppercased first and then cut to at most three characters, so
                ' "jdoe" is stored as "JDO" and "ab" as "AB".
                ApplicationSettings.UserName = Strings.Left(value.ToUpper, 3)
            End Set
        End Property

        ''' <summary>
        ''' The key is stored verbatim in ApplicationSettings; the "..." button comes from
        ''' clsAIAPIEditor, which is declared at the end of this file.
        ''' </summary>
        <Category("4. AI Assistant"), Description("Specify the AI API key to use for AI features in WRDB. Click on the ... button to browse to the provider's website where the API key can be generated if you don't already have it. Copy the new key to the clipboard and it will be pasted in the field for you. If you do not have an API key, you will not be able to use the AI features in WRDB."), DisplayName("API Key"), Editor(GetType(clsAIAPIEditor), GetType(Drawing.Design.UITypeEditor))>
        Public Property AIAPIKey As String
            Get
                Return ApplicationSettings.AIAPIKey
            End Get
            Set(value As String)
                ApplicationSettings.AIAPIKey = value
            End Set
        End Property

        ''' <summary>
        ''' This flag can also be turned on indirectly: choosing the Shared repository option with a
        ''' shared location present sets it to True.
        ''' </summary>
        <Category("5. Program Updates"), Description("When true, every time WRDB starts the WRDB web site (or alternate location indicated below) will be checked to see if new versions of the program or data provider libraries are available; if so you will be given the chance to download and update the required files."), DisplayName("Auto-check for New Versions?")>
        Public Property RepositoryCheck As Boolean
            Get
                Return ApplicationSettings.RepositoryCheck
            End Get
            Set(value As Boolean)
                ApplicationSettings.RepositoryCheck = value
            End Set
        End Property

        ''' <summary>
        ''' There is no setter, so the grid shows this value greyed out. The RepositoryOption setter
        ''' checks whether it is empty to decide whether the Shared option can be accepted.
        ''' </summary>
        <Category("5. Program Updates"), Description("This is the read-only URL or file path where WRDB will check for new software versions as manually specified in the WRDB.ini file (placed in the [_General] group using the key RepositoryLocationShared=[path]). This is intended to be used by all users in an organization unless overridden by the user."), DisplayName("Update Repository-Shared"), [ReadOnly](True)>
        Public ReadOnly Property RepositoryLocationShared As String
            Get
                Return ApplicationSettings.RepositoryLocationShared
            End Get
        End Property

        ''' <summary>
        ''' The "..." button opens clsFolderEditor; a typed or browsed value is written unchanged to
        ''' ApplicationSettings.
        ''' </summary>
        <Category("5. Program Updates"), Description("This is the URL or file path where WRDB will check for new software versions. By default it is 'http://www.updates.example/download/wrdb8/' but may be changed to a local file or web server to speed the distribution of updates throughout an organization."), DisplayName("Update Repository-Override"), Editor(GetType(clsFolderEditor), GetType(Drawing.Design.UITypeEditor))>
        Public Property RepositoryLocation As String
            Get
                Return ApplicationSettings.RepositoryLocation
            End Get
            Set(value As String)
                ApplicationSettings.RepositoryLocation = value
            End Set
        End Property

        ''' <summary>
        ''' The stored option can differ from what the user picked. Shared is only kept when a
        ''' shared repository location exists, and otherwise it is downgraded to Override.
        ''' </summary>
        <Category("5. Program Updates"), Description("Select which repository you want to use to retrieve software updates."), DisplayName("Repository Option")>
        Public Property RepositoryOption As clsApplicationSettings.enumRepositoryOptions
            Get
                Return ApplicationSettings.RepositoryOption
            End Get
            Set(value As clsApplicationSettings.enumRepositoryOptions)
                ' Only the Shared choice needs these extra checks; any other enum value falls
                ' through and is stored directly.
                If value = clsApplicationSettings.enumRepositoryOptions.Shared Then
                    If RepositoryLocationShared = "" Then
                        ' With an empty shared location, a user who picks Shared ends up with
                        ' Override stored, and the grid shows Override on its next refresh.
                        value = clsApplicationSettings.enumRepositoryOptions.Override
                    Else
                        ' With a shared location present, choosing Shared also switches on the
                        ' automatic update check, so the shared repository is actually consulted
                        ' at startup.
                        ApplicationSettings.RepositoryCheck = True
                    End If
                End If
                ' The value written here has already been adjusted, so RepositoryOption holds the
                ' effective choice and not necessarily the raw one.
                ApplicationSettings.RepositoryOption = value
            End Set
        End Property

    End Class

    ' private class for display/editing of project options
    <System.ComponentModel.DefaultProperty("Description")> Private Class clsProjOptions
        ''' <summary>
        ''' Together with DefaultProperty("Description") on the class, this makes Description the
        ''' property the grid selects first. The empty DisplayName gives its row a blank caption.
        ''' </summary>
        <Category("1. Settings"), Description("Description for project."), DisplayName("")>
        Public Property Description As String
            Get
                Return Project.Description
            End Get
            Set(value As String)
                Project.Description = value
            End Set
        End Property

        ''' <summary>
        ''' The text is passed through unchanged; falling back to the project name when it is blank
        ''' is not done here.
        ''' </summary>
        <Category("1. Settings"), Description("Text to display on the WRDB title bar when this project is loaded. If blank, defaults to project name."), DisplayName("Title Bar Text")>
        Public Property TitleBarText As String
            Get
                Return Project.TitlebarText
            End Get
            Set(value As String)
                Project.TitlebarText = value
            End Set
        End Property

        ''' <summary>
        ''' The getter always reports the stored project colour, whatever the user last tried to
        ''' set.
        ''' </summary>
        <Category("1. Settings"), Description("This is the color to use for the desktop background. Note that selection of some custom colors will be ignored."), DisplayName("Desktop Color")>
        Public Property DesktopColor As Color
            Get
                Return Project.DesktopColor
            End Get
            Set(value As Color)
                ' Only named colours are kept. A custom value such as Color.FromArgb(10, 20, 30)
                ' has IsKnownColor False, so it is dropped silently and the previous colour
                ' remains.
                If value.IsKnownColor Then Project.DesktopColor = value
            End Set
        End Property

        ''' <summary>
        ''' The "..." button runs clsGraphicFileEditor, which opens its dialog in the folder of the
        ''' current desktop graphic.
        ''' </summary>
        <Category("1. Settings"), Description("This is the name of the graphic file that will be displayed as the desktop background. Click the ... button to browse. Note: large graphic files can adversely affect performance; best to use smaller files and a centered layout."), DisplayName("Desktop Graphic File"), Editor(GetType(clsGraphicFileEditor), GetType(Drawing.Design.UITypeEditor))>
        Public Property DesktopGraphicFile As String
            Get
                Return Project.DesktopGraphicFile
            End Get
            Set(value As String)
                Project.DesktopGraphicFile = value
            End Set
        End Property

        ''' <summary>
        ''' The ImageLayout enum gives the grid a drop-down of its members; the chosen member is
        ''' stored on the project as is.
        ''' </summary>
        <Category("1. Settings"), Description("Specify how the background image will be positioned and scaled."), DisplayName("Desktop Graphic Layout")>
        Public Property DesktopGraphicLayout As ImageLayout
            Get
                Return Project.DesktopGraphicLayout
            End Get
            Set(value As ImageLayout)
                Project.DesktopGraphicLayout = value
            End Set
        End Property

        <Category("1. Settings"), Description("If this Project is password protected and you are using Roles to control access, enter the Project Supervisor's network login so users can request a different role."), DisplayName("Supervisor Network Name")>
        Public Property SupervisorUserName As String
            Get
                Return Project.SupervisorUserName
            End Get
            Set(value As String)
                Project.SupervisorUserName = value
            End Set
        End Property

        ''' <summary>
        ''' This has no setter and is marked read-only, so the field-size choice can be seen here
        ''' but not changed from this grid.
        ''' </summary>
        <Category("2. Data Storage"), Description("If true, will use larger than normal field sizes for tables for special purposes. Standard field sizes in data and Support tables change from >> to: Station_ID (25>>60), PCode (10>>25), CCode (3>>15), LCode && SCode (3>>5), QCode && RCode (1>>5)."), DisplayName("Use Extended Data Fields?"), [ReadOnly](True)>
        Public ReadOnly Property ExtendedFieldSize As Boolean
            Get
                Return Project.ExtendedFieldSize
            End Get
        End Property


        ''' <summary>
        ''' ReadOnly(False) is stated explicitly, and the setter writes the flag straight to the
        ''' project with no confirmation.
        ''' </summary>
        <Category("2. Data Storage"), Description("If true, will no longer check what schema version each table is using (an important safety check in WRDB 8). This was added to facilitate usage of Ralbevik DEP HydroBase project which has some non-standard field lengths."), DisplayName("Bypass Schema Checks?"), [ReadOnly](False)>
        Public Property BypassSchemaChecks As Boolean
            Get
                Return Project.BypassSchemaChecks
            End Get
            Set(value As Boolean)
                Project.BypassSchemaChecks = value
            End Set
        End Property

        ''' <summary>
        ''' The grid lists the members of enumDataCheckOption; the selected one is stored unchanged
        ''' on the project.
        ''' </summary>
        <Category("3. Query Options"), Description("Optional additional data checks when validating and transferring data. Select 'None' for no additional checks (fastest); select 'Integrity' to check for invalid values and values outside criteria limits; select 'Duplicates' for both Integrity checks and additional scan for duplicate records (may be slow for large tables)."), DisplayName("Additional Data Checks")>
        Public Property DataChecks As clsProject.enumDataCheckOption
            Get
                Return Project.DataCheckOption
            End Get
            Set(value As clsProject.enumDataCheckOption)
                Project.DataCheckOption = value
            End Set
        End Property

        ''' <summary>
        ''' This is a simple pass-through; whether the extra fields are added depends on other
        ''' project settings, not on anything done here.
        ''' </summary>
        <Category("3. Query Options"), Description("If true and Select Records Into is set to View, this will automatically add several additional linked fields to the view when selecting data. Although queries may take slightly longer, these additional fields will be very useful when accessing selected data using external scripts, reporting/graphing tools, etc."), DisplayName("Extended Select?"), [ReadOnly](False)>
        Public Property SelectExtended As Boolean
            Get
                Return Project.SelectExtended
            End Get
            Set(value As Boolean)
                Project.SelectExtended = value
            End Set
        End Property

        ''' <summary>
        ''' The list is stored as one string. Only the outer whitespace is trimmed and everything is
        ''' uppercased, so " ab, cd " becomes "AB, CD" and inner spaces are kept.
        ''' </summary>
        <Category("5. Security"), Description("Comma-separated list Of user initials permitted to access this project. If blank, there are no restrictions."), DisplayName("Allowed Users")>
        Public Property AllowedUsers As String
            Get
                Return Project.AllowedUsers
            End Get
            Set(value As String)
                Project.AllowedUsers = value.Trim.ToUpper
            End Set
        End Property

        ''' <summary>
        ''' The enumUnitSource member chosen in the grid is written to the project without any
        ''' further check.
        ''' </summary>
        <Category("6. Reporting and Graphing"), Description("If PCode (default), units code for result values taken from PCode table; if CCode then units code is stored in the CCode field of data tables (can have different units for the same PCode); if Units then units code is taken from the PCode table but may be overridden by the contents of the Units field of data tables."), DisplayName("Unit Storage")>
        Public Property UnitSource As clsProject.enumUnitSource
            Get
                Return Project.UnitSource
            End Get
            Set(value As clsProject.enumUnitSource)
                Project.UnitSource = value
            End Set
        End Property

        <Category("6. Reporting and Graphing"), Description("Specify line one of the report heading you want to appear at the top of printed reports; this is usually the agency name."), DisplayName("Report Heading Line 1")>
        Public Property ReportHeading1 As String
            Get
                Return Project.ReportHeading1
            End Get
            Set(value As String)
                Project.ReportHeading1 = value
            End Set
        End Property

        <Category("6. Reporting and Graphing"), Description("Specify line two of the report heading you want to appear at the top of printed reports; this is usually the agency location."), DisplayName("Report Heading Line 2")>
        Public Property ReportHeading2 As String
            Get
                Return Project.ReportHeading2
            End Get
            Set(value As String)
                Project.ReportHeading2 = value
            End Set
        End Property

        ''' <summary>
        ''' The grid works with RelativePath of the stored folder while the project keeps
        ''' AbsolutePath of what the user enters, so the displayed text and the stored text may
        ''' differ.
        ''' </summary>
        <Category("6. Reporting and Graphing"), Description("This is path where WRDB will save and load private Imports/Queries/Reports/Exports, etc.. This is always on the users machine and not shared with other users. If network folder, you should use the full path (e.g., \\server\subdir) rather than assigned drive letters."), DisplayName("Parent Folder for Private Imports, Queries, Reports, etc."), Editor(GetType(clsFolderEditor), GetType(Drawing.Design.UITypeEditor))>
        Public Property PrivateDir As String
            Get
                Return RelativePath(Project.PrivateParentDir)
            End Get
            Set(value As String)
                ' AbsolutePath is called with an empty second argument, and its result is what the
                ' project keeps as the private parent folder.
                Project.PrivateParentDir = AbsolutePath(value, "")
            End Set
        End Property

        <Category("6. Reporting and Graphing"), Description("This is path where WRDB will save and load shared Imports/Queries/Reports/Exports, etc.. This can be set to a network folder so that all users can share the saved items, in addition to saved items stored privately in <Documents>\Saved <Items>. If network folder, you should use the full path (e.g., \\server\subdir) rather than assigned drive letters."), DisplayName("Parent Folder for Shared Imports, Queries, Reports, etc."), Editor(GetType(clsFolderEditor), GetType(Drawing.Design.UITypeEditor))>
        Public Property SharedDir As String
            Get
                ' SharedDir uses the same RelativePath and AbsolutePath round trip as PrivateDir,
                ' but reads and writes the shared parent folder instead.
                Return RelativePath(Project.SharedParentDir)
            End Get
            Set(value As String)
                Project.SharedParentDir = AbsolutePath(value, "")
            End Set
        End Property

        ''' <summary>
        ''' Both basemap file properties use clsGisFileEditor, which sets its starting folder from
        ''' GisBasemapStations no matter which of the two is being edited.
        ''' </summary>
        <Category("7. GIS"), Description("Use the ... button to select the WRDB GIS file containing the basemap possibly containing multiple layers which will be automatically loaded in the WRDB GIS tool to display the thematic map of selected data. If left blank no basemap is displayed (unless Basemap-Web is something other than 'None')."), DisplayName("Basemap-GIS Data"), Editor(GetType(clsGisFileEditor), GetType(Drawing.Design.UITypeEditor))>
        Public Property GisBasemapOutput As String
            Get
                Return Project.GisBasemapOutput
            End Get
            Set(value As String)
                Project.GisBasemapOutput = value
            End Set
        End Property

        <Category("7. GIS"), Description("Use the ... button to select the WRDB GIS file containing the basemap possibly containing multiple layers which will be automatically loaded in the WRDB GIS tool to display station locations or select stations when performing a query. If left blank no basemap is displayed (unless Basemap-Web is something other than 'None')."), DisplayName("Basemap-GIS Stations"), Editor(GetType(clsGisFileEditor), GetType(Drawing.Design.UITypeEditor))>
        Public Property GisBasemapStations As String
            Get
                Return Project.GisBasemapStations
            End Get
            Set(value As String)
                Project.GisBasemapStations = value
            End Set
        End Property

        ''' <summary>
        ''' clsBasemapEditor limits this value to the provider names it lists. Whether a GIS file
        ''' overrides it is not decided in this property.
        ''' </summary>
        <Category("7. GIS"), Description("Select web basemap to be automatically used when displaying both station locations and data. This option is ignored if Basemap-GIS files are specified."), DisplayName("Basemap-Web")>
        <Browsable(True), TypeConverter(GetType(clsBasemapEditor))>
        Public Property GisBasemap As String
            Get
                Return Project.GISBasemap
            End Get
            Set(value As String)
                Project.GISBasemap = value
            End Set
        End Property

        ''' <summary>
        ''' The setter exists, but ReadOnly(True) stops the grid from calling it; only code can
        ''' change the directory through this property.
        ''' </summary>
        <Category("7. GIS"), Description("Use the ... button to select the directory where the WRDB stations shape file will be located.  If blank, or if that directory does not contain the intended shape file, it will be recreated temporarily for each session which may be time consuming."), DisplayName("Stations Layer Directory"), [ReadOnly](True)>
        Public Property GisDirectory As String
            Get
                Return Project.GisDirectory
            End Get
            Set(value As String)
                Project.GisDirectory = value
            End Set
        End Property

        ''' <summary>
        ''' This is a plain Boolean pass-through to the project flag that controls the extra report
        ''' menu.
        ''' </summary>
        <Category("6. Reporting and Graphing"), Description("If true, an additional report menu appears containing reports prepared specifically for the Northwind Waterway Board (TORNEVAN)."), DisplayName("Show TORNEVAN QA Reports")>
        Public Property ReportShowACPQA As Boolean
            Get
                Return Project.ReportShowACPQA
            End Get
            Set(value As Boolean)
                Project.ReportShowACPQA = value
            End Set
        End Property

        ''' <summary>
        ''' The grid shows "(None)" where the project holds an empty string, and
        ''' clsCriteriaRegGroupEditor adds "(None)" to the drop-down so the user can pick it.
        ''' </summary>
        <Category("6. Reporting and Graphing"), Description("This is Default criteria regulatory group that will be used to report excursions."), DisplayName("Criteria Regulatory Group")>
        <Browsable(True), TypeConverter(GetType(clsCriteriaRegGroupEditor))>
        Public Property CriteriaRegGroup As String
            Get
                ' return empty value as (None) in the event none selected
                If Project.CriteriaRegGroup = "" Then CriteriaRegGroup = "(None)" Else CriteriaRegGroup = Project.CriteriaRegGroup
            End Get
            Set(value As String)
                ' Mapping "(None)" back to an empty string keeps the placeholder text out of the
                ' project, so either side of the mapping reads back consistently.
                If value = "(None)" Then value = ""
                Project.CriteriaRegGroup = value
            End Set
        End Property

        ''' <summary>
        ''' The flag is stored as given; the rule for detecting below-detection-limit values is not
        ''' applied here.
        ''' </summary>
        <Category("6. Reporting and Graphing"), Description("If True, all values which have no RCode but have Result value less than detection limit for that PCode will be assumed to be BDL values; numeric value used in statistics will be Result value."), DisplayName("Automatic BDL Detection?")>
        Public Property AutoBDL As Boolean
            Get
                Return Project.AutoBDL
            End Get
            Set(value As Boolean)
                Project.AutoBDL = value
            End Set
        End Property

        ''' <summary>
        ''' Unlike its neighbours, this value lives in ApplicationSettings and not on the Project.
        ''' It is shown among the project options, yet it stays the same whichever project is
        ''' loaded.
        ''' </summary>
        <Category("5. Display"), Description("Select if and when you will be automatically prompted to enter Journal descriptions when editing table contents. If set to 'Never', you can still choose to enter descriptions for individual edits by clicking a button on the form."), DisplayName("Prompt For Journal Descriptions?")>
        Public Property PromptJournal As clsApplicationSettings.enumJournalPrompt
            Get
                Return ApplicationSettings.PromptJournal
            End Get
            Set(value As clsApplicationSettings.enumJournalPrompt)
                ApplicationSettings.PromptJournal = value
            End Set
        End Property

        ''' <summary>
        ''' This is a plain pass-through to the project's WQX visibility flag.
        ''' </summary>
        <Category("5. Display"), Description("When true you will also have the ability to configure EPA's WQX (Water Quality Exchange) fields contained in the PCodes Support table."), DisplayName("WQX Displayed?")>
        Public Property WQXVisible As Boolean
            Get
                Return Project.WQXVisible
            End Get
            Set(value As Boolean)
                Project.WQXVisible = value
            End Set
        End Property

        ''' <summary>
        ''' This is a plain pass-through to the project's flag for showing the newer schema fields.
        ''' </summary>
        <Category("5. Display"), Description("When false display of new data fields added in WRDB 8.0 will be suppressed in the browser when displaying tables that use that schema."), DisplayName("WRDB 8.0 Fields Displayed?")>
        Public Property WRDB8Visible As Boolean
            Get
                Return Project.WRDB8Visible
            End Get
            Set(value As Boolean)
                Project.WRDB8Visible = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' A string converter that turns the web basemap property into a drop-down of provider names
    ''' returned by clsWebMap.
    ''' </summary>
    Private Class clsBasemapEditor
        Inherits ComponentModel.StringConverter

        Public Overrides Function GetStandardValues(ByVal context As System.ComponentModel.ITypeDescriptorContext) As System.ComponentModel.TypeConverter.StandardValuesCollection
            ' A new clsWebMap, given Nothing, is created each time the list is requested, so the
            ' list always reflects its current default providers.
            Dim XX As New clsWebMap(Nothing)
            Dim lst As New List(Of String)
            ' Every default provider is copied into the list except two names that the loop skips
            ' explicitly; the order of the remaining names is kept.
            For Each provider As String In XX.GetDefaultServiceProviders.ToArray()
                ' removed providers not supported by current esri apis (replaced by single None option)
                If provider = "Google Satellite" Or provider = "OpenStreetMap" Then Continue For
                lst.Add(provider)
            Next
            ' The filtered names become the grid's standard values for the drop-down.
            Return New System.ComponentModel.TypeConverter.StandardValuesCollection(lst)
        End Function

        ''' <summary>
        ''' Returning True makes the list exclusive, so the grid gives a pick-list with no free
        ''' typing; the stored value is always one of the listed names.
        ''' </summary>
        Public Overrides Function GetStandardValuesExclusive(ByVal context As System.ComponentModel.ITypeDescriptorContext) As Boolean
            Return True
        End Function

        Public Overrides Function GetStandardValuesSupported(ByVal context As System.ComponentModel.ITypeDescriptorContext) As Boolean
            Return True
        End Function
    End Class

    ''' <summary>
    ''' A string converter that fills the criteria regulatory group drop-down from the project
    ''' database, plus the "(None)" placeholder.
    ''' </summary>
    Private Class clsCriteriaRegGroupEditor
        Inherits ComponentModel.StringConverter

        Public Overrides Function GetStandardValues(ByVal context As System.ComponentModel.ITypeDescriptorContext) As System.ComponentModel.TypeConverter.StandardValuesCollection
            ' The database is queried every time the drop-down opens, so it always shows the
            ' current RegGroup values from the Criteria table; "(None)" is then added at the end.
            Dim lst = Project.DB.GetRecordList("Criteria", "RegGroup", "")
            lst.Add("(None)")
            Return New System.ComponentModel.TypeConverter.StandardValuesCollection(lst)
        End Function

        ''' <summary>
        ''' As an exclusive list, the user cannot type a group name that is not returned by the
        ''' query.
        ''' </summary>
        Public Overrides Function GetStandardValuesExclusive(ByVal context As System.ComponentModel.ITypeDescriptorContext) As Boolean
            Return True
        End Function

        Public Overrides Function GetStandardValuesSupported(ByVal context As System.ComponentModel.ITypeDescriptorContext) As Boolean
            Return True
        End Function
    End Class

    ''' <summary>
    ''' A UITypeEditor that shows a two-item combo box inside the grid's drop-down area.
    ''' </summary>
    Private Class clsFieldCombo
        Inherits Drawing.Design.UITypeEditor

        ''' <summary>
        ''' This holds the combo created by the latest EditValue call; each edit replaces it with a
        ''' new instance.
        ''' </summary>
        Dim cbo As ComboBox = Nothing

        ''' <summary>
        ''' The value is only replaced when both a service provider and the Windows Forms editor
        ''' service are available; in every other case the incoming value is returned unchanged.
        ''' </summary>
        Public Overrides Function EditValue(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal provider As System.IServiceProvider, ByVal value As Object) As Object
            If provider IsNot Nothing Then
                Dim editorService As Windows.Forms.Design.IWindowsFormsEditorService =
                    DirectCast(provider.GetService(GetType(System.Windows.Forms.Design.IWindowsFormsEditorService)), Windows.Forms.Design.IWindowsFormsEditorService)

                If editorService IsNot Nothing Then
                    cbo = New ComboBox
                    cbo.Items.Add("None")
                    cbo.Items.Add("Station_ID")

                    'display the control
                    editorService.DropDownControl(cbo)
                    ' DropDownControl blocks until the drop-down closes. The result is the combo's
                    ' text at that moment, which for a freshly built combo is empty unless an item
                    ' was picked.
                    Return cbo.Text
                Else
                    Return value
                End If
            End If
            Return value
        End Function
    End Class

    ''' <summary>
    ''' A modal file picker for the desktop graphic property, limited to common raster and metafile
    ''' image types.
    ''' </summary>
    Private Class clsGraphicFileEditor
        Inherits Drawing.Design.UITypeEditor

        ''' <summary>
        ''' Override EditValue for OpenFileDialog
        ''' </summary>
        Public Overrides Function EditValue(ByVal context As ComponentModel.ITypeDescriptorContext, ByVal provider As IServiceProvider, ByVal value As Object) As Object

            ' CheckFileExists means the dialog only returns an existing file, and AddExtension
            ' appends ".bmp" to a typed name that has no extension.
            Dim dlg As New OpenFileDialog
            dlg.AddExtension = True
            dlg.CheckFileExists = True
            dlg.DefaultExt = "bmp"
            dlg.Filter = "All Image Files (*.bmp,*.gif,*.jpg,*.jpeg,*.png,*.ico,*.emf,*.wmf)|*.bmp;*.gif;*.jpg;*.jpeg;*.png;*.ico;*.emf;*.wmf"
            ' The dialog opens in WRDBPath() when no graphic is set yet, and otherwise in the
            ' folder of the current graphic file.
            If String.IsNullOrEmpty(Project.DesktopGraphicFile) Then
                dlg.InitialDirectory = WRDBPath()
            Else
                dlg.InitialDirectory = IO.Path.GetDirectoryName(Project.DesktopGraphicFile)
            End If
            ' The current file name is preset so the dialog opens with it selected; it is read
            ' from the project rather than from the value argument.
            dlg.FileName = Project.DesktopGraphicFile

            'if user selected file, display in Value shown in TextBox
            If dlg.ShowDialog = DialogResult.OK Then
                ' Assigning to the function name sets the return value without leaving the
                ' function, so Dispose below still runs before the result is returned. Cancel
                ' returns the original value unchanged.
                EditValue = dlg.FileName
            Else
                EditValue = value
            End If
            dlg.Dispose()
        End Function

        ''' <summary>
        ''' Indicates Edit Style as using a Popup dialog
        ''' </summary>
        Public Overrides Function GetEditStyle _
            (ByVal context As ComponentModel.ITypeDescriptorContext) _
            As Drawing.Design.UITypeEditorEditStyle
            ' Modal makes the grid show a "..." button that calls EditValue when clicked.
            Return Drawing.Design.UITypeEditorEditStyle.Modal
        End Function
    End Class

    ''' <summary>
    ''' A modal picker restricted to .gis files, used by both basemap file properties.
    ''' </summary>
    Private Class clsGisFileEditor
        Inherits Drawing.Design.UITypeEditor

        ''' <summary>
        ''' Override EditValue for OpenFileDialog
        ''' </summary>
        Public Overrides Function EditValue(ByVal context As ComponentModel.ITypeDescriptorContext, ByVal provider As IServiceProvider, ByVal value As Object) As Object

            Dim dlg As New OpenFileDialog
            dlg.AddExtension = True
            dlg.CheckFileExists = True
            dlg.DefaultExt = "gis"
            dlg.Filter = "GIS Files (*.gis)|*.gis"
            ' When no stations basemap is set, the dialog starts in WRDBPath(); otherwise it
            ' starts in the folder of the current stations basemap.
            If String.IsNullOrEmpty(Project.GisBasemapStations) Then
                dlg.InitialDirectory = WRDBPath()
                dlg.FileName = Project.GisBasemapStations
            Else
                dlg.InitialDirectory = IO.Path.GetDirectoryName(Project.GisBasemapStations)
            End If

            'if user selected file, display in Value shown in TextBox
            If dlg.ShowDialog = DialogResult.OK Then
                ' The chosen .gis path is returned as the new value; Cancel returns the existing
                ' value, and the dialog is disposed afterwards.
                EditValue = dlg.FileName
            Else
                EditValue = value
            End If
            dlg.Dispose()
        End Function

        ''' <summary>
        ''' Indicates Edit Style as using a Popup dialog
        ''' </summary>
        Public Overrides Function GetEditStyle _
            (ByVal context As ComponentModel.ITypeDescriptorContext) _
            As Drawing.Design.UITypeEditorEditStyle
            ' Like the graphic editor, this one asks the grid for a "..." button rather than an
            ' inline drop-down.
            Return Drawing.Design.UITypeEditorEditStyle.Modal
        End Function
    End Class

    Partial Private Class clsAIAPIEditor
        Inherits System.Drawing.Design.UITypeEditor

    End Class

End Class
