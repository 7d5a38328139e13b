Imports System.Collections.Concurrent
Imports System.Globalization
Imports System.Security

<CLSCompliant(True)>
Partial Public MustInherit Class clsDB
   Implements IDisposable
   ''' <summary>
   ''' error message to display when Paradox-related errors occur
   ''' </summary>
   Public Const ParadoxMessage As String =
               "An error occurred while executing a query. " &
               "This may be caused by a corrupted table; you should be able to " &
               "rebuild the table using File | File Management | Explore Database | Compact/Repair." &
               vbCr & vbCr &
               "Another possible problem could be that you are logged in as a " &
               "limited (non-Administrator) user, and the Borland Database Engine " &
               "is not properly configured. See the WRDB help topic 'Paradox Data Provider'"

   Private dbDatabaseName As String
#Region " Class-level Private fields "
#End Region
   ' To detect redundant calls

   Private WithEvents dt As DataTable


   Public Sub Dispose() Implements IDisposable.Dispose
      ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean).
      Dispose(True)
      GC.SuppressFinalize(Me)
   End Sub

#Region "Class-level Declarations"
   Private ReadOnly QuerySQL As String
#End Region
#Region "Class-level Declarations "


#End Region
#Region "Class-level Properties"
#End Region
#Region " Connection Properties "

   Private _CommandTimeout As Integer
   Public Property CommandTimeout() As Integer
      Get
         Return _CommandTimeout
      End Get
      Set(ByVal value As Integer)
         _CommandTimeout = value
      End Set
   End Property

   ''' <summary>
   ''' Name of the database being used. For example, for SQL Server and Oracle,
   ''' the name of the database. This should be set before calling Connect (or
   ''' Open). For MSDE, you must set the DataSource to the Server name
   ''' and  precede it with the machine name - for example, <c>"LAPTOP\MSDE"</c>.
   ''' </summary>
   ''' <remarks></remarks>
   ''' <value>String</value>
   Public Property DatabaseName() As String
      Get
         ' The stored name is returned only for the server databases (and ODBC). File databases get
         ' "" even after a value is set.
         Select Case dbType
             Case enumDBType.ODBC, enumDBType.SQL_Server, enumDBType.Oracle, enumDBType.PostgreSQL, enumDBType.MySQL
                Return dbDatabaseName
            Case Else
                Return ""
         End Select
      End Get

      Set(ByVal db As String)
         dbDatabaseName = db
      End Set
   End Property

   ''' <summary>
   ''' Type of database, one of enumDBType values, e.g. enumDBType.SQL_Server.
   ''' </summary>
   ''' <param name="db"></param>
   ''' <remarks>A member of enumDBType</remarks>
   Public Overridable Property DatabaseType() As enumDBType
      Get
         Return dbType
      End Get

      Set(ByVal db As enumDBType)
         dbType = db
      End Set
   End Property

   ''' <summary>
   ''' Location of the database being used. For SQL Server, it is the name
   ''' of the SQL server; for Oracle databases, it's the net service name. 
   ''' For local databases, such as MSAccess, it is the full path name.
   ''' It should be set before calling Open.
   ''' </summary>
   Private _DataSource As String
   Public Property DataSource() As String
      Get
         Return _DataSource
      End Get

      Set(ByVal db As String)
         _DataSource = db
      End Set
   End Property

   ''' <summary>
   ''' Password for the current connection (if any). Can be empty string.
   ''' Should be set before calling Connect (or Open).
   ''' </summary>
   ''' <value>String</value>
   Private _Password As String
   Public Property Password() As String
      Get
         Return _Password
      End Get
      Set(ByVal value As String)
         _Password = value
      End Set
   End Property

   ''' <summary>
   ''' User Name for the current connection (if any). Can be empty string.
   ''' Should be set before calling Connect (or Open).
   ''' </summary>
   ''' <value>String</value>
   Private _UserName As String
   Public Property UserName() As String
      Get
         Return _UserName
      End Get
      Set(ByVal value As String)
         _UserName = value
      End Set
   End Property

#End Region
   ''' <summary>
   ''' Used to set schema columns to nothing so that a fresh call
   ''' to the database is made to obtain columns
   ''' </summary>
   Public Sub ResetSchema()

      ' Clearing the cached tables makes the next schema lookup query the database again.
      Schema_Columns = Nothing
      Schema_IndexColumns = Nothing
      Schema_Indexes = Nothing
      Schema_Tables = Nothing
      Schema_Views = Nothing
      Schema_ReservedWords = Nothing

   End Sub

#Region "SQL Syntax Specific Code"
   ''' <summary>
   ''' add " OFFSET 0 ROWS FETCH NEXT 999999999 ROWS ONLY" to 
   ''' the query for SQL Server, Oracle and ODBC.
   ''' </summary>
   ''' <param name="sql"></param>
   ''' <returns></returns>
   ''' <remarks></remarks>
   Public Function SQLAddLimitOffset(ByVal sql As String) As String
      Select Case DatabaseType
          Case enumDBType.SQL_Server, enumDBType.Oracle, enumDBType.ODBC
            ' In SQL Server, OFFSET ... FETCH is only valid after an ORDER BY, so the query passed
            ' in must already end with one. Other types are returned unchanged.
            sql &= " OFFSET 0 ROWS FETCH NEXT 999999999 ROWS ONLY"
      End Select
      Return sql
   End Function
   Public Function SQLAvgRound(ByVal FieldName As String) As String
      Select Case dbType
          Case enumDBType.PostgreSQL
            ' PostgreSQL's two-argument ROUND takes only NUMERIC, and AVG of a floating column
            ' returns double precision, hence the cast.
            Return String.Format("ROUND(CAST(AVG({0}) AS NUMERIC),8)", FieldName)
         Case Else
            Return String.Format("ROUND(AVG({0}),8)", FieldName)
      End Select
   End Function

   Public Function SQLSelectTop(ByVal SQLString As String, ByVal MaxRecords As Integer) As String
      ' Zero or a negative count means no limit, and the SQL is returned unchanged. Otherwise the
      ' query is wrapped as derived table Dta: 10 on PostgreSQL gives SELECT Dta.* FROM (query)
      ' Dta LIMIT 10.
      If MaxRecords <= 0 Then
         Return SQLString
      Else
         Select Case DatabaseType
             Case enumDBType.PostgreSQL, enumDBType.SQLite
               Return String.Format("SELECT Dta.* FROM ({0}) Dta LIMIT {1}", SQLString, MaxRecords)
            Case enumDBType.Oracle
               Return String.Format("SELECT Dta.* FROM ({0}) Dta WHERE ROWNUM<={1}", SQLString, MaxRecords)
            Case Else
               Return String.Format("SELECT TOP {0} Dta.* FROM ({1}) Dta", MaxRecords, SQLString)
         End Select
      End If
   End Function

   Public Function SQLLiteral(ByVal Literal As String) As String
      Select Case DatabaseType
         Case enumDBType.Oracle
            ' Quotes are doubled first, so it's becomes 'it''s'. Nothing yields the empty literal
            ' ''.
            Return String.Format("TO_CHAR('{0}')", DoubleQuotes(Literal))
         Case Else
            Return String.Format("'{0}'", DoubleQuotes(Literal))
      End Select
   End Function

   ''' <summary>
   ''' Doubles embedded single quotes so the text can be placed inside a SQL string literal
   ''' </summary>
   Private Shared Function DoubleQuotes(ByVal Text As String) As String
      If Text Is Nothing Then Return ""
      Return Text.Replace("'", "''")
   End Function

   Public Function SQLIsSelectTop(ByVal SQLString As String) As Boolean
      Select Case DatabaseType
         Case enumDBType.PostgreSQL, enumDBType.SQLite
            ' Plain substring test on the upper-cased text, so it also fires on a LIMIT or TOP
            ' anywhere in the query, including subqueries.
            Return SQLString.ToUpper.Contains(" LIMIT ")
         Case enumDBType.Oracle
            Return SQLString.ToUpper.Contains(" WHERE ROWNUM")
         Case Else
            Return SQLString.ToUpper.Contains("SELECT TOP ")
      End Select
   End Function

   ''' <summary>
   ''' Use SQLCase to generate a CASE WHEN...THEN...END statement
   ''' </summary>
   ''' <param name="whenthenclauses"></param>
   ''' <returns>CASE WHEN...THEN...[WHEN...THEN]...[ELSE...]END</returns>
   Public Function SQLCase(ByVal ParamArray whenthenclauses() As String) As String
      Dim UseSwitch As Boolean = False
      Select Case DatabaseType
         ' These sources have no CASE expression, so the SWITCH function is used instead.
         Case enumDBType.Access, enumDBType.DBase, enumDBType.Excel, enumDBType.Text, enumDBType.CSV
            UseSwitch = True
      End Select

      Dim sRtn As String = ""
      ' Arguments are read as WHEN/THEN pairs. ("a=1", "'x'", "'y'") gives CASE WHEN a=1 THEN 'x'
      ' ELSE 'y' END, or SWITCH ( a=1, 'x', True, 'y' ) for Access and the file sources. At least
      ' one pair must be passed, otherwise no CASE or SWITCH opening is written.
      For i As Integer = 0 To whenthenclauses.Length - 2 Step 2
         If UseSwitch Then
            If i = 0 Then sRtn = "SWITCH ( " Else sRtn &= ", "
            sRtn &= whenthenclauses(i) & ", " & whenthenclauses(i + 1)
         Else
            If i = 0 Then sRtn = "CASE"
            sRtn &= " WHEN " & whenthenclauses(i) & " THEN " & whenthenclauses(i + 1)
         End If
      Next
      ' An odd count makes the last argument the default. SWITCH has no ELSE, so a final True
      ' condition stands in for it.
      If whenthenclauses.Length Mod 2 <> 0 Then
         If UseSwitch Then
            sRtn &= ", True, " & whenthenclauses(whenthenclauses.Length - 1)
         Else
            sRtn &= " ELSE " & whenthenclauses(whenthenclauses.Length - 1)
         End If
      End If
      If UseSwitch Then
         sRtn &= " )"
      Else
         sRtn &= " END"
      End If
      Return sRtn
   End Function

   ''' <summary>
   ''' Left Characters of string field (as a character field) of length characters.
   ''' Output is cast as character field of length.
   ''' </summary>
   ''' <param name="FieldName"></param>
   ''' <param name="Length"></param>
   ''' <returns></returns>
   ''' <remarks></remarks>
   Public Function SQLLeft(ByVal FieldName As String, ByVal Length As Integer) As String
      Select Case dbType
         Case enumDBType.SQLite
            ' SQLite ignores the length in a VARCHAR(n) cast, so SUBSTR is used to actually cut
            ' the text to Length characters.
            Return String.Format("SUBSTR({0}, 1, {1})", FieldName, Length)
         Case Else
            Return SQLCastAs(FieldName, enumCastType.String_, Length)
      End Select
   End Function

   ''' <summary>
   ''' Function builds a SQL CAST statement for the specified field and type
   ''' </summary>
   ''' <param name="FieldName">String field name</param>
   ''' <param name="CastType" >If CastType = enumCastType.String_ then you can
   ''' specify a Length (> 0) to limit the size of the string. If no length is specified,
   ''' the default length for the dbType selected is used.</param>
   ''' <param name="Length"  >If Length >= 0 then CAST(x as varchar(Length)) or 
   ''' CAST(x as nvarchar(Length))is used.</param>
   ''' <returns></returns>
   ''' <remarks></remarks>
   Public Function SQLCastAs(ByVal FieldName As String, ByVal CastType As enumCastType, Optional ByVal Length As Integer = -1) As String
      Dim CastAs As String = ""
      Select Case CastType
         Case enumCastType.String_
            Select Case dbType
               Case enumDBType.Access
                  ' Access has no CAST. The IIF wrapper also turns NULL into '' here (and into
                  ' 0.0, 0 or FALSE for the other types), whereas CAST in the other dialects keeps
                  ' NULL. The Access branches return early, so Length is not applied.
                  Return String.Format("IIF(ISNULL({0}),'',CSTR({1}))", FieldName, FieldName)
               Case enumDBType.Oracle
                  CastAs = "NVARCHAR2"
               Case enumDBType.ODBC
                  ' For ODBC, lengths above 255 switch to NVARCHAR; 255 or less stays VARCHAR.
                  CastAs = IIf(Length > 255, "NVARCHAR", "VARCHAR")
               Case Else
                  CastAs = "VARCHAR"
            End Select
            ' The size suffix is added for any Length of 0 or more, and the default -1 leaves the
            ' database default. Length 50 gives CAST(x AS VARCHAR(50)), or NVARCHAR2(50) on
            ' Oracle.
            If Length >= 0 Then
               CastAs &= String.Format("({0})", Length)
            End If
         Case enumCastType.DateTime
            Select Case dbType
               Case enumDBType.Access
                  Return String.Format("IIF(ISNULL({0}),'',CDATE({1}))", FieldName, FieldName)
               Case enumDBType.PostgreSQL, enumDBType.DBase
                  CastAs = "TIMESTAMP"
               Case enumDBType.Oracle
                  CastAs = "DATE"
               Case enumDBType.SQLite
                  ' SQLite has no date type (a CAST to DATETIME gives a number): its DATETIME function gives the date's text
                  Return String.Format("DATETIME({0})", FieldName)
               Case Else
                  CastAs = "DATETIME"
            End Select
         Case enumCastType.Number
            Select Case dbType
               Case enumDBType.Access
                  Return String.Format("IIF(ISNULL({0}),0.0,CSNG({1}))", FieldName, FieldName)
               Case enumDBType.Excel, enumDBType.DBase, enumDBType.Text, enumDBType.CSV
                  CastAs = "SINGLE"
               Case enumDBType.Oracle
                  CastAs = "BINARY_DOUBLE"
               Case Else
                  CastAs = "FLOAT"
            End Select
         Case enumCastType.Integer_
            Select Case dbType
               Case enumDBType.Access
                  Return String.Format("IIF(ISNULL({0}),0,CINT({1}))", FieldName, FieldName)
               Case enumDBType.Oracle
                  CastAs = "NUMBER(8)"
               Case enumDBType.PostgreSQL, enumDBType.SQLite
                  CastAs = "INTEGER"
               Case Else
                  CastAs = "INT"
            End Select
         Case enumCastType.Boolean_
            Select Case dbType
               Case enumDBType.Access
                  Return String.Format("IIF(ISNULL({0}),FALSE,CBOOL({1}))", FieldName, FieldName)
               Case enumDBType.SQL_Server, enumDBType.ODBC, enumDBType.Excel, enumDBType.DBase, enumDBType.Text, enumDBType.CSV
                  CastAs = "BIT"
               Case enumDBType.Oracle
                  CastAs = "NUMBER(1)"
               Case enumDBType.PostgreSQL
                  CastAs = "BOOLEAN"
               Case Else
                  CastAs = "BOOL"
            End Select
      End Select

      Return String.Format("CAST({0} AS {1})", FieldName, CastAs)
   End Function
   ''' <summary>
   ''' Gets .NET type corresponding to specified database type.
   ''' </summary>
   Public Function SQLGetType(sqlType As String) As Type
      ' Case-insensitive match on bare type names such as those SQLCastAs emits. A name carrying a
      ' size, such as VARCHAR(50), is not matched and throws ArgumentException; the exact text
      ' DECIMAL(12,4) is the only sized name accepted. A Nothing argument throws before the match.
      Select Case sqlType.ToUpper
         Case "NVARCHAR", "VARCHAR2", "VARCHAR", "NVARCHAR2"
            Return GetType(String)
         Case "TIMESTAMP", "DATE", "DATETIME"
            Return GetType(DateTime)
         Case "SINGLE", "BINARY_DOUBLE", "DECIMAL(12,4)", "DOUBLE", "FLOAT"
            Return GetType(Double)
         Case "NUMBER(8)", "INTEGER", "INT", "TINYINT"
            Return GetType(Integer)
         ' SMALLINT maps to Boolean, not Integer.
         Case "BIT", "SMALLINT", "NUMBER(1)", "BOOLEAN", "BOOL"
            Return GetType(Boolean)
         Case "LONGBINARY", "VARBINARY", "BLOB", "IMAGE"
            Return GetType(Byte())
         Case Else
            Throw New ArgumentException(String.Format("SQL Type not recognized: {0}", sqlType.ToUpper))
      End Select

   End Function
   Public Function SQLComment(Comment As String) As String
      Select Case DatabaseType
         Case enumDBType.Access
            ' Access SQL has no comment syntax, so the comment is dropped rather than sent.
            Return ""
         Case Else
            Return String.Format("/*{0}*/", Comment)
      End Select
   End Function
   ''' <summary>
   ''' Use SQLConcat to concatenate two or more string data fields
   ''' </summary>
   ''' <returns>String, One of "&amp;", "+" or "||" for Access and file-based sources,
   ''' Microsoft SQL Server or Oracle/PostgreSQL/SQLite
   ''' </returns>
   Public Function SQLConcat() As String
      Select Case dbType
         Case enumDBType.Access, enumDBType.ODBC, enumDBType.DBase, enumDBType.Excel, enumDBType.Text, enumDBType.CSV
            Return "&"
         Case enumDBType.SQL_Server
            Return "+"
         Case enumDBType.Oracle, enumDBType.PostgreSQL, enumDBType.SQLite
            Return "||"
         Case Else
            ' Types not listed get an empty string, which leaves no operator between operands.
            Return ""
      End Select
   End Function

   ''' <summary>
   ''' Create a view with the specified name and which takes it schema (column names)
   ''' from the specified DataTable
   ''' </summary>
   ''' <param name="TableName">Name of view</param>
   ''' <param name="dtTemplate">DataTable containing desired columns.
   ''' You can pass a DataTable object that results from another data source
   ''' such as reading a CSV file.</param>
   ''' <returns></returns>
   ''' <remarks></remarks>
   Public Function SQLCreateNullView(ByVal TableName As String, ByVal dtTemplate As DataTable) As String
      Dim sRtn As String = String.Format("CREATE VIEW [{0}] AS SELECT ", TableName)
      For Each col As DataColumn In dtTemplate.Columns
         sRtn &= String.Format("NULL AS [{0}], ", col.ColumnName)
      Next
      ' Removes the trailing ", " after the last column. WHERE 1=2 keeps the view empty, so only
      ' its column names matter. Columns A and B give CREATE VIEW [T] AS SELECT NULL AS [A], NULL
      ' AS [B] WHERE 1=2. dtTemplate needs at least one column.
      sRtn = sRtn.Substring(0, sRtn.Length - 2) & " WHERE 1=2"
      Return sRtn
   End Function
   ''' <summary>
   ''' Build a CREATE TABLE SQL String with the specified name and 
   ''' which takes it schema from the specified DataTable
   ''' </summary>
   ''' <param name="TableName">Name of the table to create</param>
   ''' <param name="dtTemplate">DataTable object corresponding to the
   ''' table. You can pass a DataTable object that results from another
   ''' data source such as reading a CSV file.</param>
   ''' <returns></returns>
   Public Function SQLCreateTable(ByVal TableName As String, ByVal dtTemplate As DataTable) As String
      Dim sRtn As String = ""
      Dim lstFields As List(Of String) = SQLGetFieldList(dtTemplate)
      Dim lstPrimaryKeyFields As New List(Of String)
      For i As Integer = 0 To (dtTemplate.Columns.Count - 1)
         Dim col As DataColumn = dtTemplate.Columns(i)
         With col
            ' add a PRIMARY KEY() clause to the statement unless the 
            ' first column is defined as Primary Key with Auto Increment
            If IsPrimaryKey(dtTemplate, col) Then
               lstPrimaryKeyFields.Add(AddBrackets(GetValidObjectName(.ColumnName)))
            End If
         End With
      Next

      Select Case dbType
         Case enumDBType.DBase, enumDBType.Excel, enumDBType.Text, enumDBType.CSV
            ' File sources and ODBC get no PRIMARY KEY clause even when key columns are found.
            sRtn = String.Format("CREATE TABLE {0} ({1})", FullTableName(TableName), ArrayToCSV(lstFields, False))
         Case enumDBType.ODBC
            sRtn = String.Format("CREATE TABLE {0} ({1})", FullTableName(TableName), ArrayToCSV(lstFields, False))

         Case enumDBType.SQL_Server
            Dim sPrimaryKey As String = ""
            If lstPrimaryKeyFields.Count > 0 Then
               sPrimaryKey = String.Format(", PRIMARY KEY ({0})", ArrayToCSV(lstPrimaryKeyFields, False))
            End If
            ' The [dbo] schema prefix is added only for SQL Server.
            sRtn = String.Format("CREATE TABLE [dbo].{0} ({1}{2})", FullTableName(TableName), ArrayToCSV(lstFields, False), sPrimaryKey)

         Case enumDBType.Oracle
            Dim sPrimaryKey As String = ""
            If lstPrimaryKeyFields.Count > 0 Then
               sPrimaryKey = String.Format(", PRIMARY KEY ({0})", ArrayToCSV(lstPrimaryKeyFields, False))
            End If

            ' Oracle uses TableName as passed, without FullTableName.
            sRtn = String.Format("CREATE TABLE {0} ({1}{2})", TableName, ArrayToCSV(lstFields, False), sPrimaryKey)
         Case Else
            'postgresql or access or??

            Dim sPrimaryKey As String = ""

            ' A table can have only one primary key, so when the first field definition already
            ' declares PRIMARY KEY AUTOINCREMENT no separate clause is added. lstFields must hold
            ' at least one entry or this index throws.
            If lstFields(0).Contains("PRIMARY KEY AUTOINCREMENT") = False Then
               If lstPrimaryKeyFields.Count > 0 Then
                  sPrimaryKey = String.Format(", PRIMARY KEY ({0})", ArrayToCSV(lstPrimaryKeyFields, False))
               End If
            End If
            sRtn = String.Format("CREATE TABLE {0} ({1}{2})", FullTableName(TableName), ArrayToCSV(lstFields, False), sPrimaryKey)
      End Select
      Return sRtn

   End Function


   ''' <summary>
   ''' Returns value of a DateTime field as type Date
   ''' </summary>
   ''' <param name="DateTimeFieldName">Name of a DateTime or equivalent field</param>
   ''' <returns>A string suitable for a SQL statement that is the DateTime data
   ''' extracted as a Date type.</returns>
   ''' <remarks></remarks>
   Public Function SQLDate(ByVal DateTimeFieldName As String) As String

      Select Case dbType
         Case enumDBType.Access
            ' this function returns a date type given a datetime
            Return String.Format("DATEVALUE({0})", DateTimeFieldName)
         Case enumDBType.PostgreSQL, enumDBType.SQLite
            Return String.Format("DATE({0})", DateTimeFieldName)
         Case Else
            Return String.Format("CAST({0} AS DATE)", DateTimeFieldName)
      End Select

   End Function
   ''' <summary>
   ''' Returns format date time field as a string MM/DD/YYYY
   ''' </summary>
   ''' <param name="DateTimeFieldName"></param>
   ''' <returns></returns>
   Public Function SQLDateFormat(ByVal DateTimeFieldName As String) As String
      Select Case dbType
          Case enumDBType.Access, enumDBType.ODBC, enumDBType.DBase, enumDBType.Excel, enumDBType.Text, enumDBType.CSV
            Return String.Format("FORMAT({0},'MM/DD/YYYY')", DateTimeFieldName)
         Case enumDBType.Oracle
            Return String.Format("TO_CHAR({0},'MM/DD/YYYY')", DateTimeFieldName)
         Case enumDBType.PostgreSQL
            Return String.Format("TO_CHAR({0},'MM/DD/YYYY')", DateTimeFieldName)
      Case enumDBType.SQL_Server
            ' Style 101 is month/day/year with a four-digit year, exactly 10 characters, which
            ' fits VARCHAR(10).
            Return String.Format("CONVERT(VARCHAR(10), {0}, 101)", DateTimeFieldName)
         Case Else
            ' SQLite and any other unlisted types get the field back unformatted.
            Return DateTimeFieldName
      End Select
   End Function
   Public Function SQLDateFormat(ByVal DateTimeFieldName As String, ByVal Format As enumDateFormat) As String
      Dim sFormat As String = ""
      Select Case dbType
         Case enumDBType.Access, enumDBType.ODBC, enumDBType.DBase, enumDBType.Excel, enumDBType.Text, enumDBType.CSV

            Select Case Format
               Case enumDateFormat.MMDDYYYY
                  sFormat = "MM/DD/YYYY"
               Case enumDateFormat.MM01YYYY
                  sFormat = "MM/01/YYYY"
               Case enumDateFormat.YYYYMM
                  sFormat = "YYYYMM"
            End Select
            Return String.Format("FORMAT({0},'{1}')", DateTimeFieldName, sFormat)
         Case enumDBType.SQLite
            Select Case Format
               Case enumDateFormat.MMDDYYYY
                  sFormat = "%m/%d/%Y"
               Case enumDateFormat.MM01YYYY
                  sFormat = "%m/01/%Y"
               Case enumDateFormat.YYYYMM
                  sFormat = "%Y%m"
            End Select
            Return String.Format("strftime('{0}',{1})", sFormat, DateTimeFieldName)
         Case enumDBType.Oracle
            Select Case Format
               Case enumDateFormat.MMDDYYYY
                  sFormat = "MM/DD/YYYY"
               Case enumDateFormat.MM01YYYY
                  sFormat = "MM/01/YYYY"
               Case enumDateFormat.YYYYMM
                  sFormat = "YYYYMM"
            End Select
            Return String.Format("TO_CHAR({0},'{1}')", DateTimeFieldName, sFormat)
         Case enumDBType.PostgreSQL
            Select Case Format
               Case enumDateFormat.MMDDYYYY
                  sFormat = "MM/DD/YYYY"
               Case enumDateFormat.MM01YYYY
                  sFormat = "MM/01/YYYY"
               Case enumDateFormat.YYYYMM
                  sFormat = "YYYYMM"
            End Select
            Return String.Format("TO_CHAR({0},'{1}')", DateTimeFieldName, sFormat)
         Case enumDBType.SQL_Server
            Dim Len As Integer
            Dim F As Integer
            Select Case Format
               Case enumDateFormat.MMDDYYYY
                  sFormat = "MM/DD/YYYY"
                  F = 101
               Case enumDateFormat.MM01YYYY
                  sFormat = "MM/01/YYYY"
                  F = 101
                  DateTimeFieldName = String.Format("DATEADD(DAY, 1 - DAY({0}), {0})", DateTimeFieldName)
               Case enumDateFormat.YYYYMM
                  sFormat = "YYYYMM"
                  F = 112
            End Select
            ' The VARCHAR length is the length of the format text: 10 for MM/DD/YYYY and 6 for
            ' YYYYMM. Style 112 yields eight digits (year, month, day), and VARCHAR(6) keeps only
            ' the leading year and month.
            Len = sFormat.Length
            ' Only this branch adds a column alias (the format text in brackets), so the SQL
            ' Server result fits only in a select list and cannot take another alias.
            Return String.Format("CONVERT(VARCHAR({0}), {1}, {2}) AS [{3}]", Len, DateTimeFieldName, F, sFormat)
         Case Else
            Return DateTimeFieldName
      End Select
   End Function
   ''' <summary>
   ''' Format a date value as a SQL date/time literal for the current database type,
   ''' or NULL if the value is empty or not a valid date.
   ''' <seealso cref="System.DateTime.ToShortDateString()"/> and <seealso cref="System.DateTime.ToString(String)"/>
   ''' <seealso cref="Microsoft.VisualBasic.Information.IsDate(System.Object)"/>
   ''' </summary>  
   ''' <returns></returns>
   ''' <remarks>For Access - both '04/01/2011' and #4/1/2011# are acceptable</remarks>
   <DebuggerStepThrough()>
   Public Function SQLDateTime(ByVal DateTimeValue) As String
      ' Nothing, DBNull, empty text, anything IsDate rejects and any year before 1800 all yield
      ' the unquoted keyword NULL, so the result can go straight into a VALUES list or SET clause.
      If DateTimeValue Is Nothing OrElse IsDBNull(DateTimeValue) OrElse DateTimeValue.ToString = "" OrElse Not IsDate(DateTimeValue) OrElse CDate(DateTimeValue).Year < 1800 Then
         Return "NULL"
      Else
         ' the hash(#) symbols and the single quotes are equivalent for Access
         Select Case dbType
             Case enumDBType.Access, enumDBType.ODBC, enumDBType.DBase, enumDBType.Excel, enumDBType.Text, enumDBType.CSV
               ' Access and the file-based sources take #-delimited date literals. ODBC is grouped
               ' with them, so an ODBC source must accept the same literal form.
               Return String.Format(CultureInfo.InvariantCulture, "#{0:MM/dd/yyyy HH:mm:ss}#", CDate(DateTimeValue))
            Case enumDBType.SQLite
               ' SQLite has no date type and compares text, so the sortable year-month-day form is
               ' used.
               Return String.Format(CultureInfo.InvariantCulture, "'{0:yyyy-MM-dd HH:mm:ss}'", CDate(DateTimeValue))
            Case enumDBType.Oracle
               ' ANSI TIMESTAMP literal in year-month-day form, used for both Oracle and
               ' PostgreSQL.
               Return String.Format(CultureInfo.InvariantCulture, "TIMESTAMP '{0:yyyy-MM-dd HH:mm:ss}'", CDate(DateTimeValue))
            Case enumDBType.PostgreSQL
               Return String.Format(CultureInfo.InvariantCulture, "TIMESTAMP '{0:yyyy-MM-dd HH:mm:ss}'", CDate(DateTimeValue))
            Case Else

               Return String.Format(CultureInfo.InvariantCulture, "'{0:MM/dd/yyyy HH:mm:ss}'", CDate(DateTimeValue))
         End Select
      End If
   End Function
   ''' <summary>
   ''' Builds an equivalence test (=) or an IS NULL comparison
   ''' </summary>
   ''' <param name="Value">Value to compare to; Can be an expression
   ''' that returns a null. If Value = "&lt;null&gt;" then 
   ''' we also use Is Null on the assumption that the "&lt;null&gt;" is a default.
   ''' </param>
   ''' <returns>String, " Is Null" or "=value"</returns>
   ''' <remarks>This is needed because dBase and Paradox tables do
   ''' not like = "" and = NULL in comparisons. Paradox uses System NULLs.
   ''' For dBase tables, NULL values are returned as String.Empty ("")</remarks>
   Public Function SQLEquals(ByVal Value) As String
      If IsDBNull(Value) Or Value Is Nothing Then
         Return " IS NULL"
      ElseIf TypeOf (Value) Is String Then
         ' The text <null> in any letter case is treated as a null, not compared as a string.
         If Value.ToString.ToUpper = "<NULL>" Then
            Return " IS NULL"
         Else
            Return String.Format("='{0}'", DoubleQuotes(Value.ToString))
         End If
      Else
         ' Non-string values go in unquoted, using their default string form; 5 gives =5.
         Return String.Format("={0}", Value)
      End If
   End Function

#End Region

#Region "DB Connection and Open Routine and parameter passing"

   Public MustOverride Function Clone() As clsDB

   Public MustOverride Function CreateCommand(ByVal SqlString As String, ByVal Connection As Common.DbConnection) As Common.DbCommand

   Public MustOverride Function CreateCommandBuilder(ByVal da As Common.DbDataAdapter) As Common.DbCommandBuilder

   Public MustOverride Function CreateConnection() As Common.DbConnection

   Public MustOverride Function CreateDataAdapter(ByVal Command As Common.DbCommand) As Common.DbDataAdapter

   Public MustOverride Function CreateDataAdapter(ByVal SqlString As String, ByVal Connection As Common.DbConnection) As Common.DbDataAdapter

   Public MustOverride Function Parameter(ByRef Command As Common.DbCommand, ByVal ParameterName As String, ByVal DataType As Type, Optional ByVal Size As Integer = 0) As Common.DbParameter

#End Region

End Class
