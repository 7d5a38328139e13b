Imports System.Data.Common
Imports System.ComponentModel
Imports System.Drawing
Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports WRDB.Data.modCommon
Imports Ookii.Dialogs.WinForms
Imports System.Net.Http

Partial Public Class clsProject
    Implements IDisposable

#Region "Common Properties"
    Public BypassSchemaChecks As Boolean = False

    Public DataSet As New DataSet

    Public lstSchema As New List(Of DataSet)

    Public lstSchemaErrors As New List(Of String)

    Public SchemaVersion As enumSchemaVersion = enumSchemaVersion.Unknown

    Private _IsLoggedIn As Boolean = False

    Private _UnitSource As enumUnitSource = enumUnitSource.PCode


    ''' <summary>
    ''' List of dynamic report subfolders that will appear in Data Explorer and the Reports dropdown in the Toolbar.
    ''' 1. Key = sub-dir name (otherwise 'null' for the parent dir)
    ''' 2. Value = Reports/Queries subfolder to display in menu
    ''' </summary>
    Public dictReports As New Dictionary(Of String, String)

    Public SupportTableSchemasChecked As Boolean = False

    Private disposedValue As Boolean = False

    Private LastDataTableName As String = ""

    Private LastKeyFieldName As String = ""

    Private LastWhereClause As String = ""

    ''' <summary>Returns the appropriate private sub-directory to save the query.</summary>
    Public Function PrivateDir(dirType As clsAIAssistant.enumAIType) As String

        ' With no private parent folder set, the WRDB path itself is returned, with no sub-folder
        ' and nothing created. Callers must not assume the result is one of the named sub-folders.
        If PrivateParentDir = "" Then
            Return WRDBPath()
        End If

        ' Create the parent dir if need be
        CreateDirectoryIfNotExists(PrivateParentDir)

        ' Get the relative directory name (for WRDB 8 projects)
        Dim strParentDir As String = ""
        Select Case dirType
            ' Chat, Explorer and AIQuery all map to the same "AI Queries" folder, so files saved
            ' from these three modes sit together.
            Case clsAIAssistant.enumAIType.Chat, clsAIAssistant.enumAIType.Explorer
                strParentDir = "AI Queries"
            Case clsAIAssistant.enumAIType.SavedQuery
                strParentDir = "Saved Queries"
            Case clsAIAssistant.enumAIType.Export
                strParentDir = "Saved Exports"
            Case clsAIAssistant.enumAIType.PythonGraph
                strParentDir = "Saved Python Graphs"
            Case clsAIAssistant.enumAIType.Import
                strParentDir = "Saved Imports"
            Case clsAIAssistant.enumAIType.PythonMap
                strParentDir = "Saved Python Maps"
            Case clsAIAssistant.enumAIType.PythonReport
                strParentDir = "Saved Python Reports"
            Case clsAIAssistant.enumAIType.ReportBuilder
                strParentDir = "Saved RB Reports"
            Case clsAIAssistant.enumAIType.SQLReport
                strParentDir = "Saved SQL Reports"
            Case clsAIAssistant.enumAIType.AIQuery
                strParentDir = "AI Queries"
            Case Else
                ' Any enum value not listed here throws, so adding a new enumAIType value needs a
                ' matching case here and in SharedDir.
                Throw New System.ComponentModel.InvalidEnumArgumentException()
        End Select

        ' Create the sub-dir if need be
        strParentDir = Path.Combine(PrivateParentDir, strParentDir)
        CreateDirectoryIfNotExists(strParentDir)

        Return strParentDir

    End Function

    ''' <summary>Returns the appropriate shared sub-directory to save the query.</summary>
    Public Function SharedDir(dirType As clsAIAssistant.enumAIType) As String

        ' With no shared parent set, the private folder is used instead. That fallback accepts the
        ' AI types, but once a shared parent is set the same types throw below.
        If SharedParentDir = "" Then
            Return PrivateDir(dirType)
        End If

        ' Create the parent dir if need be
        CreateDirectoryIfNotExists(SharedParentDir)

        ' Get the relative directory name (for WRDB 8 projects)
        Dim strParentDir As String = ""
        ' This list deliberately leaves out Chat, Explorer and AIQuery. For those, a shared folder
        ' only exists through the private fallback.
        Select Case dirType
            Case clsAIAssistant.enumAIType.SavedQuery
                strParentDir = "Saved Queries"
            Case clsAIAssistant.enumAIType.Export
                strParentDir = "Saved Exports"
            Case clsAIAssistant.enumAIType.PythonGraph
                strParentDir = "Saved Python Graphs"
            Case clsAIAssistant.enumAIType.Import
                strParentDir = "Saved Imports"
            Case clsAIAssistant.enumAIType.PythonMap
                strParentDir = "Saved Python Maps"
            Case clsAIAssistant.enumAIType.PythonReport
                strParentDir = "Saved Python Reports"
            Case clsAIAssistant.enumAIType.ReportBuilder
                strParentDir = "Saved RB Reports"
            Case clsAIAssistant.enumAIType.SQLReport
                strParentDir = "Saved SQL Reports"
            Case Else
                Throw New System.ComponentModel.InvalidEnumArgumentException()
        End Select

        ' Create the sub-dir if need be
        strParentDir = Path.Combine(SharedParentDir, strParentDir)
        CreateDirectoryIfNotExists(strParentDir)

        Return strParentDir

    End Function

#End Region

#Region "Non-Common Properties"

    Public Property SupervisorUserName As String
        Get
            Return _SupervisorUserName
        End Get
        Set(value As String)
            _SupervisorUserName = value
        End Set
    End Property

    Public Property SupportDir As String
        Get
            Return _SupportDir
        End Get
        Set(value As String)
            _SupportDir = value
        End Set
    End Property
    Public Property SupportDirProject As String
        Get
            Return _SupportDirProject
        End Get
        Set(value As String)
            _SupportDirProject = value
        End Set
    End Property

    Public Property TitlebarText As String
        Get
            Return _TitlebarText
        End Get
        Set(value As String)
            _TitlebarText = value
        End Set
    End Property

    Public Property UnitSource As enumUnitSource
        Get
            Return _UnitSource
        End Get
        Set(value As enumUnitSource)
            _UnitSource = value
        End Set
    End Property

    Public Property WorkingDir As String
        Get
            Return _WorkingDir
        End Get
        Set(value As String)
            _WorkingDir = value
        End Set
    End Property

    Public Sub DeleteTrackingRecord(TableName As String)
        ' A tracking row matches when Temp_DB_Name is the bare name or the name plus ".DB", or
        ' when Master_DB_Name is the name. Brackets are stripped and both sides are upper-cased,
        ' so the match ignores case. Quotes are doubled to keep the literal valid.
        DB.ExecuteNonQuery(String.Format("DELETE FROM {0} WHERE ({1}(Temp_DB_Name)='{2}' OR {3}(Temp_DB_Name)='{4}.DB' OR {5}(Master_DB_Name)='{6}')",
                                        FullTableName(enumTableTypes.Tracking), DB.SQLUCase(), DB.RemoveBrackets(TableName).ToUpper().Replace("'", "''"), DB.SQLUCase(), DB.RemoveBrackets(TableName).ToUpper().Replace("'", "''"), DB.SQLUCase(), DB.RemoveBrackets(TableName).ToUpper().Replace("'", "''")))

        ' CreateTbl and DeleteTbl journal entries are kept, so the history of creating and
        ' dropping the table survives. Unlike the tracking delete, brackets are not stripped from
        ' the name here.
        DB.ExecuteNonQuery(String.Format("DELETE FROM {0} WHERE {1}(Table_Name)='{2}' AND NOT Entry_Type IN ('CreateTbl','DeleteTbl')",
                                         FullTableName(enumTableTypes.Journal), DB.SQLUCase(), TableName.ToUpper().Replace("'", "''")))
    End Sub

    Public Sub RenameTrackingRecord(OldName As String, NewName As String)

        ' The journal rename sits inside this check too, so with no Tracking table the journal is
        ' not renamed either.
        If TableExists(enumTableTypes.Tracking, "") Then
            ' Rename the Tracking record
            DB.ExecuteNonQuery(String.Format("UPDATE {0} SET Temp_DB_Name='{1}' WHERE ({2}(Temp_DB_Name)='{3}' OR {4}(Temp_DB_Name)='{5}.DB')",
                                            FullTableName(enumTableTypes.Tracking), DB.RemoveBrackets(NewName).Replace("'", "''"), DB.SQLUCase(), DB.RemoveBrackets(OldName).ToUpper().Replace("'", "''"), DB.SQLUCase(), DB.RemoveBrackets(OldName).ToUpper().Replace("'", "''")))
            ' Rows where the renamed table was the master are repointed as well, so working tables
            ' stay linked to it.
            DB.ExecuteNonQuery(String.Format("UPDATE {0} SET Master_DB_Name='{1}' WHERE ({2}(Master_DB_Name)='{3}')",
                                            FullTableName(enumTableTypes.Tracking), DB.RemoveBrackets(NewName).Replace("'", "''"), DB.SQLUCase(), DB.RemoveBrackets(OldName).ToUpper().Replace("'", "''")))
            ' We're not adjusting the project name on the actual working table
            ' Rename the Journal
            DB.ExecuteNonQuery(String.Format("UPDATE {0} SET Table_Name='{1}' WHERE {2}(Table_Name)='{3}'",
                                            FullTableName(enumTableTypes.Journal), NewName.Replace("'", "''"), DB.SQLUCase(), OldName.ToUpper().Replace("'", "''")))
        End If

    End Sub

    ''' <summary>
    ''' Returns a SQL expression, not a value. It expects the query to alias the parameter table as
    ''' PCodes and the data table as dta. An empty string means the unit source is not recognised.
    ''' </summary>
    Public Function SQLResultUnits() As String
        Select Case UnitSource
            Case enumUnitSource.PCode
                Return "PCodes.Units"
            Case enumUnitSource.CCode
                Return "dta.CCode"
            Case enumUnitSource.Units
                ' The per-record Units column only exists from schema WRDB_8 on. A null or empty
                ' value there falls back to the parameter's default units.
                If SchemaVersion >= enumSchemaVersion.WRDB_8 Then
                    Return "CASE WHEN dta.Units Is NULL OR dta.Units = '' THEN PCodes.Units Else dta.Units End"
                Else
                    Return "PCodes.Units"
                End If
            Case Else
                Return ""
        End Select
    End Function

    ''' <summary>
    ''' Integer.MinValue means "not supplied". On insert it becomes NULL; on update the column is
    ''' left as it is. HasBeenUpdated only affects the update path, because a new row always gets
    ''' the current time in Create_Update.
    ''' </summary>
    Public Sub UpdateTrackingRecord(WorkingTable As String, Optional RecordCount As Integer = Integer.MinValue, Optional HasBeenUpdated As Boolean = False, Optional TrackID As Integer = Integer.MinValue)
        ' Make sure the Tracking table exists
        If Not TableExists(enumTableTypes.Tracking, "") Then
            Exit Sub
        End If

        ' Exit if the working table isn't even a table
        If Not GetTableType(WorkingTable) = enumTableTypes.Working And
           Not GetTableType(WorkingTable) = enumTableTypes.Master Then
            Exit Sub
        End If

        ' Exit if we don't have a current master report associated with this project  
        If String.IsNullOrEmpty(MasterTableName) Then
            Exit Sub
        End If

        ' Drops the cached Tracking table so the next read reloads it and sees this change.
        If Not DataSet Is Nothing Then
            If DataSet.Tables.Contains("Tracking") Then
                DataSet.Tables.Remove("Tracking")
            End If
        End If

        Using cn As DbConnection = DB.CreateConnection
            cn.Open()

            ' Does the record already exist?
            Dim n As Object = DB.ExecuteScalar(String.Format("SELECT COUNT(*) FROM Tracking WHERE Temp_DB_Name='{0}'", WorkingTable.Replace("'", "''")))
            ' If more than one record exists, delete it (let the 'new record' logic handle it)
            If n > 1 Then
                DB.ExecuteNonQuery(String.Format("DELETE FROM Tracking WHERE Temp_DB_Name='{0}'", WorkingTable.Replace("'", "''")))
                n = 0
            End If

            Dim strSQL As String = ""

            ' Record doesn't exist, so create it and read all values from the table
            If n = 0 Then
                strSQL = String.Format("INSERT INTO Tracking (Temp_DB_Name,Master_DB_Name,TableGroup,Record_Count,Create_Update,Track_ID) " &
                                       vbCrLf & "VALUES (" &
                                       vbCrLf & "'{0}'," &
                                       vbCrLf & "'{1}'," &
                                       vbCrLf & "'{2}'," &
                                       vbCrLf & "{3}," &
                                       vbCrLf & "{4}," &
                                       vbCrLf & "{5})",
                                       WorkingTable.Replace("'", "''"),
                                       MasterTableName.Replace("'", "''"),
                                       If(GetTableType(WorkingTable) = enumTableTypes.Master, "Master Tables", " "),
                                       If(RecordCount <> Integer.MinValue, RecordCount, "NULL"),
                                       DB.SQLDateTime([Now]),
                                       If(TrackID <> Integer.MinValue, TrackID, "NULL"))
            Else
                ' Record exists; update it
                strSQL = String.Format("UPDATE Tracking SET " &
                                       vbCrLf & "Master_DB_Name='{0}'" &
                                       vbCrLf & "{1}" &
                                       vbCrLf & "{2}" &
                                       vbCrLf & "{3}" &
                                       vbCrLf & "{4}" &
                                       vbCrLf & "WHERE Temp_DB_Name='{5}'",
                                       MasterTableName.Replace("'", "''"),
                                       If(GetTableType(WorkingTable) = enumTableTypes.Master, ", TableGroup='Master Tables'", ""),
                                       If(RecordCount <> Integer.MinValue, String.Format(", Record_Count={0}", RecordCount), ""),
                                       If(HasBeenUpdated, String.Format(", Create_Update={0}", DB.SQLDateTime([Now])), ""),
                                       If(TrackID <> Integer.MinValue, String.Format(", Track_ID={0}", TrackID), ""),
                                       WorkingTable.Replace("'", "''"))
            End If
            DB.ExecuteNonQuery(strSQL)

        End Using

    End Sub

#End Region

#Region "Public Shared Methods and Functions"

    ''' <summary>Returns data file prefix (e.g. "DATA_"); used when creating a new Data table</summary>
    Public Shared Property DataPrefix As String
        Get
            ' In VB, Nothing equals "", so an unset prefix also falls back to the default. Setting
            ' an empty string restores the default.
            If _DataPrefix = "" Then
                _DataPrefix = "DATA_"
            End If
            Return _DataPrefix
        End Get
        Set(value As String)
            _DataPrefix = value
        End Set
    End Property

    ''' <summary>Returns a valid help file path</summary>
    Public Shared ReadOnly Property [HelpFilePath](HelpFile As String) As String
        Get
            Dim rtn As String

            ' Get default location of help files
            Dim strHelpDir As String = Path.GetDirectoryName(Assembly.GetExecutingAssembly.Location) & "\Help"

            ' Use a User HELP directory if the WRDB directory is a network resource (slow access speed)
            If IsNetworkResource(strHelpDir) Then
                ' Get the path to the /HELP subdirectory of the user data directory
                Dim strUserHelpDir As String = String.Format("{0}\HELP", WRDBPath)

                ' Make sure the /HELP folder exists in the user data directory
                CreateDirectoryIfNotExists(strUserHelpDir)

                ' Transfer the file to the User data directory if it doesn't exist
                If My.Computer.FileSystem.FileExists(Path.Combine(strUserHelpDir, HelpFile)) Then
                    rtn = Path.Combine(strUserHelpDir, HelpFile)
                ElseIf My.Computer.FileSystem.FileExists(Path.Combine(strHelpDir, HelpFile)) Then
                    Call My.Computer.FileSystem.CopyFile(Path.Combine(strHelpDir, HelpFile), Path.Combine(strUserHelpDir, HelpFile))
                    rtn = Path.Combine(strUserHelpDir, HelpFile)
                Else
                    ' Thrown when the file is neither in the local copy nor in the installed
                    ' folder.
                    Throw New System.IO.FileNotFoundException(String.Format("Unable to find help file named '{0}'; please restore this file or reinstall application.", HelpFile.Replace("\", "\\")))
                End If
            Else
                rtn = Path.Combine(strHelpDir, HelpFile)
            End If
            Return rtn
        End Get
    End Property

    ''' <summary>Returns "OTHR_" as data prefix, to be used for databases under a project name</summary>
    Public Shared ReadOnly Property OtherPrefix As String
        Get
            Return "OTHR_"
        End Get
    End Property

    ''' <summary>Path to required temp directory for WRDB</summary>
    ''' <remarks>This path will be a sub directory of the Windows Temp directory unless another path has been assigned</remarks>
    Public Shared Property TempPathRoot As String
        Get
            ' A failure to create the folder is swallowed, so callers can get back a path that
            ' does not exist.
            Dim Temp As String = ""

            Try
                Temp = If(_TempPath <> "", _TempPath, Path.Combine(Path.GetTempPath, "WRDB"))
                CreateDirectoryIfNotExists(Temp)
            Catch ex As Exception
            End Try
            Return Temp
        End Get
        Set(value As String)
            _TempPath = value
        End Set
    End Property

    ''' <summary>The WRDB temp directory (TempPathRoot), under the name the import forms use.</summary>
    Public Shared ReadOnly Property TempPath As String
        Get
            Return TempPathRoot
        End Get
    End Property

    ''' <summary>Returns default temp table prefix (e.g. "TEMP_")</summary>
    Public Shared Property TempPrefix As String
        Get
            If _TempPrefix = "" Then
                _TempPrefix = "TEMP_"
            End If
            Return _TempPrefix
        End Get
        Set(value As String)
            _TempPrefix = value
        End Set
    End Property

    ''' <summary>
    ''' Determines whether the folder is a network-based directory
    ''' </summary>
    ''' <param name="DirectoryName">Path to directory to be analyzed</param>
    ''' <returns>True if directory is network based; otherwise False</returns>
    Public Shared Function IsNetworkResource(DirectoryName As String) As Boolean

        ' Network units always begin with "\\" 
        If DirectoryName.StartsWith("\\") Then
            Return True
        End If

        ' Also check drive info
        Dim di As New DirectoryInfo(DirectoryName)
        ' FullName resolves a relative path against the current directory, so a mapped drive
        ' letter is checked by its drive type.
        If Path.IsPathRooted(di.FullName) Then
            If New DriveInfo(Path.GetPathRoot(di.FullName)).DriveType = DriveType.Network Then
                Return True
            End If
        End If
        Return False

    End Function

#End Region

#Region "Instance Declarations"



#End Region

#Region "Initialize Project"

    ''' <summary>Project constructor</summary>
    Public Sub New()
        Call Initialize()
    End Sub

    ''' <summary>Project constructor</summary>
    ''' <param name="ProjectName">Name of the current project</param>
    Public Sub New(ProjectName As String, Optional IsTempProject As Boolean = False)
        Call Initialize(ProjectName, IsTempProject)
    End Sub

#End Region

#Region "Project User Permissions"

    ''' <summary>
    ''' Returns whether current user has permission to create or update tables within the currently active database.
    ''' </summary>
    Public Property HasTablePermissions As Boolean
        Get
            Return _HasTablePermissions
        End Get
        Set(value As Boolean)
            _HasTablePermissions = value
        End Set
    End Property


    ''' <summary>
    ''' Returns whether current user has permission to create or update views and indexes within the currently active database.
    ''' </summary>
    Public Property HasViewPermissions As Boolean
        Get
            Return _HasViewPermissions
        End Get
        Set(value As Boolean)
            _HasViewPermissions = value
        End Set
    End Property

#End Region

#Region "Project Menu Items"

    Public Function Clone() As clsProject

        ' The constructor runs Initialize for the same name before the values below are copied
        ' over what it set.
        Dim MyProject = New clsProject(Me.Name)

        With MyProject
            .Description = Me.Description
            .DesktopGraphicFile = Me.DesktopGraphicFile
            .DesktopGraphicLayout = Me.DesktopGraphicLayout

            .DesktopColor = Me.DesktopColor
            .MasterDir = Me.MasterDir
            .MasterTableName = Me.MasterTableName
            .MasterTableList.Clear()
            ' MasterTableList and UserRoles are refilled item by item, so the clone gets its own
            ' lists. The items themselves are not copied.
            .MasterTableList.AddRange(Me.MasterTableList.ToArray)
            .SupportDir = Me.SupportDir
            .SupportDirProject = Me.SupportDirProject
            .TitlebarText = Me.TitlebarText
            .WorkingDir = Me.WorkingDir

            .IsLoggedIn = Me.IsLoggedIn
            .Password = Me.Password
            .DataCheckOption = Me.DataCheckOption
            .BypassSchemaChecks = Me.BypassSchemaChecks

            .UnitSource = Me.UnitSource

            .UserRoleDefault = Me.UserRoleDefault
            .UserRoles.Clear()
            For Each pair In Me.UserRoles
                .UserRoles.Add(pair.Key, pair.Value)
            Next

            ' With no DB on the source, the clone keeps whatever DB the constructor left.
            If Not Me.DB Is Nothing Then
                .DB = Me.DB.Clone
            End If

        End With

        Return MyProject
    End Function


#End Region

#Region "Create Support Tables"

    ''' <summary>
    ''' Create all non-existing support tables in Tables Design View of the active WRDB database
    ''' </summary>
    ''' <returns>True if all non-existing tables created successfully; otherwise False</returns>
    Public Function CreateAllSupportTables() As Boolean

        ' This relies on enum order: every enumTableTypes value from Stations to Validation counts
        ' as a support table. Reordering the enum changes which tables get created. The loop stops
        ' at the first failure, and tables already created stay in place.
        For t As enumTableTypes = enumTableTypes.Stations To enumTableTypes.Validation
            ' This table doesn't exist; try to create it
            If Not TableExists(t, "") Then
                If Not CreateTable(t) Then
                    Return False
                End If
            End If
        Next t
        Return True
    End Function

    ''' <summary>
    ''' Create the command line script to create all tables for the active WRDB database; place it in the current executable directory
    ''' </summary>
    ''' <remarks>Used for development and debugging purposes only</remarks>
    Public Sub CreateAllTableScripts()

        ' Any existing CreateTables.sql in the WRDB path is overwritten.
        Using sw As New StreamWriter(Path.Combine(WRDBPath(), "CreateTables.sql"))
            ' "Use" and "GO" are SQL Server batch syntax, so the script targets SQL Server tools
            ' whatever the active provider is.
            sw.WriteLine(String.Format("Use {0}", DB.DatabaseName))
            sw.WriteLine("GO")

            ' Covers every enum value from Master to Validation, again by enum order.
            For t As enumTableTypes = enumTableTypes.Master To enumTableTypes.Validation
                sw.WriteLine(DB.SQLCreateTable(TableName(t), GetTableTemplate(t)))
                sw.WriteLine("GO")
            Next t
        End Using

    End Sub

    ''' <summary>
    ''' Create all WRDB temp tables for the active project database
    ''' </summary>
    ''' <returns>True if all WRDB templates exist or are created successfully; otherwise False</returns>
    Public Function CreateAllTempTables() As Boolean

        ' If any of the required tables exist, we are ok
        If DB.TableExists(SelectedData, RptData, ExtData) Then
            Return True
        End If

        ' RPTTEMPLATE template must be created first, then the EXTENDED template --
        ' because EXTENDED is created from the FROM/JOIN relationships of the RPTTEMPLATE table

        If Not DB.TableExists(RptData) Then
            If Not CreateTable(RptData) Then
                Return False
            End If
        End If

        If Not DB.TableExists(ExtData) Then
            If Not CreateTable(ExtData) Then
                Return False
            End If
        End If

        Return True

    End Function

    ''' <summary>
    ''' Create the command line script to create all views for the active WRDB database; place it in the current executable directory
    ''' </summary>
    ''' <remarks>Used for development and debugging purposes only</remarks>
    Public Sub CreateAllViewScripts()

        Using sw As New StreamWriter(Path.Combine(WRDBPath(), "CreateViews.sql"))
            sw.WriteLine(String.Format("Use {0}", DB.DatabaseName))
            sw.WriteLine("GO")

            For t As enumTableTypes = enumTableTypes.Master To enumTableTypes.Validation
                sw.WriteLine(DB.SQLCreateNullView(TableName(t), GetTableTemplate(t)))
                sw.WriteLine("GO")
            Next t
        End Using

    End Sub

    ''' <summary>
    ''' Create a new table in the active WRDB database
    ''' </summary>
    ''' <param name="TableName">Name of new table to create</param>
    ''' <returns>True if the table already exists or if the table is created; False table cannot be created.</returns>
    Public Function CreateTable(TableName As String) As Boolean
        ' The table type is inferred from the name, for example from its prefix, so a name must
        ' follow the naming rules to get the right template.
        Return CreateTable(GetTableType(TableName), TableName)
    End Function

    ''' <summary>
    ''' Create a new table in the active WRDB database
    ''' </summary>
    ''' <param name="TableType">Table type of new table to create</param>
    ''' <param name="NewTableName">For any table other than a master table or a data (working) table, 
    ''' this parameter is ignored.  Otherwise, the value will be used to create the new table; if it 
    ''' is an existing table name, we will overwrite the existing table</param>
    ''' <returns>True if the table already exists or if the table is created; False table cannot be created.</returns>
    Public Function CreateTable(TableType As enumTableTypes, Optional NewTableName As String = "") As Boolean

        Dim strTableName As String

        Select Case TableType
            Case enumTableTypes.Working
                ' Working table names are first made valid for the database. An empty result means
                ' the name cannot be used, and nothing is created.
                strTableName = DB.SQLGetValidTableName(NewTableName)
                If strTableName = "" Then
                    Return False
                End If

            Case enumTableTypes.Master
                If NewTableName <> "" Then
                    strTableName = NewTableName
                Else
                    ' With no name given, the project's current master table is the one created.
                    strTableName = MasterTableName
                End If
            Case Else
                ' This is a support table
                If NewTableName = "" Then
                    strTableName = TableName(TableType)
                Else
                    strTableName = NewTableName
                End If
        End Select


        If DB.CreateTable(strTableName, GetTableTemplate(TableType)) Then

            ' For data tables update Tracking record with current date and record count
            If TableType = enumTableTypes.Working And
                Not NewTableName.Equals(SelectedData, StringComparison.InvariantCultureIgnoreCase) And
                Not NewTableName.Equals(RptData, StringComparison.InvariantCultureIgnoreCase) _
            Then
                UpdateTrackingRecord(strTableName, HasBeenUpdated:=True)

            ElseIf TableType = enumTableTypes.FIPSCodes Then      ' Import default FIPSCODE data to table
                ' Default rows are loaded from text files in the application folder, and only when
                ' the table has just been created by this call.
                DB.ImportTable(strTableName, My.Application.Info.DirectoryPath & "\FIPS Codes.txt", GetTableTemplate(TableType), False, False, Nothing, Nothing)

            ElseIf TableType = enumTableTypes.WQXMethods Then      ' Import default WQXPCodes (methods) to table
                DB.ImportTable(strTableName, My.Application.Info.DirectoryPath & "\WQX Methods.txt", GetTableTemplate(TableType), False, False, Nothing, Nothing)

            ElseIf TableType = enumTableTypes.Validation Then      ' Import default Validation limits data to table
                DB.ImportTable(strTableName, My.Application.Info.DirectoryPath & "\Validation.txt", GetTableTemplate(TableType), False, False, Nothing, Nothing)
            End If

            'Add indexes
            Select Case TableType
                ' Only data tables get indexes, on Station_ID, Date_Time and PCode. Each one is
                ' dropped and then rebuilt from the same template as the table.
                Case enumTableTypes.Working, enumTableTypes.Master
                    DB.DropIndex(strTableName, "Station_ID", GetTableTemplate(TableType))
                    DB.CreateIndex(strTableName, "Station_ID", GetTableTemplate(TableType))

                    DB.DropIndex(strTableName, "Date_Time", GetTableTemplate(TableType))
                    DB.CreateIndex(strTableName, "Date_Time", GetTableTemplate(TableType))

                    DB.DropIndex(strTableName, "PCode", GetTableTemplate(TableType))
                    DB.CreateIndex(strTableName, "PCode", GetTableTemplate(TableType))
            End Select

            Return True
        End If
        Return False
    End Function

    Public Sub CreateTableScript(TableName As String, FileName As String)
        ' Create the file
        System.IO.File.WriteAllText(FileName, DB.SQLCreateTable(TableName, GetTableTemplate(TableName)))
    End Sub

    ''' <summary>
    ''' Creates all support table templates for all the tables defined in the enumTableTypes table
    ''' </summary>
    Public Sub CreateTableTemplates()

        ' One empty DataSet is added per schema version, from WRDB_5 to WRDB_8, before the version
        ' overload runs. The list is cleared first, so it always holds exactly one entry per
        ' version in ascending order.
        With lstSchema
            .Clear()
            For v As enumSchemaVersion = enumSchemaVersion.WRDB_5 To enumSchemaVersion.WRDB_8
                .Add(New DataSet)
                CreateTableTemplates(v)
            Next
        End With

    End Sub

#End Region

End Class
