' Reads and writes the WRDB settings INI file through a lazily created clsIniFile held in
' _IniFile. Application settings go in a fixed section, projects each get a section named after
' the project, and external database connections and their table mappings share one section.
' Connection records are tab-separated values, and mapping records are colon-separated slots
' holding tab-separated lists. Each accessor opens the file on first use, Reopen forces a fresh
' read on the next access, and Save sorts before writing. SetProjectName must be called before any
' project-section call.
Imports System.IO

Public Class clsWRDB5IniFile

    ''' <summary>
    ''' Created on first access by any accessor, so the file is read only when a value is needed;
    ''' set to Nothing by Reopen.
    ''' </summary>
    Private _IniFile As clsIniFile
    ''' <summary>
    ''' Section name returned for enumSection.Project; it stays Nothing until SetProjectName is
    ''' called.
    ''' </summary>
    Private _ProjectName As String
    Private _FileName As String

    ''' <summary>
    ''' Default location: WRDB.INI inside the workspace folder stored in the per-user VB registry
    ''' settings, or inside WRDBPath() when that value is absent.
    ''' </summary>
    Public Sub New()
        Dim WorkspacePath As String = GetSetting("WRDB6", "General", "WorkspacePath", WRDBPath())
        _FileName = System.IO.Path.Combine(WorkspacePath, "WRDB.INI")
    End Sub

    ''' <summary>
    ''' FileName is ByRef, so when the caller passes an empty string its own variable is overwritten
    ''' with the default WRDB.INI path built below.
    ''' </summary>
    Public Sub New(ByRef FileName As String)
        If FileName = "" Then
            Dim WorkspacePath As String = GetSetting("WRDB6", "General", "WorkspacePath", WRDBPath())
            FileName = System.IO.Path.Combine(WorkspacePath, "WRDB.INI")
            _FileName = FileName
        Else
            _FileName = FileName
        End If
    End Sub

#Region " Properties "

    Public ReadOnly Property FileName() As String
        Get
            Return _FileName
        End Get
    End Property

    ''' <summary>
    ''' Key is the bare connection name in the external-connections section; the value holds five
    ''' tab-separated fields in the order type, server, database, user and encrypted password.
    ''' </summary>
    Default Public Property ConnectionInfo(ByVal ConnectionName As String) As clsConnection
        Get
            If _IniFile Is Nothing Then
                _IniFile = New clsIniFile(FileName)
            End If

            Dim Info As String = _IniFile.GetKeyText(SectionName(enumSection.ExternalConnection), ConnectionName)
            ' Fewer than five fields leave the remaining properties at the defaults of a new
            ' clsConnection, since the loop only visits the indices present.
            Dim arrInfo As String() = Info.Split(vbTab)

            Dim Results As New clsConnection(ConnectionName)
            With Results
                For i As Integer = 0 To arrInfo.Length - 1
                    Select Case i
                        ' The first field must be an enumDBType member name; an empty or unknown
                        ' name makes Enum.Parse throw ArgumentException, so a bad record fails
                        ' here before any other field is read.
                        Case 0 : .DatabaseType = [Enum].Parse(GetType(clsDB.enumDBType), arrInfo(i))
                        Case 1 : .ServerAddress = arrInfo(i)
                        Case 2 : .DatabaseName = arrInfo(i)
                        Case 3 : .UserName = arrInfo(i)
                        ' Only the password is stored encrypted; the setter applies EncryptText,
                        ' and this reverses it.
                        Case 4 : .Password = DecryptText(arrInfo(i))
                    End Select
                Next
            End With
            Return Results
        End Get
        Set(ByVal c As clsConnection)
            If _IniFile Is Nothing Then
                _IniFile = New clsIniFile(FileName)
            End If

            Dim strInfo As String
            ' VB string literals do not interpret escapes, so the literal backslash-t placeholders
            ' are replaced with real tab characters after formatting. For example, server "srv1",
            ' database "wq", user "bob" yields the type name, srv1, wq, bob and the encrypted
            ' password joined by tabs.
            strInfo = String.Format("{0}\t{1}\t{2}\t{3}\t{4}", c.DatabaseType.ToString, c.ServerAddress, c.DatabaseName, c.UserName, EncryptText(c.Password)).Replace("\t", vbTab)
            _IniFile.SetKeyText(SectionName(enumSection.ExternalConnection), ConnectionName, strInfo, "alwayscreate")
            ' Only clears the local parameter; the caller's object is untouched.
            c = Nothing
            ' Writes directly through clsIniFile, so unlike Me.Save the sections are not sorted
            ' first.
            _IniFile.Save()
        End Set
    End Property

    ''' <summary>
    ''' Stored under the key "ConnectionName:TableConnectionName" in the external-connections
    ''' section, which is how GetConnectionNames and GetMappingTables tell mapping records from
    ''' connection records.
    ''' </summary>
    Public Property TableMappingInfo(ByVal ConnectionName As String, ByVal TableConnectionName As String) As clsTableMapping
        Get
            If _IniFile Is Nothing Then
                _IniFile = New clsIniFile(FileName)
            End If

            Dim Info As String = _IniFile.GetKeyText(SectionName(enumSection.ExternalConnection), ConnectionName & ":" & TableConnectionName)
            ' Slots are: 0 table name, 1 field names, 2 available stations, 3 selected stations, 4
            ' available parameters, 5 selected parameters, 6 min date, 7 max date, 8 bypass flag.
            ' Lists inside a slot are tab-separated, so no stored name may contain a colon or tab.
            Dim arrInfo As String() = Info.Split(":")
            Dim Results As New clsTableMapping(TableConnectionName)
            With Results
                .TableName = arrInfo(0)
                If arrInfo.Length >= 2 Then
                    ' Unlike the later lists, an empty slot 1 is not skipped and adds a single
                    ' empty string to alFieldNames.
                    .alFieldNames.AddRange(arrInfo(1).Split(vbTab))
                End If
                ' Example: "tblData:Station\tDate:S1\tS2:S1:::01/01/2000:12/31/2000:True" splits
                ' into nine slots; slots 4 and 5 are empty, so both parameter lists stay as the
                ' new object left them.
                If arrInfo.Length >= 3 AndAlso arrInfo(2) <> "" Then
                    .alAvailStations.AddRange(arrInfo(2).Split(vbTab))
                End If
                If arrInfo.Length >= 4 AndAlso arrInfo(3) <> "" Then
                    .alSelectedStations.AddRange(arrInfo(3).Split(vbTab))
                End If
                If arrInfo.Length >= 5 AndAlso arrInfo(4) <> "" Then
                    .alAvailParameters.AddRange(arrInfo(4).Split(vbTab))
                End If
                If arrInfo.Length >= 6 AndAlso arrInfo(5) <> "" Then
                    .alSelectedParameters.AddRange(arrInfo(5).Split(vbTab))
                End If
                ' A missing or unparseable date widens the range to Date.MinValue, and for MaxDate
                ' to Date.MaxValue, so an absent limit does not filter anything.
                If arrInfo.Length >= 7 AndAlso IsDate(arrInfo(6)) Then
                    .MinDate = CType(arrInfo(6), Date)
                Else
                    .MinDate = Date.MinValue
                End If
                If arrInfo.Length >= 8 AndAlso IsDate(arrInfo(7)) Then
                    .MaxDate = CType(arrInfo(7), Date)
                Else
                    .MaxDate = Date.MaxValue
                End If
                ' The slot text, written by the setter as Boolean text such as "True" or "False",
                ' is converted implicitly to the Boolean property.
                If arrInfo.Length >= 9 Then
                    .BypassMapping = arrInfo(8)
                Else
                    .BypassMapping = False
                End If
            End With
            Return Results
        End Get
        Set(ByVal TableMapping As clsTableMapping)
            If _IniFile Is Nothing Then
                _IniFile = New clsIniFile(FileName)
            End If

            ' The local names do not match their contents; each string joins one list with tabs,
            ' and the slot order in the concatenation below is what the getter relies on.
            Dim strStations As String = ""
            Dim strSelectedStations As String
            Dim strSelectedParameters As String
            Dim strParameters As String
            With TableMapping
                ' Each join starts empty and prefixes a tab only once text exists, so a list A, B
                ' becomes "A<tab>B" with no leading tab.
                For Each strField As String In .alFieldNames
                    strStations &= IIf(strStations = "", "", vbTab) & strField
                Next
                strSelectedStations = ""
                If Not .alAvailStations Is Nothing Then
                    For Each strStation As String In .alAvailStations
                        strSelectedStations &= IIf(strSelectedStations = "", "", vbTab) & strStation
                    Next
                End If
                strSelectedParameters = ""
                If Not .alSelectedStations Is Nothing Then
                    For Each strStation As String In .alSelectedStations
                        strSelectedParameters &= IIf(strSelectedParameters = "", "", vbTab) & strStation
                    Next
                End If
                strParameters = ""
                If Not .alSelectedParameters Is Nothing Then
                    For Each strParameter As String In .alSelectedParameters
                        strParameters &= IIf(strParameters = "", "", vbTab) & strParameter
                    Next
                End If

                Dim strInfo As String = ""
                If Not .alAvailParameters Is Nothing Then
                    For Each strParameter As String In .alAvailParameters
                        strInfo &= IIf(strInfo = "", "", vbTab) & strParameter
                    Next
                End If
                ' Dates are written as MM/dd/yyyy with only the date part, so they contain no
                ' colon that would break the slot split, and time of day is dropped.
                _IniFile.SetKeyText(SectionName(enumSection.ExternalConnection), ConnectionName & ":" & TableConnectionName,
                                    .TableName & ":" &
                                    strStations & ":" &
                                    strSelectedStations & ":" &
                                    strSelectedParameters & ":" &
                                    strInfo & ":" &
                                    strParameters & ":" &
                                    .MinDate.Date.ToString("MM/dd/yyyy") & ":" &
                                    .MaxDate.Date.ToString("MM/dd/yyyy") & ":" &
                                    .BypassMapping, "alwayscreate")
                ' Me.Save sorts and then writes the file immediately, so each mapping assignment
                ' persists at once.
                Me.Save()
            End With
        End Set
    End Property

    ''' <summary>
    ''' Returns only keys without a colon in the external-connections section, which excludes all
    ''' mapping records.
    ''' </summary>
    Public Function GetConnectionNames() As ArrayList
        If _IniFile Is Nothing Then
            _IniFile = New clsIniFile(FileName)
        End If
        Dim colNames As New ArrayList
        For Each strName As String In _IniFile.GetKeyNames(SectionName(enumSection.ExternalConnection))
            If Not strName.Contains(":") Then
                colNames.Add(strName)
            End If
        Next
        Return colNames
    End Function

    ''' <summary>
    ''' Mapping keys look like "Conn:Table"; a key matches when the part before the first colon
    ''' equals ConnectionName, and the part after it is returned.
    ''' </summary>
    Public Function GetMappingTables(ByVal ConnectionName As String) As ArrayList
        If _IniFile Is Nothing Then
            _IniFile = New clsIniFile(FileName)
        End If
        Dim colNames As New ArrayList
        For Each strName As String In _IniFile.GetKeyNames(SectionName(enumSection.ExternalConnection))
            If strName.Contains(":") AndAlso strName.Split(":")(0) = ConnectionName Then
                colNames.Add(strName.Split(":")(1))
            End If
        Next
        Return colNames
    End Function

#End Region

#Region " Methods "

    ''' <summary>
    ''' Deletes any existing file first and then builds a new clsIniFile with the extra True
    ''' argument, replacing whatever _IniFile held.
    ''' </summary>
    Public Sub Create()
        DeleteFileIfExists(FileName)
        _IniFile = New clsIniFile(FileName, True)
    End Sub

    Public Function DeleteKey(SectionType As enumSection, KeyName As String) As Boolean
        If _IniFile Is Nothing Then
            _IniFile = New clsIniFile(FileName)
        End If
        ' Argument order is key first, then section, as clsIniFile.DeleteKey expects.
        Return _IniFile.DeleteKey(KeyName, SectionName(SectionType))
    End Function

    ''' <summary>
    ''' A project is a whole section named after it, so deleting the project removes that section
    ''' and all its keys.
    ''' </summary>
    Public Function DeleteProject(ProjectName As String) As Boolean
        If _IniFile Is Nothing Then
            _IniFile = New clsIniFile(FileName)
        End If
        Return _IniFile.DeleteSection(ProjectName)
    End Function

    ''' <summary>
    ''' The placeholders are turned into carriage returns after formatting, giving a multi-line
    ''' message that names the settings file and the exception text.
    ''' </summary>
    Public Function ErrorText(ex As Exception) As String
        Return String.Format("A file error occurred while trying to update the WRDB settings file: \n\n{0}\n\nThe detailed error message was:\n\n{1}", FileName, ex.Message).Replace("\n", vbCr)
    End Function

    ''' <summary>
    ''' Returns True only when the file exists and can be opened for reading; an IOException, such
    ''' as a file locked by another process, reaches the caller instead of yielding False.
    ''' </summary>
    <DebuggerStepThrough()>
    Public Function Exists() As Boolean

        Try
            If My.Computer.FileSystem.FileExists(FileName) Then
                ' Opening and disposing a reader is the readability test; nothing is read from it.
                Dim t As New StreamReader(FileName)
                t.Dispose()
                Return True
            End If
        Catch ioex As IOException
            Throw
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Every GetKey overload substitutes DefaultKeyText when the stored text is empty, so an
    ''' explicitly empty value reads the same as a missing key.
    ''' </summary>
    Public Function GetKey(ByVal SectionName As String, ByVal KeyName As String, Optional ByVal DefaultKeyText As String = "") As String
        If _IniFile Is Nothing Then
            _IniFile = New clsIniFile(FileName)
        End If
        Dim KeyText As String = _IniFile.GetKeyText(SectionName, KeyName)
        If KeyText = "" Then
            KeyText = DefaultKeyText
        End If
        Return KeyText
    End Function

    ''' <summary>
    ''' Section given as raw text, key given as an enumKey translated through KeyName.
    ''' </summary>
    Public Function GetKey(ByVal SectionName As String, ByVal KeyType As enumKey, Optional ByVal DefaultKeyText As String = "") As String
        If _IniFile Is Nothing Then
            _IniFile = New clsIniFile(FileName)
        End If
        Dim KeyText As String = _IniFile.GetKeyText(SectionName, KeyName(KeyType))
        If KeyText = "" Then
            KeyText = DefaultKeyText
        End If
        Return KeyText
    End Function

    ''' <summary>
    ''' Section chosen by enumSection; the Project case needs SetProjectName to have been called.
    ''' </summary>
    Public Function GetKey(ByVal SectionType As enumSection, ByVal KeyName As String, Optional ByVal DefaultKeyText As String = "") As String
        If _IniFile Is Nothing Then
            _IniFile = New clsIniFile(FileName)
        End If
        Dim KeyText As String = _IniFile.GetKeyText(SectionName(SectionType), KeyName)
        If KeyText = "" Then
            KeyText = DefaultKeyText
        End If
        Return KeyText
    End Function

    ''' <summary>
    ''' Both section and key are translated, so the stored spellings live only in SectionName and
    ''' KeyName.
    ''' </summary>
    Public Function GetKey(ByVal SectionType As enumSection, ByVal KeyType As enumKey, Optional ByVal DefaultKeyText As String = "") As String
        If _IniFile Is Nothing Then
            _IniFile = New clsIniFile(FileName)
        End If
        Dim KeyText As String = _IniFile.GetKeyText(SectionName(SectionType), KeyName(KeyType))
        If KeyText = "" Then
            KeyText = DefaultKeyText
        End If
        Return KeyText
    End Function

    ''' <summary>
    ''' Every section except the application and external-connections sections is treated as a
    ''' project.
    ''' </summary>
    Public Function GetProjectNames() As ArrayList
        If _IniFile Is Nothing Then
            _IniFile = New clsIniFile(FileName)
        End If
        Dim colNames As ArrayList = _IniFile.GetSectionNames
        ' ArrayList.Remove drops only the first match, so the Contains check that follows removes
        ' a second external-connections entry if one is listed.
        colNames.Remove(SectionName(enumSection.Application))
        colNames.Remove(SectionName(enumSection.ExternalConnection))
        If colNames.Contains(SectionName(enumSection.ExternalConnection)) Then
            colNames.Remove(SectionName(enumSection.ExternalConnection))
        End If
        ' Blank and single-space section names are removed too, so they never appear as project
        ' names.
        If colNames.Contains("") Then
            colNames.Remove("")
        End If
        If colNames.Contains(" ") Then
            colNames.Remove(" ")
        End If
        Return colNames
    End Function

    ''' <summary>
    ''' Maps each enumKey to the exact key text in the file; changing a returned string makes
    ''' existing files lose that setting.
    ''' </summary>
    Private Function KeyName(KeyType As enumKey) As String
        Select Case KeyType
            Case enumKey.AppLastProjectName : Return "LastProject"
            Case enumKey.AppLastQueryProject : Return "Query Project"
            Case enumKey.AppLastQueryTable : Return "Query Table"
            Case enumKey.AppLastQueryTime : Return "Query Time"
            Case enumKey.AppLastQuerySQL : Return "Query SQL"
            Case enumKey.AppLastQueryRecords : Return "Query Records"
            Case enumKey.AppExpertMode : Return "Expert"
            Case enumKey.AppPromptJournal : Return "Prompt Journal"
            Case enumKey.AppRptHeading1 : Return "Report Heading 1"
            Case enumKey.AppRptHeading2 : Return "Report Heading 2"
            Case enumKey.AppRptScaling : Return "Report Scaling"
            Case enumKey.AppRptLanguage : Return "Report Language"
            Case enumKey.AppShowStartup : Return "Show Startup"
            Case enumKey.AppShowNewProject : Return "Show New Project"
            Case enumKey.AppShowGettingStarted : Return "Show Getting Started"
            Case enumKey.AppCheckUpdates : Return "Check Updates"
            Case enumKey.AppUpdateLocation : Return "Update Location"
            Case enumKey.AppUserName : Return "User Name"
            Case enumKey.AppLastEditTime : Return "Last Edit Time"
            Case enumKey.AppPrintMarginsLeft : Return "Print Margins Left"
            Case enumKey.AppPrintMarginsRight : Return "Print Margins Right"
            Case enumKey.AppPrintMarginsTop : Return "Print Margins Top"
            Case enumKey.AppPrintMarginsBottom : Return "Print Margins Bottom"
            Case enumKey.AppGridFontName : Return "Grid Font Name"
            Case enumKey.AppGridFontSize : Return "Grid Font Size"
            Case enumKey.AppSQLServerURL : Return "SQL Server URL"
            Case enumKey.AppSQLUserName : Return "SQL User Name"
            Case enumKey.AppSQLPassword : Return "SQL Password"
            Case enumKey.AppSQLReportPath : Return "SQL Report Path"
            Case enumKey.AppSQLTimeout : Return "SQL Timeout"
            Case enumKey.AppSQLReports : Return "SQL Reports"
            Case enumKey.Description : Return "ProjectDesc"
            Case enumKey.Password : Return "Password"
            Case enumKey.TitleBarText : Return "TitleBarText"
            Case enumKey.DesktopGraphic : Return "DesktopGraphic"
            Case enumKey.DesktopGraphicLayout : Return "DesktopGraphicLayout"
            Case enumKey.MasterTable : Return "MasterDB"
            Case enumKey.Path_Master : Return "MasterPath"
            Case enumKey.Path_Support : Return "SupportPath"
            Case enumKey.Path_SupportProj : Return "ProjectSupportPath"
            Case enumKey.Path_Working : Return "TempPath"
            Case enumKey.Path_Archive : Return "SupportArchivePath"
            Case enumKey.Path_BulkInsert : Return "BulkInsertDir"
            Case enumKey.Path_SQL : Return "SQLDir"
            Case enumKey.Path_Scripts : Return "ScriptDir"
            Case enumKey.Path_Rpt : Return "RptDir"
            Case enumKey.Path_RBinary : Return "RBinaryDir"
            Case enumKey.Path_RStudio : Return "RStudioDir"
            Case enumKey.DataFrameFormat : Return "DataFrameFormat"
            Case enumKey.RunWithIDE : Return "RunWithIDE"
            Case enumKey.DatabaseType : Return "DatabaseType"
            Case enumKey.DataSource : Return "DataSource"
            Case enumKey.DatabaseName : Return "DatabaseName"
            Case enumKey.DbUserName : Return "DbUserName"
            Case enumKey.DbPassword : Return "DbPassword"
            Case enumKey.Timeout : Return "Timeout"
            Case enumKey.DisplayRecordCount : Return "DisplayRecordCount"
            Case enumKey.QueryOption : Return "QueryOption"
            Case enumKey.AdvancedMenus : Return "AdvancedMenus"
            Case enumKey.IsReadOnly : Return "IsReadOnly"
            Case enumKey.WQXVisible : Return "WQXVisible"
            Case enumKey.ExportPath : Return "ExportPath"
            Case enumKey.ExportFormat : Return "ExportFormat"
            Case enumKey.Rpt_OutputTo : Return "OutputTo"
            Case enumKey.Rpt_Comments : Return "RptComments"
            Case enumKey.ShowTablesOnly : Return "ShowTablesOnly"
            Case enumKey.NumGIS : Return "NumGIS"
            Case enumKey.GIS_XMin : Return "GIS_XMin"
            Case enumKey.GIS_XMax : Return "GIS_XMax"
            Case enumKey.GIS_YMin : Return "GIS_YMin"
            Case enumKey.GIS_YMax : Return "GIS_YMax"
            Case enumKey.GIS_Aggregate : Return "GIS_Aggregate"
            Case enumKey.GIS_AnimSpeed : Return "GIS_AnimSpeed"
            Case enumKey.GIS_DateTime : Return "GIS_DateTime"
            Case enumKey.GIS_Display : Return "GIS_Display"
            Case enumKey.GIS_PCode : Return "GIS_PCode"
            Case enumKey.GIS_DataFile : Return "GIS_DataFile"
            Case enumKey.GIS_DataFileRelative : Return "GIS_DataFileRelative"
            Case enumKey.GIS_DataLayer : Return "GIS_DataLayer"
            Case enumKey.GIS_DataField : Return "GIS_DataField"
            Case enumKey.GIS_DataColor0 : Return "GIS_DataColor0"
            Case enumKey.GIS_DataColor1 : Return "GIS_DataColor1"
            Case enumKey.GIS_DataColor2 : Return "GIS_DataColor2"
            Case enumKey.GIS_DataColor3 : Return "GIS_DataColor3"
            Case enumKey.GIS_DataColor4 : Return "GIS_DataColor4"
            Case enumKey.GIS_DataInvert : Return "GIS_DataInvert"
            Case enumKey.GIS_DataThresholdType : Return "GIS_DataThresholdType"
            Case enumKey.GIS_DataThresholdValue : Return "GIS_DataThresholdValue"
            Case enumKey.GISName : Return "GISName"
            Case enumKey.GISShapeFile : Return "ShapeFile"
            Case enumKey.GISShapeFileRelative : Return "ShapeFileRelative"
            Case enumKey.GISLineColor : Return "LineColor"
            Case enumKey.GISLineWidth : Return "LineWidth"
            Case enumKey.GISLineStipple : Return "LineStipple"
            Case enumKey.GISFilled : Return "Filled"
            Case enumKey.GISFillColor : Return "FillColor"
            Case enumKey.GISFillStipple : Return "Stipple"
            Case enumKey.GISFillTransparency : Return "FillTransparency"
            Case enumKey.GISVisible : Return "Visible"
            Case enumKey.GISPointColor : Return "PointColor"
            Case enumKey.GISOutlineColor : Return "PointOutline"
            Case enumKey.GISPointSize : Return "PointSize"
            Case enumKey.GISPointAngle : Return "PointAngle"
            Case enumKey.GISPointType : Return "PointType"
            Case enumKey.Rpt_DateTimeRCode : Return "RptDateTimeRCode"
            Case enumKey.Rpt_DateTimeDate : Return "RptDateTimeDate"
            Case enumKey.GisQuickList : Return "GisQuickList"
            Case enumKey.GisQuickTable : Return "GisQuickTable"
            Case enumKey.GisDirectory : Return "GisDirectory"
            Case enumKey.GisBasemapStations : Return "GisBasemapStations"
            Case enumKey.GisBasemapOutput : Return "GisBasemapOutput"
            ' Members without a case, such as DesktopColor or Path_Private, are stored under their
            ' enum member name, so renaming such a member changes its key text in the file.
            Case Else
                Return KeyType.ToString
        End Select
    End Function

    ''' <summary>
    ''' Renames the project's section, keeping its keys.
    ''' </summary>
    Public Function RenameProject(OldName As String, NewName As String) As Boolean
        If _IniFile Is Nothing Then
            _IniFile = New clsIniFile(FileName)
        End If
        Return _IniFile.RenameSection(OldName, NewName)
    End Function

    ''' <summary>
    ''' Dropping the loaded copy makes the next accessor read the file from disk again; unsaved
    ''' changes in memory are discarded.
    ''' </summary>
    Public Sub Reopen()
        _IniFile = Nothing
    End Sub

    ''' <summary>
    ''' Does nothing if the file was never opened, since there are no changes to write.
    ''' </summary>
    Public Sub Save()
        If Not _IniFile Is Nothing Then
            _IniFile.Sort()
            _IniFile.Save()
        End If
    End Sub

    ''' <summary>
    ''' Maps section kinds to section names; an undefined enum value falls to "Unknown".
    ''' </summary>
    Private Function SectionName(SectionType As enumSection) As String
        Select Case SectionType
            Case enumSection.Application : Return "Settings"
            ' Returns Nothing until SetProjectName has been called.
            Case enumSection.Project : Return _ProjectName
            Case enumSection.ExternalConnection : Return "ExternalConnections"
            Case Else : Return "Unknown"
        End Select
    End Function

    ''' <summary>
    ''' Like the other SetKey overloads this changes only the in-memory copy; Save must be called to
    ''' persist it.
    ''' </summary>
    Public Sub SetKey(ByVal SectionName As String, ByVal KeyType As enumKey, ByVal KeyText As String)
        If _IniFile Is Nothing Then
            _IniFile = New clsIniFile(FileName)
        End If
        _IniFile.SetKeyText(SectionName, Me.KeyName(KeyType), KeyText, "qwerty")
    End Sub

    Public Sub SetKey(SectionType As enumSection, KeyName As String, KeyText As String)
        If _IniFile Is Nothing Then
            _IniFile = New clsIniFile(FileName)
        End If
        _IniFile.SetKeyText(SectionName(SectionType), KeyName, KeyText, "qwerty")
    End Sub

    Public Sub SetKey(SectionType As enumSection, KeyType As enumKey, KeyText As String)
        If _IniFile Is Nothing Then
            _IniFile = New clsIniFile(FileName)
        End If
        _IniFile.SetKeyText(SectionName(SectionType), KeyName(KeyType), KeyText, "qwerty")
    End Sub

    ''' <summary>
    ''' Selects which project section enumSection.Project refers to for all later calls.
    ''' </summary>
    Public Sub SetProjectName(ProjectName As String)
        _ProjectName = ProjectName
    End Sub

#End Region

#Region " Enums "

    ''' <summary>
    ''' Only these three kinds are translated by SectionName.
    ''' </summary>
    Public Enum enumSection
        Application
        Project
        ExternalConnection
    End Enum

    ''' <summary>
    ''' Key text in the file comes from KeyName and not from these numeric values, so reordering
    ''' members does not change what is stored.
    ''' </summary>
    Public Enum enumKey
        AppLastProjectName
        AppLastQueryProject
        AppLastQueryTable
        AppLastQueryTime
        AppLastQuerySQL
        AppLastQueryRecords
        AppLastEditTime
        AppExpertMode
        AppShowStartup
        AppShowNewProject
        AppShowGettingStarted
        AppCheckUpdates
        AppUpdateLocation
        AppRptHeading1
        AppRptHeading2
        AppRptScaling
        AppRptLanguage
        AppPromptJournal
        AppUserName
        AppPrintMarginsLeft
        AppPrintMarginsRight
        AppPrintMarginsTop
        AppPrintMarginsBottom
        AppGridFontName
        AppGridFontSize
        AppSQLServerURL
        AppSQLUserName
        AppSQLPassword
        AppSQLReportPath
        AppSQLTimeout
        AppSQLReports

        ''' <summary>
        ''' Members from here on are used as keys inside a project section, while the App members
        ''' above are used in the application settings section.
        ''' </summary>
        Description
        Password
        TitleBarText
        DesktopGraphic
        DesktopGraphicLayout
        ''' <summary>
        ''' Has no case in KeyName, so its key text is "DesktopColor".
        ''' </summary>
        DesktopColor
        MasterTable
        Path_Master
        Path_Support
        Path_SupportProj
        Path_Working
        Path_Archive
        Path_BulkInsert
        Path_Private
        Path_Shared
        Path_SQL
        Path_Rpt
        Path_Scripts
        Path_RBinary
        Path_RStudio

        DataFrameFormat
        RunWithIDE

        ''' <summary>
        ''' Has no case in KeyName, so its key text is "Select_Available".
        ''' </summary>
        Select_Available
        DatabaseType
        DataSource
        DatabaseName
        DbUserName
        DbPassword
        ExportPath
        ExportFormat
        Rpt_OutputTo
        Rpt_Comments
        Rpt_DateTimeRCode
        Rpt_DateTimeDate
        ShowTablesOnly
        Timeout
        DisplayRecordCount
        QueryOption
        AdvancedMenus
        IsReadOnly
        WQXVisible

        GisQuickList
        GisQuickTable
        GisDirectory
        GisBasemapStations
        GisBasemapOutput

        NumGIS
        GIS_XMin
        GIS_XMax
        GIS_YMin
        GIS_YMax
        GIS_Display
        GIS_PCode
        GIS_Aggregate
        GIS_DateTime
        GIS_AnimSpeed

        GIS_DataFile
        GIS_DataFileRelative
        GIS_DataLayer
        GIS_DataField
        GIS_DataColor0
        GIS_DataColor1
        GIS_DataColor2
        GIS_DataColor3
        GIS_DataColor4
        GIS_DataInvert
        GIS_DataThresholdType
        GIS_DataThresholdValue

        ''' <summary>
        ''' Per-layer GIS keys, mapped in KeyName to short names such as "ShapeFile" and
        ''' "LineColor".
        ''' </summary>
        GISName
        GISShapeFile
        GISShapeFileRelative

        GISLineColor
        GISLineWidth
        GISLineStipple
        GISFilled
        GISFillColor
        GISFillStipple
        GISFillTransparency
        GISVisible
        GISPointColor
        GISOutlineColor
        GISPointSize
        GISPointAngle
        GISPointType
    End Enum

#End Region

End Class
