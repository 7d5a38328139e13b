' Holds a project's settings and keeps a small per-user presence and messaging store in the
' Settings table of a separately configured shared project. Each messaging or presence method
' first calls GetSharedProject to build a new clsProject for that shared project, and does nothing
' when none is available. Rows are told apart by SectionName (UserInfo or UserMsg) and KeyName,
' which is a login name or a recipient, a tab and a timestamp. Writes delete any row with the same
' key and then insert the new one inside one transaction, so each key holds one row. Access checks
' combine the UserRoles map, a default role and a login flag, and DataFields builds SQL column
' lists that depend on the schema version.
Imports System.ComponentModel
Imports System.Data.Common
Imports System.Globalization
Imports System.Runtime.CompilerServices
Imports System.Text
Imports BMD2Net
Imports Microsoft.VisualBasic.FileIO

<CLSCompliant(True)>
Partial Public Class clsProject : Implements IDisposable
    Public Const CONNECTIONTIMEOUT As Integer = 10
    ''' <summary>
    ''' These Shared fields belong to the class rather than to one project, so a value set through
    ''' any instance is seen by every other instance.
    ''' </summary>
    Public Shared ExtData As String
    Public Shared RptData As String
    Public Shared SelectedData As String
    Public Shared SelectedTable As String
    Public Shared SelectedView As String
    Public WithEvents DB As clsDB
    Dim QuerySQL As String
    Dim StartQuery As Date
    ''' <summary>
    ''' Shared default name, readable and changeable by any caller before it is used.
    ''' </summary>
    Public Shared TempDBName As String = "TempDB"

    Public Event Progress As ProgressEventHandler

    ''' <summary>
    ''' Role returned by UserRole when the current login has no entry in _UserRoles.
    ''' </summary>
    Private _UserRoleDefault As clsProject.enumRoles
    ''' <summary>
    ''' Keyed by login name and using the default string comparer, so a lookup must match the case
    ''' of the stored name.
    ''' </summary>
    Private _UserRoles As New SortedDictionary(Of String, clsProject.enumRoles)
    Private _WQXVisible As Boolean
    Private _WRDB8Visible As Boolean

    Private LastPickList As List(Of String)
    Private _AllowedUsers As String
    Private _AutoBDL As Boolean
    Private _CriteriaRegGroup As String
    Private _DataCheckOption As enumDataCheckOption
    Private _DataFrameFormat As enumDataFrameFormat
    Private _Description As String
    Private _DesktopColor As Color
    Private _DesktopGraphicFile As String
    Private _DesktopGraphicLayout As ImageLayout
    Private _GISBasemap As String
    Private _GisBasemapOutput As String
    Private _GisBasemapStations As String
    Private _GisDirectory As String
    Private _HasTablePermissions As Boolean
    Private _HasViewPermissions As Boolean
    Private _MasterDir As String
    Private _MasterTableList As New List(Of String)
    Private _MasterTableName As String
    Private _Name As String
    Private _Password As String
    Private _ReportHeading1 As String
    Private _ReportHeading2 As String
    Private _ReportLanguage As enumReportLanguage
    Private _ReportShowACPQA As Boolean
    Private _SelectAvailable As Boolean
    Private _SelectExtended As Boolean
    Private _PrivateParentDir As String
    Private _SharedParentDir As String
    Private _SupervisorUserName As String
    Private _SupportDir As String
    Private _SupportDirProject As String
    Private _TitlebarText As String
    Private _WorkingDir As String

    Private Shared _DataPrefix As String = ""
    Private Shared _TempPath As String = ""
    Private Shared _TempPrefix As String = ""

    ''' <summary>
    ''' Standard IDisposable entry point that hands the real cleanup to the Dispose(Boolean)
    ''' overload with disposing set to True.
    ''' </summary>
    Public Overloads Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code. Put cleanup code in Dispose(disposing As Boolean).
        Dispose(True)
        ' Tells the runtime that the finalizer need not run, because the object's cleanup has
        ' already been done here.
        GC.SuppressFinalize(Me)
    End Sub

    ''' <summary>
    ''' Removes presence and message rows from the shared project's Settings table, for all users or
    ''' only for the current login, and returns quietly when there is no shared project.
    ''' </summary>
    Public Sub ClearUserInfo_Msgs(ByVal ClearAll As Boolean)
        Dim sharedProject As clsProject

        sharedProject = GetSharedProject()
        If sharedProject Is Nothing Then
            Exit Sub
        End If

        With sharedProject

            ' ClearAll removes the UserInfo and UserMsg rows of every user, not only those of the
            ' current login.
            If ClearAll Then
                .DB.ExecuteNonQuery($"DELETE FROM {.FullTableName(enumTableTypes.Settings)} WHERE SectionName IN ('{SectionName(enumSection.UserInfo)}','{SectionName(enumSection.UserMsg)}')")
            Else
                ' Otherwise only the current login's rows go: its UserInfo row by exact key, and
                ' the messages whose key begins with the login name and a tab. Doubling single quotes keeps
                ' a name with an apostrophe inside the SQL literal.
                .DB.ExecuteNonQuery($"DELETE FROM {.FullTableName(enumTableTypes.Settings)} WHERE (SectionName = '{SectionName(enumSection.UserInfo)}' AND KeyName = '{GetLoginName().Replace("'", "''")}') OR (SectionName = '{SectionName(enumSection.UserMsg)}' AND KeyName LIKE '{GetLoginName().Replace("'", "''")}{vbTab}%')")
            End If
        End With
    End Sub

    ''' <summary>
    ''' Deletes one message row by its full key, which is recipient, tab and timestamp as built in
    ''' SendMessage, and warns the user when no row was removed.
    ''' </summary>
    Public Sub DeleteMessage(ByVal UserKey As String)
        Dim numrecs As Integer
        Dim sharedProject As clsProject

        sharedProject = GetSharedProject()
        If sharedProject Is Nothing Then
            Exit Sub
        End If

        With sharedProject

            ' The key is cut to 255 characters in the same way SendMessage cuts it when inserting,
            ' so a long key still matches the stored row, and single quotes are doubled to keep it
            ' inside the SQL literal.
            numrecs = .DB.ExecuteNonQuery($"DELETE FROM {.FullTableName(enumTableTypes.Settings)} WHERE SectionName = '{SectionName(enumSection.UserMsg)}' AND KeyName = '{Left(UserKey, 255).Replace("'", "''")}'")
            ' Zero affected rows means the key did not match. The warning shows tabs as <TAB> so
            ' the key's two parts can be seen.
            If numrecs = 0 Then
                WarningMsg($"Unable to delete user message with this key: {UserKey.Replace(vbTab, "<TAB>")}. Try to use Clear All option.", "", Nothing, False, "WRDB Warning")
            End If
        End With
    End Sub

    ''' <summary>
    ''' Reads two columns from a table and returns the first column's text mapped to the second
    ''' column's raw value. The column names are placed into the SQL as given.
    ''' </summary>
    Public Function GetDictionary(ByVal keyfieldname As String, ByVal valuefieldname As String, ByVal tabletype As enumTableTypes) As Dictionary(Of String, Object)
        Dim dict As New Dictionary(Of String, Object)
        Dim KeyValue As Object
        Dim Value As Object

        Using cn As DbConnection = DB.CreateConnection
            cn.Open()

            ' The table name is the enum member's name as written, not the result of
            ' FullTableName.
            Using dr As DbDataReader = DB.ExecuteReader($"SELECT {keyfieldname},{valuefieldname} FROM {tabletype.ToString()}", cn)
                While dr IsNot Nothing AndAlso dr.Read
                    ' A null key becomes an empty string, and the test below then skips that row.
                    KeyValue = If(dr.IsDBNull(0), "", dr.GetValue(0).ToString())
                    Value = dr.GetValue(1)

                    ' When keys repeat, the first row read wins. A database null in the value
                    ' column arrives as DBNull.Value, which is not Nothing, so such rows are kept.
                    If KeyValue <> "" AndAlso Value IsNot Nothing AndAlso Not dict.ContainsKey(KeyValue) Then
                        dict.Add(KeyValue, Value)
                    End If
                End While
            End Using
        End Using

        Return dict
    End Function


    ''' <summary>
    ''' Returns the messages addressed to the current login, keyed by their stored KeyName. Because
    ''' SortedDictionary orders keys and a key is recipient, tab and an "s" timestamp, the messages
    ''' come out in time order.
    ''' </summary>
    Public Function GetMessages() As SortedDictionary(Of String, clsUserMsg)
        Dim dict As New SortedDictionary(Of String, clsUserMsg)
        Dim KeyValue As String
        Dim parts() As String
        Dim s As String
        Dim sharedProject As clsProject
        Dim Value As String

        sharedProject = GetSharedProject()
        If sharedProject Is Nothing Then
            Return dict
        End If

        With sharedProject

            Using cn As DbConnection = .DB.CreateConnection
                cn.Open()

                ' SendMessage puts the recipient at the start of the key, so the LIKE pattern of
                ' login name plus tab selects exactly this user's messages.
                Using dr As DbDataReader = .DB.ExecuteReader($"SELECT * FROM {.FullTableName(enumTableTypes.Settings)} WHERE SectionName = '{SectionName(enumSection.UserMsg)}' AND KeyName LIKE '{GetLoginName().Replace("'", "''")}{vbTab}%'", cn)
                    While dr IsNot Nothing AndAlso dr.Read
                        KeyValue = ""
                        s = ""
                        Value = ""
                        ' Columns are read by position in the order SectionName, KeyName and
                        ' Setting, the same order SendMessage uses for its INSERT.
                        If Not dr.IsDBNull(0) Then s = dr.GetString(0)
                        If Not dr.IsDBNull(1) Then KeyValue = dr.GetString(1)
                        If Not dr.IsDBNull(2) Then Value = dr.GetString(2)

                        Dim sender2 As New clsUserMsg
                        With sender2
                            ' The stored value is sender, timestamp, priority and message joined
                            ' by tabs, so four parts are needed. For example
                            ' "ann<TAB>ts<TAB>High<TAB>hello" gives Sender ann and Message hello.
                            parts = Value.Split(vbTab)
                            If parts.Length >= 4 Then
                                Try
                                    .Sender = parts(0)
                                    ' SendMessage writes the timestamp with the "R" pattern, which
                                    ' ends in GMT, so it is parsed with the invariant culture and
                                    ' read as universal time.
                                    .TimeStamp = DateTime.Parse(parts(1), CultureInfo.InvariantCulture, DateTimeStyles.AssumeUniversal)
                                    .Priority = [Enum].Parse(GetType(clsUserMsg.enumPriority), parts(2))
                                    .Message = parts(3).Trim
                                Catch ex As Exception
                                    ' If any field fails to parse, the whole row is skipped and
                                    ' nothing is added for it.
                                    Continue While
                                End Try

                                ' Keys are unique here as long as message rows are written only
                                ' through the delete-then-insert in SendMessage, because Add
                                ' throws on a duplicate key.
                                dict.Add(KeyValue, sender2)
                            End If
                        End With
                    End While
                End Using
            End Using
        End With

        Return dict
    End Function

    ''' <summary>
    ''' Builds a new clsProject for the configured shared project name, but only when that name is
    ''' set and appears in the connection project list. Any exception becomes Nothing, so callers
    ''' treat a failure the same as having no shared project.
    ''' </summary>
    Public Function GetSharedProject() As clsProject
        Dim projx As clsProject

        Try
            ' Don't need to check WVA Enabled setting because if project is available project name should not be blank.
            If clsConnections.SharedProjectName <> "" AndAlso clsConnections.GetProjectList().ContainsKey(clsConnections.SharedProjectName) Then
                ' Each call constructs a separate instance, so every messaging method works
                ' against its own copy.
                projx = New clsProject(clsConnections.SharedProjectName, False)

                Return projx
            Else
                Return Nothing
            End If
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Returns the presence record of every user stored under the UserInfo section, keyed by user
    ''' name.
    ''' </summary>
    Public Function GetUserInfo() As SortedDictionary(Of String, clsUserInfo)
        Dim dict As New SortedDictionary(Of String, clsUserInfo)
        Dim KeyValue As String
        Dim parts() As String
        Dim s As String
        Dim sharedProject As clsProject
        Dim Value As String

        sharedProject = GetSharedProject()
        If sharedProject Is Nothing Then
            Return dict
        End If

        With sharedProject

            Using cn As DbConnection = .DB.CreateConnection
                cn.Open()

                Using dr As DbDataReader = .DB.ExecuteReader($"SELECT * FROM {.FullTableName(enumTableTypes.Settings)} WHERE SectionName = '{SectionName(enumSection.UserInfo)}'", cn)
                    While dr IsNot Nothing AndAlso dr.Read
                        KeyValue = ""
                        s = ""
                        Value = ""
                        If Not dr.IsDBNull(0) Then s = dr.GetString(0)
                        If Not dr.IsDBNull(1) Then KeyValue = dr.GetString(1)
                        If Not dr.IsDBNull(2) Then Value = dr.GetString(2)

                        Dim infox As New clsUserInfo
                        With infox
                            .UserName = KeyValue
                            parts = Value.Split("~")
                            If parts.Length >= 4 Then
                                Try
                                    .TimeStamp = DateTime.Parse(parts(0), CultureInfo.InvariantCulture)
                                    ' Version.Parse needs a dotted numeric version. SaveUserInfo
                                    ' writes all four components, so the stored text has that
                                    ' form.
                                    .Version = Version.Parse(parts(1))
                                    .ProjectName = parts(2)
                                    .Status = [Enum].Parse(GetType(clsUserInfo.enumStatus), parts(3))
                                Catch ex As Exception
                                    ' A row whose timestamp, version or status does not parse is
                                    ' left out of the result.
                                    Continue While
                                End Try

                                dict.Add(KeyValue, infox)
                            End If
                        End With
                    End While
                End Using
            End Using
        End With

        Return dict
    End Function

    ''' <summary>
    ''' Stores the current user's presence (time, version, project and status) as one row in the
    ''' shared project. It returns False only when there is no shared project.
    ''' </summary>
    Public Function SaveUserInfo(ByVal Status As clsUserInfo.enumStatus) As Boolean
        Dim infox As clsUserInfo
        Dim s As String
        Dim sharedProject As clsProject

        sharedProject = GetSharedProject()
        If sharedProject Is Nothing Then
            Return False
        End If

        ' ProjectName is this instance's Name, the project in use, not the name of the shared
        ' project that holds the row.
        infox = New clsUserInfo With {
            .ProjectName = Name,
            .Status = [Enum].Parse(GetType(clsUserInfo.enumStatus), Status)
        }

        With infox
            ' UserName, TimeStamp and Version are not assigned here, so they keep whatever values
            ' clsUserInfo gives a new instance.
            s = .UserName
            ' Fields are joined with "~" in the order GetUserInfo parses them, and the timestamp
            ' uses the invariant culture so it parses the same way on any machine.
            Dim value As String = $"{.TimeStamp.ToString(CultureInfo.InvariantCulture)}~{ .Version.ToString(4)}~{ .ProjectName}~{ .Status}"

            With sharedProject

                Using cn As DbConnection = .DB.CreateConnection
                    cn.Open()

                    ' Running the delete and the insert in one transaction means readers see
                    ' either the old row or the new one for this user, and never two rows or none.
                    Using dbtr As DbTransaction = cn.BeginTransaction
                        .DB.ExecuteNonQuery($"DELETE FROM {.FullTableName(enumTableTypes.Settings)} WHERE SectionName = '{SectionName(enumSection.UserInfo)}' AND KeyName = '{Left(s, 255).Replace("'", "''")}'", dbtr, -1)
                        .DB.ExecuteNonQuery($"INSERT INTO {.FullTableName(enumTableTypes.Settings)} (SectionName, KeyName, Setting) VALUES ('{SectionName(enumSection.UserInfo)}','{Left(s, 255).Replace("'", "''")}', '{Left(value, 255).Replace("'", "''")}')", dbtr, -1)
                        dbtr.Commit()
                    End Using
                End Using
            End With

            ' Reaching this point means the transaction committed, because a failing statement
            ' would have thrown before Commit.
            Return True
        End With
    End Function

    ''' <summary>
    ''' Stores a message for the recipient as one UserMsg row in the shared project's Settings
    ''' table.
    ''' </summary>
    Public Sub SendMessage(ByVal Recipient As String, ByVal Priority As clsUserMsg.enumPriority, ByVal Message As String)
        Dim s As String
        Dim sharedProject As clsProject

        sharedProject = GetSharedProject()
        If sharedProject Is Nothing Then
            Exit Sub
        End If

        Dim msgx As New clsUserMsg With {
            .Recipient = Recipient,
            .Priority = Priority,
            .Message = Message
            }
        With msgx
            ' The key is the recipient, a tab and the sortable "s" timestamp. This lets
            ' GetMessages filter by recipient prefix and order by time. Two messages to one
            ' recipient within the same second share a key, so the second replaces the first.
            s = .Recipient & vbTab & .TimeStamp.ToString("s")
            ' In a Visual Basic string, "\t" is a literal backslash and t, not a tab, so the
            ' Replace call turns each one into a real tab. The timestamp uses the "R" pattern that
            ' GetMessages parses.
            Dim value As String = String.Format("{0}\t{1:R}\t{2}\t{3}", .Sender, .TimeStamp, .Priority, .Message).Replace("\t", vbTab)

            With sharedProject
                Using cn As DbConnection = .DB.CreateConnection
                    cn.Open()

                    Using dbtr As DbTransaction = cn.BeginTransaction
                        .DB.ExecuteNonQuery($"DELETE FROM {.FullTableName(enumTableTypes.Settings)} WHERE SectionName = '{SectionName(enumSection.UserMsg)}' AND KeyName = '{Left(s, 255).Replace("'", "''")}'", dbtr, -1)
                        .DB.ExecuteNonQuery($"INSERT INTO {.FullTableName(enumTableTypes.Settings)} (SectionName, KeyName, Setting) VALUES ('{SectionName(enumSection.UserMsg)}','{Left(s, 255).Replace("'", "''")}', '{Left(value, 255).Replace("'", "''")}')", dbtr, -1)
                        dbtr.Commit()
                    End Using
                End Using
            End With
        End With
    End Sub

    ''' <summary>
    ''' Picks the schema DataSet from lstSchema. An explicit override wins, then the project's
    ''' SchemaVersion, and when both are Unknown it falls back to entry 3.
    ''' </summary>
    Public ReadOnly Property dsWRDB(Optional ByVal SchemaVersionOverride As enumSchemaVersion = enumSchemaVersion.Unknown) As DataSet
        Get
            Dim ds As DataSet
            If SchemaVersionOverride = enumSchemaVersion.Unknown Then
                If SchemaVersion = enumSchemaVersion.Unknown Then
                    ds = lstSchema(3)
                Else
                    ds = lstSchema(SchemaVersion)
                End If
            Else
                ds = lstSchema(SchemaVersionOverride)
            End If
            Return ds
        End Get
    End Property

    ''' <summary>
    ''' Reports a user as logged in when the flag was set, when the project password is blank, or
    ''' when the current login's role is Supervisor.
    ''' </summary>
    Public Property IsLoggedIn As Boolean
        Get
            Return _IsLoggedIn OrElse Password.Trim() = "" OrElse UserRole() = enumRoles.Supervisor
        End Get
        Set(ByVal value As Boolean)
            _IsLoggedIn = value
        End Set
    End Property

    ''' <summary>
    ''' Fallback role that UserRole returns for any login not listed in UserRoles.
    ''' </summary>
    Public Property UserRoleDefault As clsProject.enumRoles
        Get
            Return _UserRoleDefault
        End Get
        Set(ByVal value As clsProject.enumRoles)
            _UserRoleDefault = value
        End Set
    End Property

    ''' <summary>
    ''' The setter replaces the whole map, so later role lookups use the new dictionary's keys and
    ''' comparer.
    ''' </summary>
    Public Property UserRoles As SortedDictionary(Of String, clsProject.enumRoles)
        Get
            Return _UserRoles
        End Get
        Set(ByVal value As SortedDictionary(Of String, clsProject.enumRoles))
            _UserRoles = value
        End Set
    End Property

    Public Property WQXVisible As Boolean
        Get
            Return _WQXVisible
        End Get
        Set(ByVal value As Boolean)
            _WQXVisible = value
        End Set
    End Property

    Public Property WRDB8Visible As Boolean
        Get
            Return _WRDB8Visible
        End Get
        Set(ByVal value As Boolean)
            _WRDB8Visible = value
        End Set
    End Property

    ''' <summary>
    ''' Returns True when the current role is at or above the requested one by the enum's numeric
    ''' order, or when IsLoggedIn is True. Because IsLoggedIn includes a blank password, a project
    ''' without a password passes every role check.
    ''' </summary>
    Public Function IsMinUserRole(ByVal role As clsProject.enumRoles) As Object
        ' Or, unlike OrElse, always evaluates both sides, so IsLoggedIn is read even when the role
        ' check already succeeded.
        Return UserRole() >= role Or IsLoggedIn
    End Function

    ''' <summary>
    ''' Looks up the current login name in UserRoles and falls back to UserRoleDefault. The match is
    ''' case-sensitive, as set by the dictionary's comparer.
    ''' </summary>
    Public Function UserRole() As clsProject.enumRoles
        If UserRoles.ContainsKey(GetLoginName()) Then
            Return UserRoles(GetLoginName())
        Else
            Return UserRoleDefault
        End If
    End Function

    Public Property AllowedUsers As String
        Get
            Return _AllowedUsers
        End Get
        Set(ByVal value As String)
            _AllowedUsers = value
        End Set
    End Property

    Public Property AutoBDL As Boolean
        Get
            Return _AutoBDL
        End Get
        Set(ByVal value As Boolean)
            _AutoBDL = value
        End Set
    End Property

    Public Property CriteriaRegGroup As String
        Get
            Return _CriteriaRegGroup
        End Get
        Set(ByVal value As String)
            _CriteriaRegGroup = value
        End Set
    End Property

    Public Property DataCheckOption As enumDataCheckOption
        Get
            Return _DataCheckOption
        End Get
        Set(ByVal value As enumDataCheckOption)
            _DataCheckOption = value
        End Set
    End Property

    ''' <summary>
    ''' Builds the SELECT column list for a data table aliased Dta plus a suffix. For example, i =
    ''' "2" gives "Dta2.RecID AS RecID" and "Dta2.Station_ID AS Station_ID", while the default empty
    ''' suffix gives "Dta.RecID".
    ''' </summary>
    Public ReadOnly Property DataFields(Optional ByVal i As String = "") As String
        Get
            ' Only WRDB_8 schemas have PQual, Units, the sample columns, Comment and the blob
            ' columns. For other versions these fragments are empty, and the list keeps only the
            ' shared columns.
            Dim PQualUnits As String = IIf(SchemaVersion = enumSchemaVersion.WRDB_8, String.Format(", Dta{0}.PQual AS PQual, Dta{1}.Units AS Units", i, i), "")
            Dim SampleFields As String = IIf(SchemaVersion = enumSchemaVersion.WRDB_8, String.Format(", Dta{0}.Sample_ID AS Sample_ID, Dta{1}.Sample_Type AS Sample_Type, Dta{2}.Test_Type AS Test_Type", i, i, i), "")
            ' Oracle treats COMMENT as a reserved word, so on Oracle the column and its alias are
            ' double-quoted, and other databases use the bare name.
            Dim CommentField As String = IIf(SchemaVersion = enumSchemaVersion.WRDB_8, IIf(DB.DatabaseType = clsDB.enumDBType.Oracle, String.Format(", Dta{0}.""COMMENT"" AS ""COMMENT""", i), String.Format(", Dta{0}.Comment AS Comment", i)), "")
            Dim BlobFields As String = IIf(SchemaVersion = enumSchemaVersion.WRDB_8, String.Format(", Dta{0}.Blob_Type AS Blob_Type, Dta{1}.Blob AS Blob", i, i), "")
            ' Each numbered placeholder is given the same suffix i, except 4, 7, 15 and 20, which
            ' take the optional fragments built above.
            Return String.Format("Dta{0}.RecID AS RecID " & vbCrLf &
                                 ", Dta{1}.Station_ID AS Station_ID" & vbCrLf &
                                 ", Dta{2}.Date_Time As Date_Time" & vbCrLf &
                                 ", Dta{3}.PCode AS PCode" & vbCrLf &
                                 "{4}" & vbCrLf &
                                 ", Dta{5}.LEW_Pct As LEW_Pct" & vbCrLf &
                                 ", Dta{6}.Depth_M AS Depth_M" & vbCrLf &
                                 "{7}" & vbCrLf &
                                 ", Dta{8}.Agency As Agency" & vbCrLf &
                                 ", Dta{9}.CCode AS CCode" & vbCrLf &
                                 ", Dta{10}.LCode As LCode " & vbCrLf &
                                 ", Dta{11}.SCode AS SCode" & vbCrLf &
                                 ", Dta{12}.QCode As QCode " & vbCrLf &
                                 ", Dta{13}.RCode AS RCode" & vbCrLf &
                                 ", Dta{14}.Result As Result " & vbCrLf &
                                 "{15}" & vbCrLf &
                                 ", Dta{16}.Validated AS Validated" & vbCrLf &
                                 ", Dta{17}.Create_Update As Create_Update" & vbCrLf &
                                 ", Dta{18}.Owner AS Owner" & vbCrLf &
                                 ", Dta{19}.Track_ID As Track_ID" & vbCrLf &
                                 "{20}", i, i, i, i, PQualUnits, i, i, SampleFields, i, i, i, i, i, i, i, CommentField, i, i, i, i, BlobFields)
        End Get
    End Property

    Public Property DataFrameFormat As enumDataFrameFormat
        Get
            Return _DataFrameFormat
        End Get
        Set(ByVal value As enumDataFrameFormat)
            _DataFrameFormat = value
        End Set
    End Property

    Public Property Description As String
        Get
            Return _Description
        End Get
        Set(ByVal value As String)
            _Description = value
        End Set
    End Property

    Public Property DesktopColor As Color
        Get
            Return _DesktopColor
        End Get
        Set(ByVal value As Color)
            _DesktopColor = value
        End Set
    End Property

    Public Property DesktopGraphicFile As String
        Get
            Return _DesktopGraphicFile
        End Get
        Set(ByVal value As String)
            _DesktopGraphicFile = value
        End Set
    End Property

    Public Property DesktopGraphicLayout As ImageLayout
        Get
            Return _DesktopGraphicLayout
        End Get
        Set(ByVal value As ImageLayout)
            _DesktopGraphicLayout = value
        End Set
    End Property

    ''' <summary>
    ''' Depends on the enum's numeric order, so any schema version declared after WRDB_6_Extended
    ''' also counts as extended.
    ''' </summary>
    Public ReadOnly Property ExtendedFieldSize As Boolean
        Get
            Return SchemaVersion >= enumSchemaVersion.WRDB_6_Extended
        End Get
    End Property

    Public Property GISBasemap As String
        Get
            Return _GISBasemap
        End Get
        Set(ByVal value As String)
            _GISBasemap = value
        End Set
    End Property

    Public Property GisBasemapOutput As String
        Get
            Return _GisBasemapOutput
        End Get
        Set(ByVal value As String)
            _GisBasemapOutput = value
        End Set
    End Property

    Public Property GisBasemapStations As String
        Get
            Return _GisBasemapStations
        End Get
        Set(ByVal value As String)
            _GisBasemapStations = value
        End Set
    End Property

    Public Property GisDirectory As String
        Get
            Return _GisDirectory
        End Get
        Set(ByVal value As String)
            _GisDirectory = value
        End Set
    End Property

    Public Property MasterDir As String
        Get
            Return _MasterDir
        End Get
        Set(ByVal value As String)
            _MasterDir = value
        End Set
    End Property

    ''' <summary>
    ''' The getter returns the stored list itself, so a caller that adds to or removes from it
    ''' changes this project's list directly.
    ''' </summary>
    Public Property MasterTableList As List(Of String)
        Get
            Return _MasterTableList
        End Get
        Set(ByVal value As List(Of String))
            _MasterTableList = value
        End Set
    End Property

    Public Property MasterTableName As String
        Get
            Return _MasterTableName
        End Get
        Set(ByVal value As String)
            _MasterTableName = value
        End Set
    End Property

    ''' <summary>
    ''' SaveUserInfo copies this value into the presence record as the project the user is working
    ''' in.
    ''' </summary>
    Public Property Name As String
        Get
            Return _Name
        End Get
        Set(ByVal value As String)
            _Name = value
        End Set
    End Property

    ''' <summary>
    ''' A blank or all-whitespace password makes IsLoggedIn return True whatever the login flag
    ''' holds.
    ''' </summary>
    Public Property Password As String
        Get
            Return _Password
        End Get
        Set(ByVal value As String)
            _Password = value
        End Set
    End Property

    Public Property ReportHeading1 As String
        Get
            Return _ReportHeading1
        End Get
        Set(ByVal value As String)
            _ReportHeading1 = value
        End Set
    End Property

    Public Property ReportHeading2 As String
        Get
            Return _ReportHeading2
        End Get
        Set(ByVal value As String)
            _ReportHeading2 = value
        End Set
    End Property

    Public Property ReportLanguage As enumReportLanguage
        Get
            Return _ReportLanguage
        End Get
        Set(ByVal value As enumReportLanguage)
            _ReportLanguage = value
        End Set
    End Property

    Public Property ReportShowACPQA As Boolean
        Get
            Return _ReportShowACPQA
        End Get
        Set(ByVal value As Boolean)
            _ReportShowACPQA = value
        End Set
    End Property

    Public Property SelectAvailable As Boolean
        Get
            Return _SelectAvailable
        End Get
        Set(ByVal value As Boolean)
            _SelectAvailable = value
        End Set
    End Property

    Public Property SelectExtended As Boolean
        Get
            Return _SelectExtended
        End Get
        Set(ByVal value As Boolean)
            _SelectExtended = value
        End Set
    End Property

    Public Property PrivateParentDir As String
        Get
            Return _PrivateParentDir
        End Get
        Set(ByVal value As String)
            _PrivateParentDir = value
        End Set
    End Property

    Public Property SharedParentDir As String
        Get
            Return _SharedParentDir
        End Get
        Set(ByVal value As String)
            _SharedParentDir = value
        End Set
    End Property

End Class
