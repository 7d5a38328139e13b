Imports System.ComponentModel
Imports System.Data.Common
Imports System.IO
Imports System.Text
Imports CsvHelper
Imports CsvHelper.Configuration
Imports Ookii.Dialogs
Imports System.Threading

Partial Public MustInherit Class clsDB
    Implements IDisposable

    Public Function GetValidObjectName(ByVal ObjectName As String) As String

        ' Ensures that any field or table name is valid and converts invalid characters into valid characters if possible.
        Dim InvalidChars As String
        Dim MaxLengthOfObjectName As Integer
        Dim IsFilenamebased As Boolean
        Dim NumsValidAtStart As Boolean

        ' Brackets are stripped first so that a bracketed name is checked as a bare name. They are
        ' added back only for reserved words.
        ObjectName = RemoveBrackets(ObjectName)

        ' Each engine sets the characters to replace, the maximum length and whether the name maps
        ' to a file.
        Select Case dbType
            Case clsDB.enumDBType.SQLite
                InvalidChars = "`~!%^&*()-=+[{]}\|;:'"",<.>/? "
                MaxLengthOfObjectName = 128
                NumsValidAtStart = False
                IsFilenamebased = False
            Case clsDB.enumDBType.SQL_Server
                InvalidChars = "`~!%^&*()-=+[{]}\|;:'"",<.>/? "
                MaxLengthOfObjectName = 128
                NumsValidAtStart = False
                IsFilenamebased = False
            Case clsDB.enumDBType.Oracle
                InvalidChars = "`~!@#$%^&*()-=+[{]}\|;:'"",<.>/? "
                MaxLengthOfObjectName = 30
                NumsValidAtStart = False
                IsFilenamebased = False
            Case clsDB.enumDBType.PostgreSQL
                InvalidChars = "`~!@#$%^&*()-=+[{]}\|;:'"",<.>/? "
                MaxLengthOfObjectName = 63
                NumsValidAtStart = False
                IsFilenamebased = False
            Case clsDB.enumDBType.Access, clsDB.enumDBType.Excel, clsDB.enumDBType.Text, clsDB.enumDBType.CSV
                InvalidChars = "`|#*.!"
                MaxLengthOfObjectName = 64
                NumsValidAtStart = True
                IsFilenamebased = True
            Case clsDB.enumDBType.DBase
                InvalidChars = "`|#*.! "
                MaxLengthOfObjectName = 10
                NumsValidAtStart = True
                IsFilenamebased = True
            Case clsDB.enumDBType.ODBC
                InvalidChars = "!@#$%^&*()[]{}|:;<>?/ "
                MaxLengthOfObjectName = 64
                NumsValidAtStart = True
                IsFilenamebased = True
            Case Else
                ' An engine not listed here throws InvalidEnumArgumentException.
                Throw New InvalidEnumArgumentException()
        End Select

        ObjectName = ObjectName.Trim()

        ' Replacing one character with another and cutting to at least 10 keep the name non-empty
        ' from here on, so Substring(0, 1) below cannot fail.
        If ObjectName = "" Then
            ObjectName = "NewTable"
        End If

        ' Each listed character becomes "_", so "Flow (cfs)" gives "Flow__cfs_" on SQL Server.
        For Each c As Char In InvalidChars.ToCharArray()
            ObjectName = ObjectName.Replace(c, "_")
        Next

        ' On Oracle a 40-character name keeps its first 30 characters.
        ObjectName = ObjectName.Substring(0, Math.Min(ObjectName.Length, MaxLengthOfObjectName))

        If IsFilenamebased Then
            If Not NumsValidAtStart AndAlso IsNumeric(ObjectName) Then
                ' Ideally would be a warning
                ObjectName = "A" & ObjectName
            End If
        Else
            ' must be a letter (according to SQL Server)
            Dim FirstChar As String = ObjectName.Substring(0, 1).ToUpper()
            ' A first character outside A–Z gets an "A" prefix, so "2024Data" becomes "A2024Data".
            If FirstChar.ToUpper() < "A" Or FirstChar.ToUpper() > "Z" Then
                ' Ideally would be a warning
                ObjectName = "A" & ObjectName
            End If
        End If

        ' Reserved words are compared in upper case and returned bracketed.
        If GetReservedWords().Contains(ObjectName.ToUpper()) Then
            ObjectName = AddBrackets(ObjectName)
        End If

        Return ObjectName

    End Function

    Public Overridable Function GetViewList() As List(Of String)

        Dim ViewList As New List(Of String)

        ' Cleared on entry so a caller sees only errors from this call.
        LastException = Nothing

        ' Get views for the current database

        If dbType = enumDBType.SQL_Server Then

            ' The schema is read once and reused until Schema_Views is set to Nothing.
            If Schema_Views Is Nothing Then
                Using cn As DbConnection = CreateConnection()
                    cn.Open()
                    Schema_Views = cn.GetSchema("Views")
                End Using
            End If
        Else
            ' File-based engines return an empty list without opening a connection. Access is not
            ' in this list.
            If dbType = enumDBType.Excel Or dbType = enumDBType.CSV Or dbType = enumDBType.DBase Or dbType = enumDBType.Text Then
                GetViewList = New List(Of String)
                Exit Function
            ElseIf (dbType = enumDBType.Oracle) Then
                If Schema_Views Is Nothing Then
                    Using cn As DbConnection = CreateConnection()
                        cn.Open()
                        Dim SchemaRestrictions(0) As String
                        ' Restricts to the user's own schema, upper-cased, which is how Oracle
                        ' stores unquoted names.
                        SchemaRestrictions(0) = UserName.ToUpper()
                        Schema_Views = cn.GetSchema("Views", SchemaRestrictions)
                    End Using
                End If
            Else
                ' No catalog restriction is passed when there is no database name, or for
                ' PostgreSQL.
                If dbDatabaseName = "" OrElse dbType = enumDBType.PostgreSQL Then
                    ' SQLite does not have a catalog and MySQL has recently changed to not have/accept a catalog
                    If Schema_Views Is Nothing Then
                        Using cn As DbConnection = CreateConnection()
                            cn.Open()
                            Schema_Views = cn.GetSchema("Views")
                        End Using
                    End If
                Else
                    If Schema_Views Is Nothing Then
                        Using cn As DbConnection = CreateConnection()
                            cn.Open()
                            Dim SchemaRestrictions(0) As String
                            SchemaRestrictions(0) = dbDatabaseName
                            Schema_Views = cn.GetSchema("Views", SchemaRestrictions)
                        End Using
                    End If
                End If
            End If
        End If

        ' Oracle names the view column View_Name. Other providers use Table_Name.
        Dim strTableName As String = ""
        Select Case dbType
            Case enumDBType.Oracle
                strTableName = "View_Name"
            Case Else
                strTableName = "Table_Name"
        End Select

        For Each dr As DataRow In Schema_Views.Rows
            Dim viewName As String = CStr(dr(strTableName))
            Dim tableSchema As String = ""
            ' If the provider returns no Table_Schema column, no view is filtered out.
            If Schema_Views.Columns.Contains("Table_Schema") Then
                tableSchema = CStr(TestNull(dr("Table_Schema"), ""))
            End If
            ' Views in the SYS schema are skipped, in any case.
            If Not tableSchema.Equals("SYS", StringComparison.OrdinalIgnoreCase) Then
                ViewList.Add(Proper(viewName))
            End If
        Next

        Return ViewList

    End Function

    Public Function HasTablePermissions() As Boolean
        ' does this user have permission to modify the database  structure
        ' does this user have permissions to modify the database structure?
        ' this really only validates the Execute part of the permissions, not read/write
        Select Case dbType
            ' Only these engines are probed. Every other engine is reported as permitted without a
            ' test.
            Case enumDBType.PostgreSQL, enumDBType.SQL_Server, enumDBType.Oracle

                ' The cached table list is reset before TableExists is consulted, and again after
                ' the create and rename.
                Schema_Tables = Nothing
                ' Leftover test tables from an earlier probe are dropped first so CREATE does not
                ' collide.
                If TableExists("TEMP_WRDB1") AndAlso ExecuteNonQuery(String.Format("DROP TABLE {0}", "TEMP_WRDB1")) = enumExecuteErrors.CantDropTable Then
                    Return False
                End If
                If TableExists("TEMP_WRDB2") AndAlso ExecuteNonQuery(String.Format("DROP TABLE {0}", "TEMP_WRDB2")) = enumExecuteErrors.CantDropTable Then
                    Return False
                End If

                Dim cmdResult As enumExecuteErrors = ExecuteNonQuery(String.Format("CREATE TABLE {0} (TestCol VARCHAR(255))", "TEMP_WRDB1"))

                ' Only CantCreateTable counts as refusal. Any other result goes on to the rename
                ' test.
                If cmdResult = enumExecuteErrors.CantCreateTable Then
                    Return False
                Else
                    ' now try to rename it
                    If dbType = enumDBType.SQL_Server Then
                        ' SQL Server renames through sp_RENAME. The other engines use ALTER TABLE
                        ' ... RENAME TO.
                        If ExecuteNonQuery(String.Format("sp_RENAME '{0}','{1}'", "TEMP_WRDB1", "TEMP_WRDB2")) = enumExecuteErrors.CantAlterTable Then
                            Return False
                        End If
                    Else
                        If ExecuteNonQuery(String.Format("ALTER TABLE {0} RENAME TO {1}", "TEMP_WRDB1", "TEMP_WRDB2")) = enumExecuteErrors.CantAlterTable Then
                            Return False
                        End If
                    End If
                    ' Both names are dropped because the rename may or may not have taken effect.
                    Schema_Tables = Nothing
                    If TableExists("TEMP_WRDB1") AndAlso ExecuteNonQuery(String.Format("DROP TABLE {0}", "TEMP_WRDB1")) = enumExecuteErrors.CantDropTable Then
                        Return False
                    End If
                    If TableExists("TEMP_WRDB2") AndAlso ExecuteNonQuery(String.Format("DROP TABLE {0}", "TEMP_WRDB2")) = enumExecuteErrors.CantDropTable Then
                        Return False
                    End If
                    Return True
                End If

            Case Else
                Return True
        End Select

    End Function

    Public Function HasViewPermissions() As Boolean
        ' does this user have permission to create views?
        ' right now only Access, Oracle, PostgreSQL, and SQL Server implement View permissions
        Select Case dbType
            ' Access is probed here but not in HasTablePermissions.
            Case enumDBType.Access, enumDBType.PostgreSQL, enumDBType.SQL_Server, enumDBType.Oracle

                If ViewExists("TEMP_WRDBView") Then
                    If ExecuteNonQuery(String.Format("DROP VIEW {0}", "TEMP_WRDBView")) = enumExecuteErrors.CantDropTable Then
                        Return False
                    End If
                End If

                ' first make sure we can access a table
                Dim tblList As List(Of String) = GetTableList()

                ' A view needs a source table, so with no visible table the user is reported as
                ' lacking view rights.
                If tblList.Count = 0 Then
                    Return False
                Else
                    ' The first table listed is used as the view source.
                    Dim cmdResult As enumExecuteErrors = ExecuteNonQuery(String.Format("CREATE VIEW {0} As (Select * FROM {1})", "TEMP_WRDBView", tblList.Item(0)))
                    If cmdResult = enumExecuteErrors.CantCreateTable Then
                        Return False
                    End If
                    If ExecuteNonQuery(String.Format("DROP VIEW {0}", "TEMP_WRDBView")) = enumExecuteErrors.CantDropTable Then
                        Return False
                    End If
                    Return True
                End If

            Case Else
                Return True
        End Select

    End Function

    Public Overridable Function ImportTable(ByVal TableName As String, ByVal ImportFileName As String, ByVal dtTemplate As DataTable, Optional ByVal Append_Update As Boolean = False, Optional ByVal AppendOnly As Boolean = False, Optional ByVal prog As IProgress(Of clsProgress) = Nothing, Optional ByVal ct As CancellationToken = Nothing) As Boolean
        ' Import data into the passed tablename.  If Append_Update = True, create the table
        ' with the passed fields if it does not exist, and if it does exist, append the data rows.
        ' Matches field names on both the source file and the destination table, and
        ' matches on pass primary key(s) for duplicate checks.  If a duplicate key is found, 
        ' the existing row is updated with the new data.  If not found, a new row is appended with the new data.

        Dim i As Integer

        Dim errMsg As String = ""

        ' The schema check runs before the existence check, so a bad template throws
        ' FormatException rather than returning False.
        If Not CheckImportSchema(ImportFileName, dtTemplate, errMsg) Then
            Throw New FormatException(errMsg)
        End If

        ' A missing file returns False without creating or clearing anything.
        If Not My.Computer.FileSystem.FileExists(ImportFileName) Then
            Return False
        End If

        ' Does the input file have only just a header row?  If so, don't create the table
        Using sr As New StreamReader(ImportFileName, Encoding.UTF8)
            ' A file with only a header leaves an existing table untouched, not even cleared, and
            ' returns True. If the table is missing, import goes on so the empty table is created.
            sr.ReadLine()
            Dim EOF As Boolean = sr.EndOfStream
            If EOF And TableExists(TableName) Then
                sr.Close()
                Return True
            End If
        End Using

        Using sr As New StreamReader(ImportFileName)

            ' Invariant culture, tab delimiter, lines beginning with # skipped, and every field
            ' trimmed.
            Dim config As New CsvConfiguration(Globalization.CultureInfo.InvariantCulture)
            config.Delimiter = vbTab      ' tab-delimited
            config.Comment = "#"c
            config.TrimOptions = TrimOptions.Trim

            Using csv As New CsvHelper.CsvReader(sr, config, False)   ' References CsvHelper; can parse tab-delimited files

                ' Read the first line of the text file
                csv.Read()
                csv.ReadHeader()

                ' An empty file or one without a header throws instead of returning False.
                If csv.HeaderRecord Is Nothing OrElse csv.HeaderRecord.Length = 0 Then
                    Throw New FormatException($"{Path.GetFileName(ImportFileName)}: File is empty or has no header line")
                End If

                ' Get the total size of the file in bytes.
                Dim fileSize As Long = sr.BaseStream.Length

                csv.ReadHeader()

                ' Set text file columns to Upper case
                Dim FileHeadersArray As New List(Of String)
                FileHeadersArray.AddRange(csv.HeaderRecord)
                Dim p As Integer
                For p = 0 To FileHeadersArray.Count - 1
                    ' Headers are upper-cased so they can be matched against the upper-cased
                    ' template and column names.
                    FileHeadersArray(p) = FileHeadersArray(p).ToUpper()
                Next

                Dim bHasErrors As Boolean = False
                ' Named from the table name as passed in. It is overwritten on every import, and
                ' its first row is "Line Number", each file header, then "Error Message".
                Dim ErrorFName As String = Path.Combine(clsProject.TempPathRoot, String.Format("{0}_Errors.txt", TableName))
                Using swError As New StreamWriter(ErrorFName, False, Encoding.UTF8)

                    swError.Write("Line Number" & vbTab)

                    For Each strHeader As String In FileHeadersArray
                        swError.Write(strHeader & vbTab)
                    Next

                    swError.WriteLine("Error Message")

                    ' Next, convert source table name to an acceptable db object name
                    TableName = SQLGetValidTableName(TableName)
                    ' An empty cleaned name returns False, leaving an error file that holds only
                    ' the header row.
                    If TableName = "" Then
                        Return False
                    End If

                    ' Without append, an existing table has all rows deleted before import. With
                    ' append, the table is only created when missing.
                    If Append_Update = False Then

                        ' No append or update - just recreate a new table each time

                        If Not TableExists(TableName) Then
                            If Not CreateTable(TableName, dtTemplate) Then
                                Return False
                            End If
                        Else

                            If Not prog Is Nothing Then
                                prog.Report(New clsProgress($"Clearing data from {TableName}..."))
                            End If

                            ' Blow out all the data
                            ExecuteNonQuery($"DELETE FROM {FullTableName(TableName)}")

                        End If

                    Else    ' Do append/Import

                        If Not TableExists(TableName) Then
                            If Not CreateTable(TableName, dtTemplate) Then
                                Return False
                            End If
                        End If
                    End If

                    ' Any index counts, not only a primary key.
                    Dim bHasPrimaryIndex As Boolean = IsTableIndexed(TableName)

                    ' Starts at 1 for the header, so the first data row counts as 2 in the error
                    ' log and in progress reports.
                    Dim iProcessCount As Integer = 1

                    If Not prog Is Nothing Then
                        prog.Report(New clsProgress($"Importing data into {TableName}..."))
                    End If

                    ' Get fields affected first
                    ' This accounts for an updated file created from an existing database without the RecID field

                    Dim columnList As List(Of String) = GetColumnList(TableName)
                    Dim newRecID As Integer = 1
                    ' If appending and updating, get record ID
                    If Append_Update AndAlso columnList.Contains("RECID") AndAlso Not dtTemplate.Columns.Item("RecID").AutoIncrement Then
                        ' On an empty table MAX is NULL, TestNull gives 0 and numbering starts at
                        ' 1. With MAX 41 the first new row gets 42.
                        newRecID = CInt(TestNull(ExecuteScalar($"SELECT MAX(RecID) FROM {FullTableName(TableName)}"), 0) + 1)
                    End If

                    ' NameArray holds the cleaned, upper-cased template names in template column
                    ' order. KeysArray holds the raw upper-cased names of the primary key columns.
                    Dim NameArray As New List(Of String)
                    Dim KeysArray As New List(Of String)
                    For i = 0 To dtTemplate.Columns.Count - 1
                        With dtTemplate.Columns(i)
                            NameArray.Add(GetValidObjectName(.ColumnName.ToUpper()))
                            If IsPrimaryKey(dtTemplate, i) Then
                                KeysArray.Add(.ColumnName.ToUpper())
                            End If
                        End With
                    Next

                    ' Get corresponding data table fields and field types for conversion and store
                    Dim iDest(FileHeadersArray.Count - 1) As Integer
                    Dim bDestPK(FileHeadersArray.Count - 1) As Boolean
                    Dim DataType(FileHeadersArray.Count - 1) As Type


                    ' Maps each file column to its template index, -1 when unmatched. bDestPK and
                    ' DataType are filled only for matched columns.
                    For i = 0 To iDest.Length - 1
                        iDest(i) = NameArray.IndexOf(GetValidObjectName(FileHeadersArray(i)))
                        If iDest(i) <> -1 Then
                            bDestPK(i) = IsPrimaryKey(dtTemplate, iDest(i))
                            DataType(i) = dtTemplate.Columns(iDest(i)).DataType
                        End If
                    Next

                    ' Maps each table column to its template index. A table column absent from the
                    ' template aborts the whole import, possibly after the table was already
                    ' created or emptied.
                    Dim iSource(columnList.Count - 1) As Integer
                    Dim bSourcePK(columnList.Count - 1) As Boolean
                    For i = 0 To iSource.Length - 1
                        iSource(i) = NameArray.IndexOf(GetValidObjectName(columnList.Item(i)))
                        If iSource(i) = -1 Then
                            ' This should never happen, but if it does, error out and quit the table
                            Throw New ApplicationException($"An invalid field name ({columnList.Item(i)}) was found in the import file ({TableName}); import operation was aborted.")
                        End If
                    Next

                    ' Maps each file column to its parameter index, which is its position in
                    ' columnList. A file column not in the table gets -1 and is skipped.
                    Dim iHeaderLookup(FileHeadersArray.Count - 1) As Integer
                    For i = 0 To iHeaderLookup.Length - 1
                        ' A RECID column in the file is never mapped, so file RecID values are
                        ' ignored and newRecID is used instead.
                        If FileHeadersArray(i) = "RECID" Then
                            iHeaderLookup(i) = -1
                        Else
                            iHeaderLookup(i) = columnList.IndexOf(GetValidObjectName(FileHeadersArray(i)))
                        End If
                    Next

                    Using cn As DbConnection = CreateConnection()
                        cn.Open()

                        Dim Trn As System.Data.Common.DbTransaction = cn.BeginTransaction()

                        ' Create the INSERT, UPDATE and SELECT commands
                        Dim cmdImport1 As DbCommand = cn.CreateCommand
                        Dim cmdImport2 As DbCommand = cn.CreateCommand
                        Dim cmdImport3 As DbCommand = cn.CreateCommand

                        ' Create clean SQL statements without any data (saves memory during execution)

                        Dim sqlImportInsert As String
                        Dim sqlImportUpdate As String
                        Dim sqlImportSelect As String

                        ' INSERT columns, INSERT parameters and UPDATE SET parameters all follow
                        ' columnList order. Key parameters are appended after them, so indexes 0
                        ' to n-1 are always the column values.
                        sqlImportInsert = $"INSERT INTO {FullTableName(TableName)} ({ArrayToCSV(columnList.ToArray(), False)}) VALUES ("
                        sqlImportUpdate = $"UPDATE {FullTableName(TableName)} SET "
                        sqlImportSelect = $"SELECT COUNT(*) FROM {FullTableName(TableName)} "
                        Dim sWhereClause As String = ""

                        Dim cmdImport2Parameters As New List(Of DbParameter)
                        Dim cmdImport3Parameters As New List(Of DbParameter)
                        Dim keyColumnNums As New List(Of Integer)
                        Dim strParameterName As String

                        Dim columnNum As Integer
                        For columnNum = 0 To columnList.Count - 1
                            Dim columnDT = dtTemplate.Columns(iSource(columnNum))
                            strParameterName = ParameterName(columnDT.ColumnName).ToUpper()
                            cmdImport1.Parameters.Add(Parameter(cmdImport1, strParameterName, columnDT.DataType, columnDT.MaxLength))
                            cmdImport2.Parameters.Add(Parameter(cmdImport2, strParameterName, columnDT.DataType, columnDT.MaxLength))
                            sqlImportInsert &= IIf(columnNum = 0, "", ", ") & strParameterName
                            sqlImportUpdate &= IIf(columnNum = 0, "", ", ") & columnDT.ColumnName & "=" & strParameterName
                            ' Only key columns that also appear in the file header add a WHERE
                            ' term.
                            If FileHeadersArray.Contains(columnList.Item(columnNum)) AndAlso KeysArray.Contains(columnList.Item(columnNum)) Then
                                sWhereClause &= IIf(sWhereClause = "", " WHERE ", " AND ") & columnDT.ColumnName & " = " & strParameterName
                                cmdImport2Parameters.Add(Parameter(cmdImport2, strParameterName & "_Key", columnDT.DataType, columnDT.MaxLength))
                                cmdImport3Parameters.Add(Parameter(cmdImport3, strParameterName, columnDT.DataType, columnDT.MaxLength))
                                keyColumnNums.Add(columnNum)
                            End If
                        Next

                        ' Add the WHERE clause parameters to the UPDATE and SELECT commands
                        For Each p0 As DbParameter In cmdImport2Parameters
                            cmdImport2.Parameters.Add(p0)
                        Next
                        For Each p0 As DbParameter In cmdImport3Parameters
                            cmdImport3.Parameters.Add(p0)
                        Next

                        sqlImportInsert &= ")"
                        sqlImportUpdate &= sWhereClause
                        sqlImportSelect &= sWhereClause

                        With cmdImport1
                            .Transaction = Trn
                            .Connection = cn
                            .CommandText = sqlImportInsert    ' Insert
                            .Prepare()
                        End With

                        With cmdImport2
                            .Transaction = Trn
                            .Connection = cn
                            .CommandText = sqlImportUpdate   ' Update
                            .Prepare()
                        End With

                        With cmdImport3
                            .Transaction = Trn
                            .Connection = cn
                            .CommandText = sqlImportSelect   ' Select Count(*) From TableName Where PK = PKValue
                            .Prepare()
                        End With

                        ' Store the current position in the data file.
                        Dim filePosition As Long = sr.BaseStream.Position

                        Do While csv.Read()

                            iProcessCount += 1

                            ' Store the location of the CSV file pointer
                            filePosition = sr.BaseStream.Position

                            ' This loop runs once for every line in the file.
                            ' Insert the appropriate values from the column names into the table command
                            ' Set the values to the values from the file
                            Dim Prm_Counter As Integer = 0

                            ' RecID cannot be imported in this manner because of possible duplicates

                            For columnNum = 0 To columnList.Count - 1
                                ' Each row starts from defaults: a non-auto-increment RecID gets
                                ' newRecID and the others get the template DefaultValue or DBNull.
                                ' Table columns absent from the file therefore keep these values.
                                Dim columnDT = dtTemplate.Columns(iSource(columnNum))

                                If columnDT.ColumnName.ToUpper() = "RECID" And Not columnDT.AutoIncrement Then
                                    cmdImport1.Parameters(Prm_Counter).Value = newRecID
                                Else
                                    cmdImport1.Parameters(Prm_Counter).Value = IIf(bSourcePK(columnNum), "", TestNull(columnDT.DefaultValue, DBNull.Value))
                                End If

                                ' MaxLength is -1 for non-string columns, so Size is only set for
                                ' strings.
                                If columnDT.MaxLength > 0 Then cmdImport1.Parameters(Prm_Counter).Size = columnDT.MaxLength
                                ' The UPDATE parameters share the INSERT order, so index
                                ' Prm_Counter is the same column in both commands.
                                cmdImport2.Parameters(Prm_Counter).Value = cmdImport1.Parameters(Prm_Counter).Value
                                If columnDT.MaxLength > 0 Then cmdImport2.Parameters(Prm_Counter).Size = columnDT.MaxLength

                                Prm_Counter += 1
                            Next columnNum

                            Try
                                ' On PostgreSQL a failed statement aborts the whole transaction, so
                                ' each line runs under a savepoint that an error rolls back to.
                                If DatabaseType = enumDBType.PostgreSQL Then DirectCast(Trn, Npgsql.NpgsqlTransaction).Save("ImportLine")
                                Dim fileRMS As String() = Nothing
                                fileRMS = csv.Parser.Record

                                cmdImport2Parameters.Clear()
                                cmdImport3Parameters.Clear()

                                ' (26202) Check if the parameters in the where clause should include a date field
                                Dim hasDates As Boolean = False

                                For columnNum = 0 To fileRMS.Length - 1
                                    ' And/AndAlso bind tighter than OrElse, so this reads (blank
                                    ' AND not a key) OR "<NULL>". "<NULL>" in any case gives NULL
                                    ' even for a key column. A blank key falls through to
                                    ' conversion, where for example Integer.Parse("") throws and
                                    ' the row is logged.
                                    If iHeaderLookup(columnNum) <> -1 Then
                                        ' Convert data to the proper type and assign the corresponding field to it
                                        If fileRMS(columnNum) = "" AndAlso Not bDestPK(columnNum) OrElse String.Equals(fileRMS(columnNum).ToUpper, "<NULL>", StringComparison.OrdinalIgnoreCase) Then
                                            ' Set the value to NULL (except when blank and is a primary key)
                                            cmdImport1.Parameters.Item(iHeaderLookup(columnNum)).Value = DBNull.Value

                                        Else

                                            Select Case DataType(columnNum)

                                                Case GetType(Date)

                                                    ' Parse the date as an invariant culture (US mm/dd/yyyy)

                                                    Dim dtResult As Date = Nothing

                                                    ' Unparseable dates become NULL without being
                                                    ' logged. Parsing is month-first whatever the system
                                                    ' culture.
                                                    If Date.TryParse(fileRMS(columnNum), System.Globalization.CultureInfo.InvariantCulture,
                                                                     Globalization.DateTimeStyles.None, dtResult) Then
                                                        cmdImport1.Parameters.Item(iHeaderLookup(columnNum)).Value = dtResult
                                                    Else
                                                        cmdImport1.Parameters.Item(iHeaderLookup(columnNum)).Value = DBNull.Value
                                                    End If

                                                Case GetType(Boolean)
                                                    ' T or F prefixes (any case), "1" and "0" are
                                                    ' recognised. Anything else, such as "yes", is
                                                    ' stored as False.
                                                    If fileRMS(columnNum).StartsWith("T", StringComparison.OrdinalIgnoreCase) Or fileRMS(columnNum) = "1" Then
                                                        fileRMS(columnNum) = "True"
                                                    ElseIf fileRMS(columnNum).StartsWith("F", StringComparison.OrdinalIgnoreCase) Or fileRMS(columnNum) = "0" Then
                                                        fileRMS(columnNum) = "False"
                                                    Else
                                                        fileRMS(columnNum) = "False"
                                                    End If
                                                    cmdImport1.Parameters.Item(iHeaderLookup(columnNum)).Value = TestNull(CBool(fileRMS(columnNum)), DBNull.Value)

                                                Case GetType(Integer)
                                                    ' Invariant culture, so "1.5" parses the same on
                                                    ' every machine. Bad numbers throw and the row is
                                                    ' logged.
                                                    cmdImport1.Parameters.Item(iHeaderLookup(columnNum)).Value = TestNull(Integer.Parse(fileRMS(columnNum), System.Globalization.CultureInfo.InvariantCulture), DBNull.Value)

                                                Case GetType(Double)
                                                    cmdImport1.Parameters.Item(iHeaderLookup(columnNum)).Value = TestNull(Double.Parse(fileRMS(columnNum), System.Globalization.CultureInfo.InvariantCulture), DBNull.Value)

                                                Case GetType(Single)
                                                    cmdImport1.Parameters.Item(iHeaderLookup(columnNum)).Value = TestNull(Single.Parse(fileRMS(columnNum), System.Globalization.CultureInfo.InvariantCulture), DBNull.Value)

                                                Case GetType(String)
                                                    ' Single quotes are stored as backticks. The value
                                                    ' is then cut to the parameter Size, so 300
                                                    ' characters with MaxLength 255 keep the first 255.
                                                    fileRMS(columnNum) = fileRMS(columnNum).Replace("'", "`")
                                                    ' Truncate string and assign
                                                    cmdImport1.Parameters.Item(iHeaderLookup(columnNum)).Value = TestNull(Left(fileRMS(columnNum), cmdImport1.Parameters.Item(iHeaderLookup(columnNum)).Size), "")

                                                Case GetType(Byte())
                                                    ' Binary columns are read as Base64 text. Invalid
                                                    ' Base64 throws and the row is logged.
                                                    cmdImport1.Parameters.Item(iHeaderLookup(columnNum)).Value = TestNull(Convert.FromBase64CharArray(CType(fileRMS(columnNum), Char()), 0, fileRMS(columnNum).Length), DBNull.Value)

                                                Case Else
                                                    cmdImport1.Parameters.Item(iHeaderLookup(columnNum)).Value = TestNull(fileRMS(columnNum), DBNull.Value)

                                            End Select
                                        End If

                                        ' Copy parameters to the WHERE clause in the UPDATE parameter.  This is required because
                                        ' the value must be assigned to both
                                        cmdImport2.Parameters.Item(iHeaderLookup(columnNum)).Value = cmdImport1.Parameters.Item(iHeaderLookup(columnNum)).Value

                                        ' hasDates becomes True as soon as any key column is
                                        ' present in the row, whatever its type.
                                        If bDestPK(columnNum) Then
                                            ' Convert the line of delimited data to SQL for updates_only
                                            cmdImport2Parameters.Add(cmdImport2.Parameters.Item(iHeaderLookup(columnNum)))
                                            cmdImport3Parameters.Add(cmdImport2.Parameters.Item(iHeaderLookup(columnNum)))
                                            hasDates = True

                                        End If

                                    End If  ' Column exists

                                Next columnNum

                                cmdImport1.Prepare()

                                ' Upsert only when appending, when the table has at least one
                                ' index, and when the row supplied a key. Otherwise the row is
                                ' simply inserted.
                                If Append_Update AndAlso bHasPrimaryIndex AndAlso cmdImport3Parameters.Count > 0 AndAlso hasDates Then

                                    Dim RecordCount As Object

                                    ' Count the number of rows in the table with that key
                                    For p = 0 To keyColumnNums.Count - 1
                                        ' Values are copied by table column. The p-th SELECT
                                        ' parameter and the p-th UPDATE key parameter get the
                                        ' value of the key column they were built for.
                                        cmdImport3.Parameters(p).Value = cmdImport1.Parameters(keyColumnNums(p)).Value
                                        cmdImport2.Parameters(columnList.Count + p).Value = cmdImport3.Parameters(p).Value
                                    Next

                                    RecordCount = cmdImport3.ExecuteScalar()

                                    ' With AppendOnly, rows whose key already exists are left
                                    ' unchanged.
                                    If AppendOnly Then
                                        ' Execute the command if the record does not exist
                                        If RecordCount = 0 Then
                                            cmdImport1.ExecuteNonQuery()
                                        End If
                                    Else
                                        Dim cmdImport2Backup As String = cmdImport2.CommandText
                                        If RecordCount = 0 Then
                                            ' If the record does not exist, execute the command
                                            cmdImport1.ExecuteNonQuery()
                                        Else
                                            ' Otherwise, update it
                                            cmdImport2.ExecuteNonQuery()
                                        End If
                                        ' The exception from restoring CommandText is swallowed so
                                        ' the row still counts as imported.
                                        Try
                                            ' Fails on Oracle
                                            cmdImport2.CommandText = cmdImport2Backup
                                        Catch ex As Exception
                                        End Try
                                    End If
                                Else
                                    ' Just insert the record
                                    cmdImport1.ExecuteNonQuery()
                                End If
                                If DatabaseType = enumDBType.PostgreSQL Then DirectCast(Trn, Npgsql.NpgsqlTransaction).Release("ImportLine")

                                ' Oracle exceeds its cursor file
                                If DatabaseType = enumDBType.Oracle AndAlso iProcessCount Mod 5000 = 0 Then
                                    Trn.Commit()
                                    Trn = cn.BeginTransaction()
                                End If

                            Catch mfe As FileIO.MalformedLineException

                                LastException = mfe
                                bHasErrors = True

                                ' In VB "\t" is a literal backslash and t, not a tab character.
                                swError.WriteLine((String.Format("{0}\t{1}\t{2}", iProcessCount, csv.GetRecord(Of String), mfe.Message.Replace("\t", vbTab))).ToFmt())

                            Catch ex As Exception
                                ' Any other failure (a Parse or Base64 FormatException, a provider
                                ' error such as a duplicate key on plain insert) is logged. The
                                ' line's own statements are undone on PostgreSQL, the current
                                ' transaction is then committed and a new one begun, so earlier
                                ' good rows are kept and the loop goes on with the next line.
                                LastException = ex
                                bHasErrors = True
                                swError.WriteLine((String.Format("{0}\tUnexpected error\t{1}", iProcessCount, ex.Message.Replace("\t", vbTab))).ToFmt())
                                ' For now, just move on...
                                If DatabaseType = enumDBType.PostgreSQL Then DirectCast(Trn, Npgsql.NpgsqlTransaction).Rollback("ImportLine")
                                Trn.Commit()
                                Trn = cn.BeginTransaction()
                                ' The commands move to the new transaction; SQL Server runs none on a finished one.
                                cmdImport1.Transaction = Trn : cmdImport2.Transaction = Trn : cmdImport3.Transaction = Trn
                            Finally
                                ' Progress is reported every 100 lines. The position comes from
                                ' the base stream, which runs ahead of the parser by its buffer,
                                ' so the fraction is approximate.
                                If iProcessCount Mod 100 = 0 Then
                                    If Not prog Is Nothing Then
                                        prog.Report(New clsProgress(String.Format("Importing line {0:N0} into {1}", iProcessCount, TableName), filePosition, fileSize, True))
                                    End If
                                End If
                            End Try

                            ' Cancellation only rolls back rows since the last commit. Rows
                            ' already committed by the Oracle batch commit or the error path stay
                            ' in the table. The error log is closed by its Using block and is not
                            ' opened.
                            If ct.IsCancellationRequested Then
                                sr.Close()
                                sr.Dispose()
                                Trn.Rollback()
                                Trn.Dispose()
                                Return False
                            End If

                            ' newRecID advances for every line read, including failed or skipped
                            ' ones. Starting at 42 with the second line failing, the third line
                            ' gets 44.
                            newRecID += 1
                        Loop

                        ' Closed before it is opened in another process so all lines are flushed.
                        swError.Close()

                        ' Open the error file to view errors
                        If bHasErrors Then
                            StartProcess(ErrorFName, Nothing)
                        End If

                        ' Commit transaction and close insert connection
                        Try
                            ' A failed final commit is rolled back and rethrown, so only rows
                            ' committed earlier remain.
                            Trn.Commit()
                        Catch ex As Exception
                            Trn.Rollback()
                            Throw               ' Rethrow the exception
                        End Try
                        Trn.Dispose()
                        Trn = Nothing

                        sr.Close()
                        sr.Dispose()
                        cn.Close()

                        UpdateRecordTimeStamp(TableName, "")

                        If Not prog Is Nothing Then
                            prog.Report(New clsProgress())
                        End If

                        Return True

                    End Using
                End Using
            End Using
        End Using

    End Function

    Public Function IsPrimaryKey(dt As DataTable, ByVal column As DataColumn) As Boolean
        Return Array.IndexOf(dt.PrimaryKey, column) <> -1
    End Function

    Public Function IsPrimaryKey(dt As DataTable, ByVal columnNum As Integer) As Boolean
        ' An index past the last column returns False.
        If columnNum <= dt.Columns.Count - 1 Then
            Return IsPrimaryKey(dt, dt.Columns(columnNum))
        End If

        Return False
    End Function

    Public Function IsPrimaryKeyRequired() As Boolean
        ' This is called typically before an import to check if all required fields are active

        ' Certain databases require primary keys for table modifiers.  Currently these include:
        '   - SQLite (does not offer a way to return a ROWID in a join query)
        '   - FireBird (requires field with a value to update existing records in the database; 
        '               using auto-increments always assumes a new record)
        '   - ODBC Link (similar to Access)
        '   - Oracle (requires a primary key for the same reason as SQLite and FireBird)

        Select Case dbType
            Case enumDBType.Firebird, enumDBType.ODBC, enumDBType.Oracle, enumDBType.SQLite
                Return True
            Case Else
                Return False
        End Select

    End Function

    Public Function IsTableIndexed(ByVal TableName As String) As Boolean
        ' Any index at all makes the table count as indexed.
        Return Me.GetIndexList(TableName).Count > 0
    End Function

End Class
