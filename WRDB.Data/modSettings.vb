' Defines the names used to address stored settings: a section enumeration that SectionName turns
' into section strings, and a key enumeration of setting identifiers grouped under comment
' headings. The module also holds one shared settings object. Module members are in scope without
' qualification, so other code can use them without naming the module.
Option Explicit On
Option Strict On

Imports System

Public Module modSettings

    ''' <summary>
    ''' A single instance created when the module initializes. As a public module field, every
    ''' caller shares it, and any code can replace it by assignment.
    ''' </summary>
    Public ApplicationSettings As New clsApplicationSettings

    ''' <summary>
    ''' Maps a section to the string used as its name. Most members map to their own text, but
    ''' Application gives "Settings" and ExternalConnection gives the plural "ExternalConnections".
    ''' For example, SectionName(enumSection.Security) returns "Security".
    ''' </summary>
    Public Function SectionName(SectionType As enumSection) As String
        Select Case SectionType
            Case enumSection.Application : Return "Settings"
            ' Project is the only member that yields an empty string instead of a name.
            Case enumSection.Project : Return ""
            Case enumSection.ExternalConnection : Return "ExternalConnections"
            Case enumSection.Security : Return "Security"
            Case enumSection.UserInfo : Return "UserInfo"
            Case enumSection.UserMsg : Return "UserMsg"
            Case enumSection._General : Return "_General"
            ' Only a value outside the declared members reaches this branch, such as CType(7,
            ' enumSection), because each of the seven members has its own Case. Such input returns
            ' "Unknown" rather than raising an error.
            Case Else : Return "Unknown"
        End Select
    End Function

    ''' <summary>
    ''' Members take implicit values 0 to 6 in declaration order. A member added here needs its own
    ''' Case in SectionName, or it falls through to "Unknown".
    ''' </summary>
    Public Enum enumSection
        'Levels
        Application
        Project
        'Categories
        ExternalConnection
        Security
        UserInfo
        UserMsg
        _General
    End Enum

    ''' <summary>
    ''' Members have implicit consecutive values starting at 0 (AppDataPath = 0, WorkspacePath = 1,
    ''' WorkspaceName = 2). Inserting a member mid-list renumbers every member after it, while each
    ''' member's ToString text stays its declared name. The grouping comments have no effect on the
    ''' values.
    ''' </summary>
    Public Enum enumKey
        'Settings - Application
        AppDataPath
        WorkspacePath
        WorkspaceName
        LastProjectName

        'Settings - Query
        LastQueryProject
        LastQueryTable
        LastQueryTime
        LastQuerySQL
        LastQueryRecords
        LastQueryOption
        LastEditTime

        'Settings - Security
        UserName
        LoginName
        ExpertMode

        'Settings - WRD Special Settings
        SingleScreen
        ShowStartup
        ShowNewProject
        ShowGettingStarted
        RepositoryCheck
        RepositoryLocation
        PromptJournal
        PrintMarginsLeft
        PrintMarginsRight
        PrintMarginsTop
        PrintMarginsBottom
        GridFontName
        GridFontSize
        GridFontStyle
        GridForeColor
        GridBackColor
        EnableMessaging
        TimeoutOverride
        Gis_DownloadPrompt
        IsRegistered
        SharedProjectName
        RepositoryLocationShared
        RequireProjectPasswords

        'Settings - External Connections
        DatabaseType
        DataSource
        DatabaseName
        DbUserName
        DbPassword

        'Settings - Project Config
        Password
        Description
        SchemaVersion

        'Settings - User Info
        TitleBarText
        DesktopGraphic
        DesktopGraphicLayout
        DesktopColor
        SupervisorUserName

        'Settings - Schema Info
        MasterTable
        MasterTableCount
        MasterTableList

        'Settings - Project Options
        UserRoleDefault

        'Settings - Paths
        Path_Master
        Path_Support
        Path_SupportProj
        Path_Working
        Path_Archive
        Path_BulkInsert
        Path_PrivateParent
        Path_SharedParent

        'Settings - Defaults
        DataFrameFormat
        Select_Available
        Select_Extended

        'Settings - Report Settings
        RepositoryOption
        ExportPath
        ExportFormat

        'Settings - Rpt
        Rpt_Heading1
        Rpt_Heading2
        Rpt_Scaling
        Rpt_Language
        Rpt_OutputTo
        Rpt_Comments
        Rpt_DateTimeRCode
        Rpt_DateTimeDate
        Rpt_DateTimeHighlight
        Rpt_Compatibility
        Rpt_ShowACPQA

        'Settings - SelectCriteria
        CriteriaRegGroup
        AllowedUsers
        ProhibitedUsers
        ShowTablesOnly
        Timeout
        DisplayRecordCount
        QueryOption
        DataCheckOption
        QueryCloseOnExecute
        ExtendedFieldSize

        'Settings - AIHelper
        AdvancedMenus
        AIProvider
        AIAPIKey
        AIModelName
        AITimeout
        AITokenLimit
        AISystemPrompts

        'DrillDown - not shared
        IsReadOnly
        WQXVisible
        WRDB8Visible
        BypassSchemaChecks
        AutoBackup
        AutoBDL

        'GridForm - system - generic
        DisplaySeconds
        UnitSource

        'GIS
        Gis_QuickList
        Gis_QuickTable
        Gis_Directory
        Gis_Basemap
        Gis_BasemapStations
        Gis_BasemapOutput
        Gis_ClippingLayerName
        Gis_OutputOption
        Gis_PointColor
        Gis_PointSize
        Gis_PointOpacity
        Gis_GridOpacity
        Gis_GridSize
        Gis_NumPoints
        Gis_RecalcWeights
        Gis_AdvancedInterpolation
        Gis_SimplifyClipping
        Gis_ComputeContours
        Gis_ContourInterval
        Gis_ContourSmoothing
        Gis_ContourColor
        Gis_ContourWidth
        Gis_ContourLabelColor
        Gis_ContourLabelSize
        Gis_ContourLabelStyle
        Gis_ContourLabelHalo
        Gis_ContourLabelBorder
        Gis_ContourLabelBackground
        Gis_ContourLabelCollisions
        Gis_ContourOpacity
        Gis_ContourLabelOpacity
        Gis_ContourLabelDigits
        Gis_PointLabelField
        Gis_PointLabelColor
        Gis_PointLabelSize
        Gis_PointLabelShow
        Gis_PointLabelStyle
        Gis_PointLabelHalo
        Gis_PointLabelBorder
        Gis_PointLabelBackground
        Gis_PointLabelCollisions
        Gis_PointLabelOpacity
        Gis_PointLabelDigits
        Gis_PointLabelAngle
        Gis_PointLabelOrientation
        Gis_PointLabelXOffset
        Gis_PointLabelYOffset

        'SQL
        SQL_ServerURL
        SQL_UserName
        SQL_Password
        SQL_ReportPath
        SQL_ReportDir
        SQL_Timeout
        SQL_Reports
        SQL_NumReports
        SQL_Report_
        ' read by WRDB's reports, graphs and exports (saved by name like the others)
        Download_AutoSaveGraphsFolder
        ReportRegGroup
        UseRegGroup
        DefaultGraphTemplate
        PBISelect
        strStationRestriction
        ' the prior selection (frmMain.SelectDataAsync writes them, ConfirmSelectionAsync reads them)
        PriorSelectSQL
        PriorSelectDateTime
        ActiveTableSelectCount
        ''' <summary>
        ''' This is the last member, so keys appended after it leave every existing numeric value
        ''' unchanged.
        ''' </summary>
        Data_Fields_Name
    End Enum

End Module
