' Turns .NET values and DataTable column definitions into SQL text for each supported database
' dialect, runs SQL commands on connections that it opens itself or that callers supply, and
' builds the provider subclass for a chosen database type. The formatting methods branch on the
' instance's database type, so one call gives dialect-specific text, such as 1/0, TRUE/FALSE or
' True for a Boolean. The execution methods share one timeout rule and time each command through
' DebugTime. IsSqlValid joins the two halves: it rewrites a query with SQLNullString so that it
' returns no rows, then runs it through ExecuteNonQuery. GetDataProvider creates an instance and
' fills in its type, connection settings and timeout.
Imports System.Data.Common
Imports System.Data.OleDb
Imports System.Data.SQLite
Imports System.Text.RegularExpressions
Imports System.Net.Security
Imports Ookii.Dialogs
Imports Npgsql
Imports System.Data.Odbc
Imports System.Security.AccessControl
Imports System.Runtime.CompilerServices

Partial Public MustInherit Class clsDB
   Implements IDisposable

   ''' <summary>
   ''' Chooses the SQL dialect in every Select Case of this file except SQLUCase, which reads the
   ''' DatabaseType property instead.
   ''' </summary>
   Private dbType As enumDBType
   ''' <summary>
   ''' Table names that start with this prefix, in any letter case, bypass the name validation in
   ''' SQLGetValidTableName and are returned unchanged.
   ''' </summary>
   Protected TempDBName As String = "TempDB"

   Protected Schema_Columns As DataTable = Nothing
   Protected Schema_ReservedWords As DataTable = Nothing
   Protected Schema_Tables As DataTable = Nothing
   ''' <summary>
   ''' Set to Nothing by ExecuteNonQuery after any statement that begins with CREATE VIEW.
   ''' </summary>
   Protected Schema_Views As DataTable = Nothing
   Protected Schema_Indexes As DataTable = Nothing
   Protected Schema_IndexColumns As DataTable = Nothing
   ''' <summary>
   ''' Holds the most recent failure. SQLGetFieldList clears it on entry and sets it on error, and
   ''' ExecuteNonQuery sets it before returning -2. ExecuteReader and ExecuteScalar never touch it.
   ''' </summary>
   Public LastException As Exception = Nothing

   Private db_da As DbDataAdapter = Nothing
   Private disposedValue As Boolean = False
   Private TryAsyncApproach As Object = False
   Private it As Integer
   ''' <summary>
   ''' Backing field for DLLPath. It is filled on the first read and reused after that.
   ''' </summary>
   Private Shared _DLLPath As String

#Region "Database Specifics"

#Region "Schema Empty Table Access"

   ''' <summary>
   ''' Builds one column-definition fragment per DataColumn for a CREATE or ALTER statement: the
   ''' validated, bracketed name, a dialect type, then identity or NOT NULL, then UNIQUE. A column
   ''' whose DataType matches none of the branches gets only its name and a trailing space. Any
   ''' error is stored in LastException and rethrown as a DbSqlException.
   ''' </summary>
   Private Function SQLGetFieldList(ByVal dtTemplate As DataTable) As List(Of String)
      Try
         LastException = Nothing
         Dim Ary As New List(Of String)
         For Each dcColumn As DataColumn In dtTemplate.Columns
            Dim sqlColumn As String = AddBrackets(GetValidObjectName(dcColumn.ColumnName)) & " "
            ' A MaxLength of -1 means no limit was set on the DataColumn. Each dialect maps it to
            ' its own default width or to a long-text type.
            If dcColumn.DataType Is GetType(String) Then
               Select Case dbType
                  Case enumDBType.SQL_Server
                     sqlColumn &= String.Format("NVARCHAR({0})", IIf(dcColumn.MaxLength = -1, 255, dcColumn.MaxLength))
                  Case enumDBType.Oracle
                     sqlColumn &= String.Format("NVARCHAR2({0})", IIf(dcColumn.MaxLength = -1, 255, dcColumn.MaxLength))
                  Case enumDBType.DBase
                     sqlColumn &= String.Format("VARCHAR({0})", IIf(dcColumn.MaxLength = -1, 254, dcColumn.MaxLength))
                  Case enumDBType.Access
                     ' For Access, a width over 250 or an unset width gives MEMO, so 300 gives
                     ' MEMO and 40 gives VARCHAR(40).
                     sqlColumn &= IIf(dcColumn.MaxLength > 250 Or dcColumn.MaxLength = -1, "MEMO", String.Format("VARCHAR({0})", IIf(dcColumn.MaxLength = -1, 255, dcColumn.MaxLength)))
                  Case enumDBType.Excel
                     ' Excel widths of 3 or less stay fixed CHAR, so 2 gives CHAR(2). Larger
                     ' widths become VARCHAR capped at 255, so 1000 gives VARCHAR(255).
                     sqlColumn &= IIf(dcColumn.MaxLength > 3 Or dcColumn.MaxLength = -1, "VAR", "") & String.Format("CHAR({0})", Math.Min(255, IIf(dcColumn.MaxLength = -1, 255, dcColumn.MaxLength)))
                  Case enumDBType.ODBC
                     ' For ODBC, -1 is not greater than 255, so an unset width gives VARCHAR(255).
                     ' Only an explicit width over 255 gives TEXT.
                     sqlColumn &= IIf(dcColumn.MaxLength > 255, "TEXT", String.Format("VARCHAR({0})", IIf(dcColumn.MaxLength = -1, 255, dcColumn.MaxLength)))
                  Case Else
                     sqlColumn &= IIf(dcColumn.MaxLength > 3 Or dcColumn.MaxLength = -1, "VAR", "") & String.Format("CHAR({0})", IIf(dcColumn.MaxLength = -1, 255, dcColumn.MaxLength))
               End Select
            ElseIf dcColumn.DataType Is GetType(Double) Or dcColumn.DataType Is GetType(Single) Or dcColumn.DataType Is GetType(Decimal) Then
               Select Case dbType
                  ' Double, Single and Decimal all map to one floating type per dialect, so
                  ' Decimal values lose their fixed scale in the created column.
                  Case enumDBType.Access, enumDBType.DBase, enumDBType.Excel, enumDBType.Text, enumDBType.CSV
                     sqlColumn &= "DOUBLE"
                  Case enumDBType.Oracle
                     sqlColumn &= "BINARY_DOUBLE"
                  Case enumDBType.PostgreSQL
                     sqlColumn &= "DOUBLE PRECISION"
                  Case Else
                     sqlColumn &= "FLOAT"
               End Select
            ElseIf dcColumn.DataType Is GetType(Integer) Or dcColumn.DataType Is GetType(Long) Or dcColumn.DataType Is GetType(Short) Or dcColumn.DataType Is GetType(Integer) Then
               Select Case dbType
                  Case enumDBType.Oracle
                     sqlColumn &= "NUMBER(19)"
                  Case enumDBType.PostgreSQL, enumDBType.SQLite
                     sqlColumn &= "INTEGER"
                  Case Else
                     sqlColumn &= "INT"
               End Select
            ElseIf dcColumn.DataType Is GetType(Boolean) Then
               Select Case dbType
                  Case enumDBType.Access, enumDBType.SQL_Server, enumDBType.ODBC, enumDBType.DBase, enumDBType.Excel, enumDBType.Text, enumDBType.CSV
                     sqlColumn &= "BIT"
                  Case enumDBType.Oracle
                     sqlColumn &= "NUMBER(1)"
                  Case enumDBType.PostgreSQL
                     sqlColumn &= "BOOLEAN"
                  Case Else
                     sqlColumn &= "BOOL"
               End Select
            ElseIf dcColumn.DataType Is GetType(Date) Then
               Select Case dbType
                  Case enumDBType.Oracle
                     sqlColumn &= "DATE"
                  Case enumDBType.PostgreSQL
                     sqlColumn &= "TIMESTAMP"
                  Case Else
                     sqlColumn &= "DATETIME"
               End Select
            ElseIf dcColumn.DataType Is GetType(Byte) Then
               Select Case dbType
                  Case enumDBType.Oracle
                     sqlColumn &= "NUMBER(3)"
                  Case enumDBType.SQLite
                     sqlColumn &= "INTEGER"
                  Case Else
                     sqlColumn &= "SMALLINT"
               End Select
            ElseIf dcColumn.DataType Is GetType(Byte()) Then
               Select Case dbType
                  Case enumDBType.Access, enumDBType.ODBC
                     sqlColumn &= "LONGBINARY"
                  Case enumDBType.SQL_Server
                     sqlColumn &= "IMAGE"
                  Case enumDBType.PostgreSQL
                     sqlColumn &= "BYTEA"
                  Case Else
                     sqlColumn &= "BLOB"
               End Select
            End If

            ' Identity columns skip the NOT NULL check. The identity clause comes straight after
            ' the type and uses the DataColumn's seed and step where the dialect accepts them.
            If dcColumn.AutoIncrement Then
               Select Case dbType
                  Case enumDBType.SQLite : sqlColumn &= " PRIMARY KEY AUTOINCREMENT"
                  Case enumDBType.Oracle : sqlColumn &= $" GENERATED BY DEFAULT AS IDENTITY (START WITH {dcColumn.AutoIncrementSeed} INCREMENT BY {dcColumn.AutoIncrementStep})"
                  Case enumDBType.PostgreSQL : sqlColumn &= " GENERATED ALWAYS AS IDENTITY"
                  Case enumDBType.SQL_Server : sqlColumn &= $" IDENTITY({dcColumn.AutoIncrementSeed},{dcColumn.AutoIncrementStep})"
                  ' ODBC has no identity clause here. A trailing space lets " INT " match at the
                  ' end of the fragment, so "Id INT" becomes "Id COUNTER PRIMARY KEY". A
                  ' non-integer identity column keeps its type and only gains PRIMARY KEY.
                  Case enumDBType.ODBC : sqlColumn = (sqlColumn & " ").Replace(" INT ", " COUNTER ") & "PRIMARY KEY"
                  ' Access, DBase, Excel, Text, CSV and MySQL reach this branch. The outer Catch
                  ' then wraps the exception as "Unable to upgrade table.".
                  Case Else : Throw New ArgumentException("Unexpected database type passed to SQLGetFieldList")
               End Select
            Else
               If Not dcColumn.AllowDBNull Then sqlColumn &= " NOT NULL"
            End If

            If dcColumn.Unique Then sqlColumn &= " UNIQUE"
            Ary.Add(sqlColumn)
         Next
         Return Ary
      Catch ex As Exception
         LastException = ex
         Throw New DbSqlException("Unable to upgrade table.", ex)
      End Try
   End Function

#End Region

#Region "SQL Formatting Section"

   ''' <summary>
   ''' Return the provided tablename with appropriate brackets applied or name validated.
   ''' </summary>
   ''' <param name="TableName"></param>
   ''' <returns></returns>
   Public Function SQLGetValidTableName(ByVal TableName As String) As String
      ' Temporary table names pass through untouched. Every other name goes through
      ' GetValidObjectName, and its result then has all apostrophes removed.
      If TableName.StartsWith(TempDBName, StringComparison.OrdinalIgnoreCase) Then Return TableName
      Return GetValidObjectName(TableName).Replace("'", "")
   End Function

   ''' <summary>
   ''' Call with the True-False value of the field to obtain the appropriate SQL statement. Provided values may be either a string or boolean,
   ''' with string values set to either "True" or something else; Boolean values are converted as is. Null values produce a "NULL" result.
   ''' </summary>
   ''' <param name="True_False"></param>
   ''' <returns></returns>
   Public Function SQLLogical(ByVal True_False As Object) As String
      ' Nothing and DBNull map to NULL before any parsing is tried.
      If True_False Is Nothing OrElse IsDBNull(True_False) Then Return "NULL"
      Dim rVal As Boolean = False
      ' The value is converted to a string for TryParse, so a Boolean True or the text "true" (in
      ' any case) gives True. Anything unparseable, such as "yes" or 1, leaves rVal False.
      Boolean.TryParse(True_False, rVal)
      Select Case dbType
         Case enumDBType.SQL_Server, enumDBType.Oracle, enumDBType.ODBC, enumDBType.SQLite, enumDBType.DBase, enumDBType.Excel, enumDBType.Text, enumDBType.CSV
            Return IIf(rVal, "1", "0")
         Case enumDBType.PostgreSQL
            Return IIf(rVal, "TRUE", "FALSE")
         Case enumDBType.Access
            ' Access receives the bare words True or False, without quotes.
            Return rVal.ToString
         Case Else
            ' MySQL falls here and receives a quoted string literal.
            Return IIf(rVal, "'True'", "'False'")
      End Select
   End Function

   ''' <summary>
   ''' Makes a query return no rows by adding the always-false predicate 'A'='B'. It goes after the
   ''' last "WHERE " or "WHERE"+CR; failing that, before every GROUP BY, ORDER BY (only when "OVER"
   ''' is absent) or " LIMIT "; otherwise it is appended. Example: "SELECT * FROM T WHERE X=1"
   ''' becomes "SELECT * FROM T WHERE 'A'='B' AND (X=1)".
   ''' </summary>
   Private Function SQLNullString(ByVal SqlString As String) As String
      If SqlString.ToUpper.Contains("WHERE ") Then
         ' LastIndexOf picks the last WHERE, which may sit inside a subquery. SQLWhereEnd then
         ' stops at that subquery's closing parenthesis.
         Dim Index As Integer = SqlString.ToUpper.LastIndexOf("WHERE ")
         ' The closing parenthesis is inserted first, at the later position, so the insert at
         ' Index + 6 does not shift it. For "SELECT * FROM T WHERE X=1 ORDER BY Y", the ")" lands
         ' before " ORDER BY", giving "WHERE 'A'='B' AND (X=1) ORDER BY Y".
         SqlString = SqlString.Insert(SQLWhereEnd(SqlString, Index + 6), ")").Insert(Index + 6, "'A'='B' AND (")
      ElseIf SqlString.ToUpper.Contains("WHERE" & vbCr) Then
         Dim Index As Integer = SqlString.ToUpper.LastIndexOf("WHERE" & vbCr)
         ' This branch covers WHERE followed directly by a carriage return. The offset is 5
         ' instead of 6, and the inserted text starts with a space so it does not fuse with
         ' "WHERE".
         SqlString = SqlString.Insert(SQLWhereEnd(SqlString, Index + 5), ")").Insert(Index + 5, " 'A'='B' AND (")
      ElseIf SqlString.ToUpper.Contains("GROUP BY ") Then
         SqlString = Regex.Replace(SqlString, "GROUP BY ", " WHERE 'A'='B' GROUP BY ", RegexOptions.IgnoreCase)
      ElseIf SqlString.ToUpper.Contains("ORDER BY ") AndAlso Not SqlString.ToUpper.Contains("OVER") Then
         SqlString = Regex.Replace(SqlString, "ORDER BY ", " WHERE 'A'='B' ORDER BY ", RegexOptions.IgnoreCase)
      ElseIf SqlString.ToUpper.Contains(" LIMIT ") Then
         SqlString = Regex.Replace(SqlString, " LIMIT ", " WHERE 'A'='B' LIMIT ", RegexOptions.IgnoreCase)
      Else
         SqlString &= " WHERE 'A'='B'"
      End If
      Return SqlString
   End Function

   ''' <summary>
   ''' Returns the index where a WHERE condition ends, scanning from StartIndex. Text inside quotes
   ''' is ignored, and each doubled apostrophe toggles twice, so the quote state is left unchanged.
   ''' The scan ends at the first unmatched ")", for example the end of a subquery, or at a depth-0
   ''' whitespace run followed by GROUP BY, ORDER BY, LIMIT, UNION, EXCEPT or INTERSECT.
   ''' </summary>
   Private Shared Function SQLWhereEnd(ByVal SqlString As String, ByVal StartIndex As Integer) As Integer
      Dim Depth As Integer = 0
      Dim InQuote As Boolean = False
      For i As Integer = StartIndex To SqlString.Length - 1
         If SqlString(i) = "'"c Then InQuote = Not InQuote
         If InQuote Then Continue For
         If SqlString(i) = "("c Then Depth += 1
         If SqlString(i) = ")"c Then
            ' At depth 0, a closing parenthesis belongs to an enclosing expression. In "(SELECT *
            ' FROM T WHERE X=1) Q", the condition ends just before it.
            If Depth = 0 Then Return i
            Depth -= 1
         End If
         If Depth = 0 AndAlso Regex.IsMatch(SqlString.Substring(i), "^\s+(GROUP BY|ORDER BY|LIMIT|UNION|EXCEPT|INTERSECT)\s", RegexOptions.IgnoreCase) Then Return i
      Next
      ' If no terminator is found, the end is the trimmed length. Trailing whitespace and
      ' semicolons are excluded, so in "X=1;" the inserted ")" goes before the ";".
      Return SqlString.TrimEnd().TrimEnd(";"c).Length
   End Function

   ''' <summary>
   ''' Returns a string representation of the supplied field containing numeric data with number of decimal points set to NumDecimals.
   ''' </summary>
   ''' <param name="NumericFieldName"></param>
   ''' <param name="NumDecimals"></param>
   ''' <returns></returns>
   Public Function SQLNumberFormat(ByVal NumericFieldName As String, ByVal NumDecimals As Integer) As String
      ' Wraps a field expression so it returns text with NumDecimals places. With NumDecimals = 2,
      ' Access gives FORMAT(F,'#.00'), Oracle gives TRIM(TO_CHAR(F,'9999999999.99')), SQLite gives
      ' ROUND(F,2) and SQL Server gives CAST(CAST(F AS DECIMAL(20,2)) AS VARCHAR).
      Select Case dbType
         Case enumDBType.Access, enumDBType.ODBC, enumDBType.DBase, enumDBType.Excel, enumDBType.Text, enumDBType.CSV
            Return String.Format("FORMAT({0},'#.{1}')", NumericFieldName, "0".PadRight(NumDecimals, "0"c))
         Case enumDBType.SQLite
            Return String.Format("ROUND({0},{1})", NumericFieldName, NumDecimals)
         Case enumDBType.Oracle
            ' TRIM removes the blank that Oracle's TO_CHAR reserves for the sign of a positive
            ' number.
            Return String.Format("TRIM(TO_CHAR({0},'9999999999.{1}'))", NumericFieldName, "9".PadRight(NumDecimals, "9"c))
         Case enumDBType.PostgreSQL
            Return String.Format("CAST(CAST({0} AS DECIMAL(20,{1})) AS CHAR)", NumericFieldName, NumDecimals)
         Case enumDBType.SQL_Server
            Return String.Format("CAST(CAST({0} AS DECIMAL(20,{1})) AS VARCHAR)", NumericFieldName, NumDecimals)
         Case Else
            ' MySQL and any other unlisted type get the field expression back without formatting.
            Return NumericFieldName
      End Select
   End Function

   ''' <summary>
   ''' Obtains the legal SQL-server formatted string for returning the provided numeric data type; NULL and NaN value results in NULL.
   ''' </summary>
   ''' <param name="Value">Value to be converted.</param>
   ''' <returns></returns>
   Public Function SQLNumeric(ByVal Value As Object) As String
      ' The Single test runs first. CSng turns a value below the Single range into negative
      ' infinity, so every value at or below Single.MinValue becomes NULL. A NaN fails that
      ' comparison and is then caught by IsNaN. A string that cannot be converted raises
      ' InvalidCastException.
      If Value Is Nothing OrElse IsDBNull(Value) OrElse CSng(Value) <= Single.MinValue OrElse Double.IsNaN(CDbl(Value)) Then
         Return "NULL"
      Else
         ' Invariant culture keeps "." as the decimal separator, so 1.5 is written as 1.5 even
         ' under a locale that uses a comma.
         Return CDbl(Value).ToString(Globalization.CultureInfo.InvariantCulture)
      End If
   End Function

   ''' <summary>
   ''' Get the DB-specific expression used to return a record id for the current database type. For SQLite, the string "row_number() over ()" may be used
   ''' when building UPDATE sql requests but otherwise should be aliased with some other valid identifier.
   ''' </summary>
   ''' <returns></returns>
   Public Function SQLRecordID() As String
      Select Case dbType
         ' ROW_NUMBER requires an ORDER BY here. Ordering by the constant (SELECT 0) satisfies
         ' that without imposing any row order.
         Case enumDBType.SQL_Server : Return "ROW_NUMBER() OVER (ORDER BY (SELECT 0))"
         Case enumDBType.Oracle : Return "ROWNUM"
         Case enumDBType.PostgreSQL : Return "ROW_NUMBER() OVER (ORDER BY (SELECT 0))"
         Case enumDBType.SQLite : Return "ROW_NUMBER() OVER ()"
         ' Access, ODBC, file-based types and MySQL have no record-id expression here and raise
         ' this exception.
         Case Else : Throw New ApplicationException("Invalid provider type passed to RecordID routine.")
      End Select
   End Function

   ''' <summary>
   ''' Formats the provided value for use with SQL as a text string. Double single-quotes are replaced as required.
   ''' </summary>
   ''' <param name="Text"></param>
   ''' <returns></returns>
   Public Function SQLTextString(ByVal Text As Object) As String
      ' Empty strings are treated like Nothing and DBNull and give NULL, not ''. Embedded
      ' apostrophes are doubled, so O'Brien becomes 'O''Brien'.
      If Text Is Nothing OrElse IsDBNull(Text) OrElse (TypeOf (Text) Is String AndAlso String.IsNullOrEmpty(Text)) Then Return "NULL"
      Return String.Format("'{0}'", CStr(Text).Replace("'", "''"))
   End Function

   ''' <summary>
   ''' Formats just the initial X characters of the value for use with SQL as a text string. Double single-quotes are replaced as required.
   ''' </summary>
   ''' <param name="Text"></param>
   ''' <returns></returns>
   Public Function SQLTextString(ByVal Text As Object, ByVal MaxLength As Integer) As String
      If Text Is Nothing OrElse IsDBNull(Text) OrElse (TypeOf (Text) Is String AndAlso String.IsNullOrEmpty(Text)) Then Return "NULL"
      ' Truncation happens before apostrophes are doubled, so ("O'Brien", 3) gives 'O''B'. The
      ' returned literal can therefore be longer than MaxLength plus the two quotes.
      Return String.Format("'{0}'", Left(CStr(Text), MaxLength).Replace("'", "''"))
   End Function

   ''' <summary>
   ''' Returns the name of the SqlString UCASE function for the current DatabaseType.
   ''' </summary>
   ''' <returns></returns>
   Public Function SQLUCase() As String
      Select Case DatabaseType
         Case enumDBType.Access, enumDBType.ODBC, enumDBType.DBase, enumDBType.Excel, enumDBType.Text, enumDBType.CSV
            Return "UCASE"
         Case Else
            Return "UPPER"
      End Select
   End Function

   Public Function SQLUCase(ByVal FieldName As String) As String
      ' Wraps the field in the dialect's upper-case function, for example UPPER(Name), or
      ' UCASE(Name) for Access.
      Return String.Format("{0}({1})", SQLUCase(), FieldName)
   End Function

#End Region

#Region "Programming convenience routines"

   ''' <summary>
   ''' Stops the caller's stopwatch, so the stopwatch can no longer be used for timing unless
   ''' restarted. CallerName is filled in automatically with the calling member's name. The message
   ''' is written only in DEBUG builds.
   ''' </summary>
   Public Shared Sub DebugTime(ByVal Text As String, ByVal sw As Stopwatch, <CallerMemberName> Optional CallerName As String = Nothing)
      sw.Stop()
      Dim Time As Double = sw.Elapsed.TotalSeconds
#If DEBUG Then
      Debug.WriteLine(String.Format("{0}: [{1} sec] {2}", CallerName, Time, Text))
#End If
   End Sub

#End Region

#Region "Table access methods"

   ''' <summary>
   ''' Create a connection and execute the non-query request, returning a negative value in the event an exception is handled; otherwise, return the number of affected rows as processed by the database.
   ''' </summary>
   ''' <param name="SqlString"></param>
   ''' <returns></returns>
   <DebuggerStepThrough()>
   Public Function ExecuteNonQuery(SqlString As String) As Integer
      Return ExecuteNonQuery(SqlString, Nothing, -1)
   End Function

   ''' <summary>
   ''' Returns the provider's affected-row count, or -2 after any failure, with the exception kept
   ''' in LastException. A connection is created and opened only when no transaction is given, and
   ''' only that connection is closed in Finally. A transaction's connection stays open for the
   ''' caller.
   ''' </summary>
   Public Function ExecuteNonQuery(ByVal SqlString As String, ByVal Trans As DbTransaction, Optional TimeoutOverride As Integer = -1) As Integer
      Dim Conn As DbConnection = Nothing
      Try
         Dim sw As New Stopwatch : sw.Start()
         Dim nRecs As Integer = -1
         If Trans Is Nothing Then
            Conn = CreateConnection()
            Conn.Open()
         Else
            Conn = Trans.Connection
         End If
         Using dbCMD As DbCommand = Conn.CreateCommand()
            With dbCMD
               .Transaction = Trans
               .CommandText = SqlString
               ' -1 means use the instance's CommandTimeout. A positive
               ' ApplicationSettings.TimeoutOverride on the next line replaces either value.
               .CommandTimeout = IIf(TimeoutOverride = -1, Me.CommandTimeout, TimeoutOverride)
               If ApplicationSettings.TimeoutOverride > 0 Then .CommandTimeout = ApplicationSettings.TimeoutOverride
            End With
            Try
               nRecs = dbCMD.ExecuteNonQuery
            Catch ex As Exception
               LastException = ex
               ' This Return still passes through the outer Finally, so a connection opened here
               ' is closed even on failure.
               Return -2
            End Try
            ' The check is on upper-cased text, so "create view" in any case clears the cached
            ' view schema.
            If SqlString.ToUpper.StartsWith("CREATE VIEW") Then Schema_Views = Nothing
            DebugTime(SqlString, sw)
         End Using
         Return nRecs
      Catch ex As Exception
         LastException = ex
         Return -2
      Finally
         If Trans Is Nothing AndAlso Conn IsNot Nothing Then
            Conn.Close()
            Conn.Dispose()
         End If
      End Try
   End Function

   ''' <summary>
   ''' Read records into a collection from the database using a temporary connection.
   ''' </summary>
   ''' <param name="SqlString"></param>
   ''' <returns></returns>
   Public Overridable Function GetRecordList(ByVal SqlString As String) As List(Of Object())
      ' Every element is an Object array. A failed query gives Nothing from ExecuteReader, which
      ' ends the loop at once, so errors give an empty list instead of an exception.
      Dim rList As New List(Of Object())
      Using Conn As DbConnection = CreateConnection()
         Conn.Open()
         Using RS As DbDataReader = ExecuteReader(SqlString, Conn)
            Do Until RS Is Nothing OrElse Not RS.HasRows OrElse Not RS.Read
               ' VB array bounds are inclusive, so each array holds FieldCount + 1 slots.
               ' GetValues fills the first FieldCount, and the last slot stays Nothing.
               Dim oAry(RS.FieldCount) As Object 'Allow room for counter field
               RS.GetValues(oAry)
               rList.Add(oAry)
            Loop
         End Using
      End Using
      Return rList
   End Function

   ''' <summary>
   ''' Opens a data reader for the supplied SqlString on the provided connection; returns Nothing if an error occurs.
   ''' When querying data, the optional TimeoutOverride parameter may also be set to override the default command timeout.
   '''  </summary>
   Public Overridable Function ExecuteReader(ByVal SqlString As String, ByVal Conn As DbConnection) As DbDataReader
      Return ExecuteReader(SqlString, Conn, Nothing, -1)
   End Function

   ''' <summary>
   ''' Returns Nothing on failure without setting LastException. The reader depends on Conn, so the
   ''' caller must keep that connection open while reading and must dispose the reader. The logged
   ''' time covers only opening the reader, not reading the rows.
   ''' </summary>
   Public Overridable Function ExecuteReader(ByVal SqlString As String, ByVal Conn As DbConnection, ByVal Trans As DbTransaction, ByVal TimeoutOverride As Integer) As DbDataReader
      Dim sw As New Stopwatch : sw.Start() : Dim Results As DbDataReader = Nothing
      Using dbCMD As DbCommand = Conn.CreateCommand()
         With dbCMD
            .Transaction = Trans
            .CommandText = SqlString
            .CommandTimeout = IIf(TimeoutOverride = -1, Me.CommandTimeout, TimeoutOverride)
            If ApplicationSettings.TimeoutOverride > 0 Then .CommandTimeout = ApplicationSettings.TimeoutOverride
         End With
         Try
            Results = dbCMD.ExecuteReader()
         Catch ex As Exception
            Return Nothing
         End Try
         DebugTime(SqlString, sw)
      End Using
      Return Results
   End Function

   ''' <summary>
   ''' Execute the supplied SqlString on the provided connection and return the first column of the first row.
   ''' </summary>
   ''' <param name="SqlString"></param>
   ''' <param name="conn"></param>
   ''' <returns></returns>
   <DebuggerStepThrough()>
   Public Function ExecuteScalar(ByVal SqlString As String, ByVal conn As DbConnection) As Object
      Return ExecuteScalar(SqlString, conn, -1)
   End Function

   <DebuggerStepThrough()>
   Public Function ExecuteScalar(ByVal SqlString As String) As Object
      Using conn As DbConnection = CreateConnection()
         conn.Open()
         Return ExecuteScalar(SqlString, conn, -1)
      End Using
   End Function

   <DebuggerStepThrough()>
   Public Function ExecuteScalar(ByVal SqlString As String, ByVal TimeoutOverride As Integer) As Object
      Using conn As DbConnection = CreateConnection()
         conn.Open()
         Return ExecuteScalar(SqlString, conn, TimeoutOverride)
      End Using
   End Function

   ''' <summary>
   ''' Execute the supplied SqlString within the provided transaction and return the first column of the first row.
   ''' </summary>
   ''' <param name="SqlString"></param>
   ''' <param name="Trans"></param>
   ''' <returns></returns>
   <DebuggerStepThrough()>
   Public Function ExecuteScalar(ByVal SqlString As String, ByVal Trans As DbTransaction) As Object
      Return ExecuteScalar(SqlString, Trans, -1)
   End Function

   ''' <summary>
   ''' Runs on the supplied open connection with no transaction assigned. Exceptions are not caught
   ''' and reach the caller. The debug log includes the scalar result.
   ''' </summary>
   Public Function ExecuteScalar(ByVal SqlString As String, ByVal conn As DbConnection, ByVal TimeoutOverride As Integer) As Object
      Dim sw As New Stopwatch
      sw.Start()
      Dim Result As Object = Nothing
      Using DBCmd As DbCommand = conn.CreateCommand()
         With DBCmd
            .CommandText = SqlString
            .CommandTimeout = IIf(TimeoutOverride = -1, Me.CommandTimeout, TimeoutOverride)
            If ApplicationSettings.TimeoutOverride > 0 Then .CommandTimeout = ApplicationSettings.TimeoutOverride
         End With
         Result = DBCmd.ExecuteScalar()
         DebugTime(String.Format("{0} --> {1}", SqlString, Result), sw)
      End Using
      Return Result
   End Function

   <DebuggerStepThrough()>
   Public Function ExecuteScalar(ByVal SqlString As String, ByVal Trans As DbTransaction, ByVal TimeoutOverride As Integer) As Object
      Dim sw As New Stopwatch
      sw.Start()
      Dim Result As Object = Nothing
      Using DBCmd As DbCommand = Trans.Connection.CreateCommand()
         With DBCmd
            .Transaction = Trans
            .CommandText = SqlString
            .CommandTimeout = IIf(TimeoutOverride = -1, Me.CommandTimeout, TimeoutOverride)
            If ApplicationSettings.TimeoutOverride > 0 Then .CommandTimeout = ApplicationSettings.TimeoutOverride
         End With
         Result = DBCmd.ExecuteScalar()
         DebugTime(String.Format("{0} --> {1}", SqlString, Result), sw)
      End Using
      Return Result
   End Function

   ''' <summary>
   ''' Attempts (unsuccessfully, unfortunately) to confirm whether the supplied SQL String is valid for the present database.
   ''' </summary>
   ''' <param name="SqlString"></param>
   ''' <returns></returns>
   Public Function IsSqlValid(ByVal SqlString As String) As Boolean
      ' Statements beginning with CREATE, ALTER, DROP or INSERT count as valid without being run.
      ' Any other statement is actually executed after SQLNullString adds 'A'='B', so "UPDATE T
      ' SET X=1" runs as "UPDATE T SET X=1 WHERE 'A'='B'" and changes no rows.
      If (SqlString.StartsWith("CREATE", StringComparison.OrdinalIgnoreCase) = True) Or (SqlString.StartsWith("ALTER", StringComparison.OrdinalIgnoreCase) = True) Or (SqlString.StartsWith("DROP", StringComparison.OrdinalIgnoreCase) = True) Or (SqlString.StartsWith("INSERT", StringComparison.OrdinalIgnoreCase) = True) Then Return True
      Try
         ' A blank string is rejected before execution. ExecuteNonQuery reports failure as -2, and
         ' any other count, including -1, counts as valid.
         If SqlString.Trim = "" OrElse ExecuteNonQuery(SQLNullString(SqlString)) = -2 Then
            Return False
         Else
            Return True
         End If
      Catch ex As Exception
         Return False
      End Try
   End Function

#End Region

#Region "Testing"

   Private Sub test()
      Using Conn As DbConnection = CreateConnection()
         Conn.Open()
         Using Trans As DbTransaction = Conn.BeginTransaction
            With Conn.CreateCommand()
               .Transaction = Trans
               .CommandText = "testing"
               .CommandTimeout = CommandTimeout
               If ApplicationSettings.TimeoutOverride > 0 Then .CommandTimeout = ApplicationSettings.TimeoutOverride
               .ExecuteNonQuery()
            End With
            Trans.Commit()
         End Using
      End Using
   End Sub

#End Region

#Region "Data providers"

   ''' <summary>
   ''' On first read, looks up a registry setting named "DLL Path" plus the program's major.minor
   ''' version, defaulting to the application folder. It throws DirectoryNotFoundException if that
   ''' folder does not exist and caches the result otherwise. Assigning a value skips the lookup
   ''' entirely.
   ''' </summary>
   Public Shared Property DLLPath As String
      Get
         If _DLLPath = "" Then
            Dim StoredPath As String = GetSetting("WRDB6", "Defaults", String.Format("DLL Path {0}", My.Application.Info.Version.ToString(2)), My.Application.Info.DirectoryPath)
            If Not My.Computer.FileSystem.DirectoryExists(StoredPath) Then
               Throw New IO.DirectoryNotFoundException("The directory containing the WRDB program was not found; please make sure that WRDB is installed and run it at least one time to initialize the system so that it may be found by other applications.")
            End If
            _DLLPath = StoredPath
         End If
         Return _DLLPath
      End Get
      Set(value As String)
         _DLLPath = value
      End Set
   End Property

   ''' <summary>
   ''' Returns a new list of eleven database types on every call, and GetDataProvider accepts only
   ''' these types.
   ''' </summary>
   Public Shared Function EnumDataProviders() As List(Of enumDBType)
      Dim lstProviders As New List(Of enumDBType)
      lstProviders.AddRange({enumDBType.Access, enumDBType.CSV, enumDBType.DBase, enumDBType.Excel, enumDBType.Oracle, enumDBType.SQL_Server, enumDBType.SQLite, enumDBType.Text, enumDBType.PostgreSQL, enumDBType.ODBC, enumDBType.MySQL})
      Return lstProviders
   End Function

   Public Shared Function GetDataProvider(ByVal DatabaseType As enumDBType, Optional ByVal DataSource As String = "", Optional ByVal DatabaseName As String = "", Optional ByVal UserName As String = "", Optional ByVal Password As String = "", Optional ByVal Timeout As Integer = 30) As clsDB
      If Not EnumDataProviders.Contains(DatabaseType) Then
         ' Building this message reads DLLPath, which can itself throw DirectoryNotFoundException
         ' while the lookup is still pending.
         Throw New DbSqlException(String.Format("The requested data provider ({0}) could not be found on the requested path ({1}); please select a different provider or place the required library in the path.", DatabaseType.ToString, DLLPath.Replace("\", "\\")))
      End If
      Dim db As clsDB = Nothing
      ' Every type in EnumDataProviders has a case here, so db is never Nothing once the check
      ' above has passed.
      Select Case DatabaseType
         Case enumDBType.Access : db = New clsDBAccess
         Case enumDBType.CSV : db = New clsDBCsv
         Case enumDBType.DBase : db = New clsDBDBase
         Case enumDBType.Excel : db = New clsDBExcel
         Case enumDBType.Oracle : db = New clsDBOracle
         Case enumDBType.SQL_Server : db = New clsDBSQLServer
         Case enumDBType.Text : db = New clsDBText
         Case enumDBType.SQLite : db = New clsDBSQLite
         Case enumDBType.PostgreSQL : db = New clsDBPostgreSQL
         Case enumDBType.ODBC : db = New clsDBOdbc
         Case enumDBType.MySQL : db = New clsDBMySQL
      End Select
      ' Settings are copied in after construction, so the subclass constructors run before the
      ' type, source, credentials and timeout are known.
      db.DatabaseType = DatabaseType
      db.DataSource = DataSource
      db.DatabaseName = DatabaseName
      db.UserName = UserName
      db.Password = Password
      db.CommandTimeout = Timeout
      Return db
   End Function

#End Region

#End Region

End Class
