' Provider-dependent helpers on the database class: they normalise object names, check that tables
' and views exist, test connections, rename views, stamp records, rebuild a table's schema and run
' scalar queries asynchronously. Existence checks pass names through RemoveBrackets and TableName,
' then Proper, before matching them against GetTableList and GetViewList. The dbType/DatabaseType
' value picks the behaviour for each provider, and LastException holds the most recent failure
' seen by TableExists and TestConnection. ChangeTableSchemaBruteForce chains ExportTable,
' DropTable, CreateTable, ImportTable and UpdateRecordTimeStamp. UpdateRecordTimeStamp takes its
' placeholder syntax from ParameterName.
Partial Public MustInherit Class clsDB
    Implements IDisposable

    ''' <summary>
    ''' Parses with the invariant culture, so "1.5" reads as one and a half whatever the regional
    ''' decimal separator is; text that does not parse makes Double.Parse throw.
    ''' </summary>
    Public Function MyNumber(Number As String) As Double
        Return Double.Parse(Number, System.Globalization.CultureInfo.InvariantCulture)
    End Function

    Public Overridable Function ParameterName(ColumnName As String) As String
        Select Case dbType
            Case clsDB.enumDBType.Access,
                 clsDB.enumDBType.DBase,
                 clsDB.enumDBType.Excel,
                 clsDB.enumDBType.Text,
                 clsDB.enumDBType.CSV
                Return "?"
            Case clsDB.enumDBType.Oracle
                Return ":PARM_" & ColumnName
            Case clsDB.enumDBType.SQL_Server,
                 clsDB.enumDBType.PostgreSQL,
                 clsDB.enumDBType.SQLite
                Return "@" & ColumnName
            Case Else
                Return ""
        End Select
    End Function

    ''' <summary>
    ''' Square brackets are stripped for every provider; SQLite and PostgreSQL also lose double
    ''' quotes, so "[Data]" and "Data" in double quotes both become Data.
    ''' </summary>
    Public Function RemoveBrackets(s As String) As String
        If String.IsNullOrEmpty(s) Then Return s

        Select Case DatabaseType
            Case clsDB.enumDBType.SQLite,
                 clsDB.enumDBType.PostgreSQL
                Return s.Replace("""", "").Replace("[", "").Replace("]", "")
            Case Else
                Return s.Replace("[", "").Replace("]", "")
        End Select
    End Function

    Public Overridable Function RenameView(OldName As String, NewName As String) As Boolean

        ' Fails without any change when the new name is already taken or the old one is not found.
        If TableExists(NewName) Or Not TableExists(OldName) Then Return False

        ResetSchema()

        Select Case DatabaseType

            Case clsDB.enumDBType.Access,
                 clsDB.enumDBType.SQLite

                Throw New Exception("Unable to rename views using this data provider.")

            Case clsDB.enumDBType.SQL_Server

                Dim rv As Integer
                ' Single quotes in both names are doubled because the names are placed inside
                ' quoted string literals for sp_RENAME.
                rv = ExecuteNonQuery(String.Format("sp_RENAME '{0}','{1}'", OldName.Replace("'", "''"), NewName.Replace("'", "''")))
                Return Not rv = enumExecuteErrors.CantAlterTable

            Case Else

                Dim rv As Integer
                ' On the remaining providers the names go into ALTER TABLE unquoted. Success means
                ' that ExecuteNonQuery did not return CantAlterTable.
                rv = ExecuteNonQuery(String.Format("ALTER TABLE {0} RENAME TO {1}", OldName, NewName))
                Return Not rv = enumExecuteErrors.CantAlterTable

        End Select

    End Function


    ''' <summary>
    ''' Packs each Single into 4 raw bytes in machine byte order, so 3 values give a 12-byte array.
    ''' </summary>
    Private Function SinglesToBytes(ar() As Single) As Byte()
        Dim arrayB(ar.Length * 4 - 1) As Byte
        Buffer.BlockCopy(ar, 0, arrayB, 0, arrayB.Length)
        Return arrayB
    End Function
    ''' <summary>
    ''' Splits on semicolons and parses each piece invariantly, then packs the values 4 bytes
    ''' apiece, so "1.5;2" yields 8 bytes.
    ''' </summary>
    Private Function StringToBytes(s As String) As Byte()
        Dim pieces() As String = s.Split(";")
        Dim ar(pieces.Length - 1) As Single
        For i = 0 To ar.Length - 1
            ar(i) = MyNumber(pieces(i))
        Next
        Dim arrayB(pieces.Length * 4 - 1) As Byte
        Buffer.BlockCopy(ar, 0, arrayB, 0, arrayB.Length)
        Return arrayB
    End Function

    ''' <summary>
    ''' Only the folder- and sheet-based providers lack views; every other type, ODBC included, is
    ''' treated as supporting them.
    ''' </summary>
    Public Function SupportsViews() As Boolean
        Select Case DatabaseType
            Case clsDB.enumDBType.CSV,
                 clsDB.enumDBType.DBase,
                 clsDB.enumDBType.Excel,
                 clsDB.enumDBType.Text
                Return False
            Case Else
                Return True
        End Select
    End Function
    ''' <summary>
    ''' Reads the table list once and requires every name to be present. An empty argument list
    ''' returns True.
    ''' </summary>
    Public Function TableExists(ParamArray TableNames() As String) As Boolean
        Dim existingTables As List(Of String)
        existingTables = GetTableList()
        For Each tbl In TableNames
            If Not existingTables.Contains(Proper(TableName(tbl))) Then Return False
        Next
        Return True
    End Function

    ''' <summary>
    ''' LastException is cleared first, so the result is True only if the name is listed and the
    ''' lookup recorded no exception. A name that begins with "(" is reported as existing without
    ''' any lookup.
    ''' </summary>
    Public Overridable Function TableExists(TblName As String) As Boolean
        LastException = Nothing
        If TblName.StartsWith("(") Then Return True
        Return GetTableList().Contains(Proper(TableName(TblName))) And LastException Is Nothing
    End Function

    ''' <summary>
    ''' Reduces a qualified name to its object part. For "[dbo].[Stations]", brackets are removed to
    ''' give "dbo.Stations", and the piece after the dot is "Stations". For "WRDB.DBO.Stations",
    ''' removing ".DBO" leaves "WRDB.Stations", which also gives "Stations". The ".DBO" match is
    ''' case-sensitive.
    ''' </summary>
    Public Function TableName(FullTableName As String) As String
        Dim pieces() As String

        TableName = RemoveBrackets(FullTableName)

        If TableName.StartsWith("(") Then Return TableName

        If TableName.Contains(".") Then
            TableName = TableName.Replace(".DBO", "")
            pieces = TableName.Split(".")
            Return pieces(1)
        Else
            Return TableName
        End If

    End Function

    Public Function TableViewExists(TableViewName As String) As Boolean
        Return TableExists(TableViewName) OrElse _
               ViewExists(TableViewName)
    End Function

    ''' <summary>
    ''' When views are supported, tables and views are pooled into one list. Names here go through
    ''' RemoveBrackets only, not TableName, so a schema prefix is kept when matching.
    ''' </summary>
    Public Function TableViewExists(TableViewNames() As String) As Boolean
        Dim names As List(Of String)

        If Not SupportsViews() Then
            Return TableExists(TableViewNames)
        Else
            names = GetTableList()
            names.AddRange(GetViewList())

            For Each table In TableViewNames
                If Not names.Contains(Proper(RemoveBrackets(table))) Then Return False
            Next
        End If

        Return True

    End Function

    ''' <summary>
    ''' For Access, SQLite and Excel, a missing file returns False, and a file that exists but won't
    ''' open is raised as DbSqlException. For DBase, Text and CSV, only the folder's existence is
    ''' checked and no connection is opened. For server providers, a failed open returns False,
    ''' except for Oracle, which throws. Types not listed fall through and return False.
    ''' </summary>
    Public Overridable Function TestConnection() As Boolean
        Try
            Select Case dbType
                Case enumDBType.Access, enumDBType.SQLite
            End Select

            Using conn = CreateConnection()
                Select Case dbType
                    Case enumDBType.Access,
                         enumDBType.SQLite,
                         enumDBType.Excel

                        If Not My.Computer.FileSystem.FileExists(DataSource) Then Return False
                        Try
                            conn.Open()
                            Return True
                        Catch ex As Exception
                            LastException = ex
                            Throw New DbSqlException("Although the database file exists, WRDB was unable to open the connection. " &
                                                     "This may be due to an invalid password being used, or the database may be " &
                                                     "corrupted. You also may need to install additional database drivers to " &
                                                     "successfully connect to this type of database.", ex)
                        End Try

                    Case enumDBType.DBase,
                         enumDBType.Text,
                         enumDBType.CSV
                        Return My.Computer.FileSystem.DirectoryExists(DataSource)

                    Case enumDBType.SQL_Server, enumDBType.Oracle, enumDBType.PostgreSQL, enumDBType.ODBC
                        Try
                            conn.Open()
                            Return True
                        Catch ex As Exception
                            LastException = ex
                            If dbType = enumDBType.Oracle Then
                                Throw New DbSqlException("Unable to connect to Oracle database on server. Note that you must also install " &
                                                         "Oracle Database Access Components (ODAC) libraries available from www.Oracle.com " &
                                                         "(search for 'download ODAC').", ex)
                            Else
                                Return False
                            End If
                        End Try
                End Select

            End Using

        Catch ex As Exception
            ' Records the failure and rethrows, so the DbSqlException raised inside reaches the
            ' caller unchanged.
            LastException = ex
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Opens the caller's connection on a background thread, which cannot keep the process alive. A
    ''' hanging Open therefore does not block this thread, which waits in 1 ms Join slices.
    ''' </summary>
    Public Sub TestConnectionQuick(conn As Common.DbConnection, timeout As Integer)

        Dim OpenError As Exception = Nothing
        Dim th As New Threading.Thread(
                                        Sub()
                                            Try
                                                conn.Open()
                                            Catch ex As Exception
                                                OpenError = ex
                                            End Try
                                        End Sub)

        Dim sw As New Stopwatch
        Dim Completed As Boolean = False

        th.IsBackground = True
        th.Start()
        Do While timeout > sw.Elapsed.TotalSeconds
            If th.Join(1) Then
                Completed = True
                Exit Do
            End If
        Loop
        ' An error from Open is captured on the worker thread and rethrown here on the calling
        ' thread. It takes precedence over the time-out message.
        If OpenError IsNot Nothing Then Throw OpenError
        If Not Completed Then Throw New Exception("Timed out while trying to connect.")

    End Sub

    ''' <summary>
    ''' Fills CREATE_UPDATE only on rows where it is still null, giving every matched row the same
    ''' Now value. It returns True without touching anything when the column is absent or the table
    ''' is TRACKING, in any letter case. Errors propagate rather than returning False.
    ''' </summary>
    Public Function UpdateRecordTimeStamp(TableName As String,
                             Optional WhereClause As String = "") As Boolean

        Dim SQL As String

        If Not Me.GetColumnList(TableName).Contains("CREATE_UPDATE") Then Return True

        If TableName.ToUpper = "TRACKING" Then Return True

        Using conn = Me.CreateConnection()
            conn.Open()


            SQL = String.Format("UPDATE {0} SET CREATE_UPDATE={1} WHERE CREATE_UPDATE IS NULL",
                                    FullTableName(TableName), ParameterName("Create_Update"))
            If WhereClause <> "" Then
                ' A leading "WHERE " is stripped in any case and the rest is kept as given, so
                ' "where id=5" becomes "id=5".
                SQL &= " AND " & System.Text.RegularExpressions.Regex.Replace(WhereClause, "^\s*WHERE\s+", "", System.Text.RegularExpressions.RegexOptions.IgnoreCase)
            End If

            Using cmd = conn.CreateCommand
                ' A timeout of 0 removes the ADO.NET command time limit, so large updates are not
                ' cut off.
                cmd.CommandTimeout = 0
                cmd.CommandText = SQL
                cmd.Parameters.Add(Parameter(cmd, "Create_Update", GetType(Date)))
                cmd.Parameters("Create_Update").Value = Now
                cmd.Prepare()
                cmd.ExecuteNonQuery()
            End Using

        End Using

        Return True

    End Function


    ''' <summary>
    ''' The order matters. If the export fails, the method returns before the table is dropped. If
    ''' CreateTable or ImportTable fails, the kept copy is left in the WRDB folder. ImportTable
    ''' reads the export from the temporary folder, which still exists inside this block. Imported
    ''' rows with a null CREATE_UPDATE are stamped last.
    ''' </summary>
    Public Function ChangeTableSchemaBruteForce(TableName As String, dtTemplate As DataTable, Optional prog As IProgress(Of clsProgress) = Nothing, Optional ct As Threading.CancellationToken = Nothing) As Boolean
        Dim ExportFile As String

        Using TempPath As New clsTempPath

            ExportFile = System.IO.Path.Combine(TempPath.Path, TableName & ".txt")

            If Not Me.ExportTable(TableName, ExportFile, "", prog, ct, False) Then Return False

            ' Once the table is dropped the export is its only copy, and the temporary folder goes when
            ' this block ends, so a copy is kept in the WRDB folder until the import has succeeded.
            Dim KeptFile As String = IO.Path.Combine(WRDBPath(), $"{TableName} {Now:yyyyMMdd-HHmmss}.txt")
            IO.File.Copy(ExportFile, KeptFile)
            Me.DropTable(TableName)

            If Not CreateTable(TableName, dtTemplate) Then Return False

            Me.ResetSchema()

            If Not Me.ImportTable(TableName, ExportFile, dtTemplate, False, False, Nothing, Nothing) Then Return False
            IO.File.Delete(KeptFile)

            If Not UpdateRecordTimeStamp(TableName) Then Return False

        End Using

        Return True
    End Function


    ''' <summary>
    ''' Builds a comma-separated list of SQL literals chosen by run-time type. For example, ("A",
    ''' True, 5) joins SQLTextString, SQLLogical and SQLNumeric results. Anything that is not
    ''' String, Boolean or DateTime, Nothing included, goes to SQLNumeric. No arguments give "".
    ''' </summary>
    Public Function ValueList(ParamArray ObjList() As Object) As String

        Dim Obj As Object

        ValueList = ""

        For Each Obj In ObjList
            If ValueList <> "" Then ValueList &= ","
            If TypeOf (Obj) Is String Then
                ValueList &= SQLTextString(DirectCast(Obj, String))
            ElseIf TypeOf (Obj) Is Boolean Then
                ValueList &= SQLLogical(DirectCast(Obj, Boolean))
            ElseIf TypeOf (Obj) Is DateTime Then
                ValueList &= SQLDateTime(DirectCast(Obj, DateTime))
            Else
                ValueList &= SQLNumeric(Obj)
            End If
        Next

    End Function

    Public Overridable Function ViewExists(ViewName As String) As Boolean
        ' A name that IsAlternateTable accepts counts as a view without querying the database.
        If IsAlternateTable(ViewName) Then Return True
        If Not SupportsViews() Then Return False
        Return GetViewList.Contains(Proper(TableName(ViewName)))
    End Function

    ''' <summary>
    ''' Returns False whenever views are unsupported, even for an empty array. Otherwise an empty
    ''' array returns True.
    ''' </summary>
    Public Overridable Function ViewExists(ViewNames() As String) As Boolean

        Dim names As List(Of String)

        If Not SupportsViews() Then
            Return False
        Else
            names = GetViewList
            For Each tbl In ViewNames
                If Not names.Contains(Proper(TableName(tbl))) Then Return False
            Next
        End If

        Return True

    End Function

    ''' <summary>
    ''' These two overloads open a connection of their own and dispose of it once the awaited result
    ''' is back, delegating to the connection overload.
    ''' </summary>
    Public Async Function ExecuteScalarAsync(SqlString As String, TimeoutOverride As Integer) As Task(Of Object)
        Using conn = CreateConnection()
            Await conn.OpenAsync
            Return Await ExecuteScalarAsync(SqlString, conn, TimeoutOverride, Nothing)
        End Using
    End Function

    Public Async Function ExecuteScalarAsync(SqlString As String, TimeoutOverride As Integer, ct As Threading.CancellationToken) As Task(Of Object)
        Using conn = CreateConnection()
            Await conn.OpenAsync
            Return Await ExecuteScalarAsync(SqlString, conn, TimeoutOverride, ct)
        End Using
    End Function
    Public Async Function ExecuteScalarAsync(SqlString As String, conn As Common.DbConnection, TimeoutOverride As Integer, ct As Threading.CancellationToken) As Task(Of Object)

        Dim sw As Stopwatch
        Dim Result As Object

        sw = New Stopwatch
        sw.Start()
        Result = Nothing
        Using cmd = conn.CreateCommand
            With cmd
                .CommandText = SqlString
                ' A TimeoutOverride of -1 means that the class's CommandTimeout is used. A
                ' positive application-wide TimeoutOverride then replaces either value. For
                ' example, -1 with CommandTimeout 30 gives 30, but an application setting of 120
                ' makes it 120.
                .CommandTimeout = IIf(TimeoutOverride = -1, CommandTimeout, TimeoutOverride)
                If ApplicationSettings.TimeoutOverride > 0 Then
                    .CommandTimeout = ApplicationSettings.TimeoutOverride
                End If
            End With

            Result = Await cmd.ExecuteScalarAsync(ct)

            ' Logs the SQL text and its result together with the stopwatch timing.
            DebugTime($"{SqlString} --> {Result}", sw, "ExecuteScalarAsync")

        End Using

        Return Result

    End Function


    ''' <summary>
    ''' Runs on the transaction's own connection and enlists the command in that transaction, so the
    ''' connection must already be open. The timeout follows the same rules as the connection
    ''' overload.
    ''' </summary>
    Public Async Function ExecuteScalarAsync(SqlString As String, Trans As Common.DbTransaction, TimeoutOverride As Integer, Optional ct As Threading.CancellationToken = Nothing) As Task(Of Object)

        Dim conn As Common.DbConnection
        Dim Result As Object
        Dim sw As Stopwatch

        sw = New Stopwatch
        sw.Start()
        conn = Trans.Connection
        Result = Nothing
        Using cmd = conn.CreateCommand
            With cmd
                .Transaction = Trans
                .CommandText = SqlString
                .CommandTimeout = IIf(TimeoutOverride = -1, CommandTimeout, TimeoutOverride)
                If ApplicationSettings.TimeoutOverride > 0 Then
                    .CommandTimeout = ApplicationSettings.TimeoutOverride
                End If
            End With

            Result = Await cmd.ExecuteScalarAsync(ct)
            DebugTime($"{SqlString} --> {Result}", sw, "ExecuteScalarAsync")

        End Using

        Return Result


    End Function

End Class
