' Wraps one project data table so that water-quality records can be read, counted, deleted,
' updated and inserted, with blocking and Async forms of each. Construction (Sub New, or
' CreateAsync/NewAsync) first qualifies the table name. It then creates the table from the project
' template when neither a table nor a view has that name, seeds NextRecID for schemas before
' WRDB_8, opens a private connection and prepares a parameterized INSERT on it. All writes share
' one transaction, ActiveTran, which the insert methods open on demand and callers finish with
' EndTransaction, Close or Dispose. Column lists and value order depend on Project.SchemaVersion,
' so the select, string-insert and prepared-insert paths must agree column for column.
Option Explicit On

Imports System.Threading

Public Class clsWRDBTable
    Implements IDisposable

    ''' <summary>
    ''' Supplies the database object, schema version, table templates and name qualification that
    ''' every member reads. It must be set before any other member is used, which the two-argument
    ''' constructor and NewAsync do.
    ''' </summary>
    Public Project As clsProject
    ''' <summary>
    ''' Holds the name after Project.FullTableName has qualified it, and the queries use it as it
    ''' stands. DeleteRecords and UpdateRecords pass it through FullTableName a second time.
    ''' </summary>
    Public TableName As String

    ''' <summary>
    ''' The one open transaction for this object, or Nothing when none is open. It is begun on conn
    ''' and handed to every write through Project.DB. EndTransaction and EndTransactionAsync clear
    ''' it, which is how GetCount can tell whether a transaction is still open.
    ''' </summary>
    Private ActiveTran As Common.DbTransaction

    ''' <summary>
    ''' Every insert method sets this before its insert runs, and nothing here clears it. Close and
    ''' CloseAsync fill empty CREATE_UPDATE values only when it is True, so a commit with no inserts
    ''' skips that extra UPDATE.
    ''' </summary>
    Private UpdateNeeded As Boolean = False

    ''' <summary>
    ''' A prepared INSERT with one parameter per bound template column, built once by the
    ''' constructor or NewAsync. InsertRecordFast and InsertRecordFastAsync reuse it and change only
    ''' its parameter values and transaction. It stays Nothing when the table name starts with "(".
    ''' </summary>
    Private cmdInsert As Common.DbCommand

    ''' <summary>
    ''' Next client-assigned RecID. It is set to MAX(RecID) plus one at construction only for
    ''' schemas before WRDB_8.
    ''' </summary>
    Private NextRecID As Integer = 0

    ''' <summary>
    ''' Leaves every field unset. CreateAsync uses it to build an instance and then set it up
    ''' through NewAsync, because a constructor cannot await.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Prepares the object for use. After it returns, the table or view exists and conn is open,
    ''' and conn stays open until Dispose. cmdInsert is also prepared unless the name begins with
    ''' "(".
    ''' </summary>
    Public Sub New(ByVal _Project As clsProject, _TableName As String)
        Project = _Project
        TableName = Project.FullTableName(_TableName)

        ' Or, unlike OrElse, evaluates both checks, so ViewExists runs even when the table is
        ' found. The table is created only when both checks are False, using the template the
        ' project returns for this name.
        If Not (Project.DB.TableExists(TableName) Or Project.DB.ViewExists(TableName)) Then

            Project.DB.CreateDataTable(TableName, Project.GetTableTemplate(TableName))
        End If

        If Project.SchemaVersion < clsProject.enumSchemaVersion.WRDB_8 Then
            ' On an empty table MAX(RecID) returns a database null, which TestNull turns into 0,
            ' so numbering starts at 1. With a largest RecID of 250, the next client-assigned ID
            ' is 251.
            NextRecID = TestNull(Project.DB.ExecuteScalar($"SELECT MAX(RecID) FROM {TableName}"), 0) + 1
        End If

        ' This connection is separate from the ones Project.DB opens for its own calls.
        ' Transactions from BeginTransaction and the prepared insert both run on it.
        conn = Project.DB.CreateConnection()
        conn.Open()

        ' Names beginning with "(" get no prepared insert, so the fast insert methods need a table
        ' whose name does not start that way.
        If Not _TableName.StartsWith("(") Then

            Dim db As clsDB = Project.DB

            cmdInsert = conn.CreateCommand

            Dim FieldList As String = ""
            Dim ParamList As String = ""

            ' The Working template decides which columns the prepared insert binds and in what
            ' order. InsertRecordFast walks the same template with the same skip rules, so the
            ' parameter index it counts matches the order in which parameters are added here.
            Dim tmpltInsertDataRecord As DataTable = Project.GetTableTemplate(clsProject.enumTableTypes.Working)
            For I = 0 To tmpltInsertDataRecord.Columns.Count - 1
                ' An auto-increment RecID is left to the database, and columns whose names start
                ' with BLOB are never bound. Neither kind appears in the column list or gets a
                ' parameter.
                If tmpltInsertDataRecord.Columns(I).ColumnName.ToUpper = "RECID" AndAlso tmpltInsertDataRecord.Columns(I).AutoIncrement Then
                    Continue For ' skip this field
                ElseIf tmpltInsertDataRecord.Columns(I).ColumnName.ToUpper.StartsWith("BLOB") Then
                    Continue For ' skip this 
                End If
                Dim colName As String = tmpltInsertDataRecord.Columns(I).ColumnName.ToUpper
                ' Project.DB decides how the parameter name is spelled. The same name is used in
                ' the VALUES list and on the parameter, which keeps the two in step.
                Dim paramName = db.ParameterName(colName)

                ' IIf puts a comma before every name except the first; for example, STATION_ID
                ' then DATE_TIME gives "STATION_ID,DATE_TIME".
                FieldList &= IIf(FieldList = "", "", ",") & colName
                ParamList &= IIf(ParamList = "", "", ",") & paramName

                ' Each parameter takes its data type and MaxLength from the template column, so
                ' the statement's types are fixed before Prepare is called.
                cmdInsert.Parameters.Add(db.Parameter(cmdInsert, paramName, tmpltInsertDataRecord.Columns(I).DataType, tmpltInsertDataRecord.Columns(I).MaxLength))
            Next
            ' The table name goes through AddBrackets here, while the string-built inserts use
            ' TableName as it stands.
            cmdInsert.CommandText = $"INSERT INTO {db.AddBrackets(TableName)} ({FieldList}) VALUES ({ParamList})"
            cmdInsert.Connection = conn
            cmdInsert.CommandTimeout = db.CommandTimeout
            ' Prepare comes last because CommandText, Connection and the typed parameters must be
            ' set first. The command is then reused for every fast insert.
            cmdInsert.Prepare()
            db = Nothing
        End If

    End Sub

    ''' <summary>
    ''' Returns the column list for the project's schema. WRDB_5 has 16 columns and no RecID, WRDB_6
    ''' and WRDB_6_Extended add RecID in front, and WRDB_8 also adds six columns after
    ''' Create_Update. Both select methods select in this order and both string-built inserts write
    ''' values in this order, so a change here needs matching changes there.
    ''' </summary>
    Public Function FieldList() As String

        Dim strFields As String

        Select Case Project.SchemaVersion
            Case clsProject.enumSchemaVersion.WRDB_5
                strFields = "Station_ID, Date_Time, PCode, CCode, LCode, SCode, QCode, Result, RCode, LEW_Pct, Depth_M, Agency, Validated, Owner, Track_ID, Create_Update"
            Case clsProject.enumSchemaVersion.WRDB_6, clsProject.enumSchemaVersion.WRDB_6_Extended
                strFields = "RecID, Station_ID, Date_Time, PCode, CCode, LCode, SCode, QCode, Result, RCode, LEW_Pct, Depth_M, Agency, Validated, Owner, Track_ID, Create_Update"

            Case clsProject.enumSchemaVersion.WRDB_8
                strFields = "RecID, Station_ID, Date_Time, " &
                    "PCode, CCode, LCode, SCode, QCode, " &
                    "Result, RCode, LEW_Pct, Depth_M, " &
                    "Agency, Validated, Owner, Track_ID, " &
                    "Create_Update, PQual, " &
                    "Units, Sample_ID, Sample_Type, Test_Type, Comment"

            ' Any schema version not listed throws here instead of returning a list, so every
            ' select and string insert fails for it.
            Case Else
                Throw New ComponentModel.InvalidEnumArgumentException

        End Select

        Return strFields

    End Function

    ''' <summary>
    ''' Tells EndTransaction, EndTransactionAsync and Close how to finish the open transaction. None
    ''' releases the transaction without calling Commit or Rollback.
    ''' </summary>
    Public Enum enumEndTransaction
        None
        Commit
        Rollback
        ' Names some callers use for the same two endings
        CommitTransaction = Commit
        ''' <summary>
        ''' Each alias has the same value as Commit or Rollback, so the existing Select Case
        ''' branches match them without extra cases.
        ''' </summary>
        RollbackTransaction = Rollback
        eCommitTrans = Commit
        eRollbackTrans = Rollback
    End Enum

    ''' <summary>
    ''' Begins a transaction on conn and keeps it in ActiveTran. It needs conn open, which
    ''' construction ensures.
    ''' </summary>
    Public Sub BeginTransaction()
        ActiveTran = conn.BeginTransaction
    End Sub

    ''' <summary>
    ''' Finishes ActiveTran as EndTran asks, then disposes it and clears the field so that the next
    ''' insert starts a new transaction. When no transaction is open, None does nothing, while
    ''' Commit or Rollback throws.
    ''' </summary>
    Public Sub EndTransaction(ByVal EndTran As enumEndTransaction)

        If ActiveTran Is Nothing Then
            If EndTran <> enumEndTransaction.None Then Throw New Exception("EndTransaction called before BeginTransaction")
        Else
            Select Case EndTran
                Case enumEndTransaction.Commit
                    ActiveTran.Commit()
                Case enumEndTransaction.Rollback
                    ActiveTran.Rollback()
                ' None falls through without calling Commit or Rollback, so the transaction is
                ' only disposed below.
                Case enumEndTransaction.None
                Case Else

            End Select
            ActiveTran.Dispose()
            ActiveTran = Nothing
        End If

    End Sub

    ''' <summary>
    ''' Selects FieldList from the table under the alias Dta, which WhereClause and OrderClause may
    ''' use to qualify columns, and wraps each returned row in a clsDataRecord. Both clauses go into
    ''' the SQL text as given, an empty clause is left out, and a query with no matches returns an
    ''' empty list.
    ''' </summary>
    Public Function SelectRecords(Optional ByVal WhereClause As Object = "",
                                  Optional ByVal OrderClause As Object = "") As List(Of clsDataRecord)
        Dim l As New List(Of clsDataRecord)

        Dim strSQL As String = $"SELECT {FieldList()} FROM {TableName} Dta"
        If (WhereClause <> "") Then strSQL &= $" WHERE {WhereClause}"
        If (OrderClause <> "") Then strSQL &= $" ORDER BY {OrderClause}"

        ' The query runs through Project.DB, not through conn or ActiveTran.
        For Each row In Project.DB.GetRecordList(strSQL)
            l.Add(New clsDataRecord(row))
        Next

        Return l
    End Function

    ''' <summary>
    ''' Counts the rows that match WhereClause. The clause goes into the SQL as given and must not
    ''' be empty, because WHERE is always written. The scalar from Project.DB is converted to
    ''' Integer on return.
    ''' </summary>
    Public Function GetCount(ByVal WhereClause As String) As Integer

        Dim strSQL As String = $"SELECT COUNT(*) FROM {TableName} Dta WHERE {WhereClause}"

        Return Project.DB.ExecuteScalar(strSQL)

    End Function

    ''' <summary>
    ''' Counts every row in the table. It throws if this object has a transaction open, so callers
    ''' must end or close the transaction first.
    ''' </summary>
    Public Function GetCount() As Integer

        If ActiveTran IsNot Nothing Then Throw New ApplicationException("You must not have an open transaction when calling GetCount.")

        Dim strSQL As String = $"SELECT COUNT(*) FROM {TableName} Dta"

        Return Project.DB.ExecuteScalar(strSQL)

    End Function

    ''' <summary>
    ''' Deletes the rows that match WhereClause, inside ActiveTran when one is open, and returns
    ''' what Project.DB.ExecuteNonQuery returns. Unlike the inserts it does not start a transaction,
    ''' so with none open ActiveTran is passed as Nothing.
    ''' </summary>
    Public Function DeleteRecords(ByVal WhereClause As String) As Integer

        Dim strSQL As String = $"DELETE FROM {Project.FullTableName(TableName)} WHERE {WhereClause}"
        Return Project.DB.ExecuteNonQuery(strSQL, ActiveTran)

    End Function

    ''' <summary>
    ''' Works like DeleteRecords but runs UPDATE ... SET UpdateClause. Both clause strings go into
    ''' the SQL text unchanged.
    ''' </summary>
    Public Function UpdateRecords(ByVal UpdateClause As String, ByVal WhereClause As String) As Integer

        Dim strSQL As String = $"UPDATE {Project.FullTableName(TableName)} SET {UpdateClause} WHERE {WhereClause}"
        Return Project.DB.ExecuteNonQuery(strSQL, ActiveTran)

    End Function

    ''' <summary>
    ''' The constructor or NewAsync opens it, and only Dispose closes it, so each instance holds one
    ''' connection for its whole life.
    ''' </summary>
    Private conn As Common.DbConnection = Nothing

    ''' <summary>
    ''' A code as the insert stores it: the pick lists' "&lt;Null&gt;" item (clsProject.GetPickList), which
    ''' the calculations pass on as it is, becomes an empty value, written as NULL (as Low Flow does).
    ''' </summary>
    Private Shared Function StoredCode(Code As Object) As Object
        ' Only a string equal to "<Null>", ignoring case, is replaced by "". Anything else,
        ' including Nothing and non-strings, passes through unchanged; for example, "<null>"
        ' becomes "" while "AB" stays "AB".
        Return If(TypeOf Code Is String AndAlso CStr(Code).ToUpper = "<NULL>", "", Code)
    End Function

    ''' <summary>
    ''' Inserts one record by building INSERT text with literal values formatted by Project.DB,
    ''' inside ActiveTran, and opens a transaction first if none is open. It returns False when
    ''' ExecuteNonQuery reports a command failure and True otherwise. The row is kept only once the
    ''' transaction is committed through EndTransaction, Close or their Async forms.
    ''' </summary>
    Public Function InsertRecord(ByVal DataRecord As clsDataRecord) As Boolean

        Dim db As clsDB = Project.DB

        If ActiveTran Is Nothing Then BeginTransaction()

        ' Result is written unquoted. An infinite numeric value becomes NULL. Any other value is
        ' its ToString with the current culture's decimal separator swapped for a point, so in a
        ' culture that uses a comma, 3,25 is written as 3.25.
        Dim strResult As Object = IIf((IsNumeric(DataRecord.Result) AndAlso Double.IsInfinity(DataRecord.Result)), "NULL", DataRecord.Result.ToString.Replace(Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator, "."))

        Dim FieldList = Me.FieldList()

        ' RecID and ExtraFields hold the parts of the VALUES list that depend on the schema.
        ' WRDB_5 leaves both empty to match its field list, which has no RecID.
        Dim RecID As String = ""
        Dim ExtraFields As String = ""

        Select Case Project.SchemaVersion
            Case clsProject.enumSchemaVersion.WRDB_5
                RecID = ""
                ExtraFields = ""
            Case clsProject.enumSchemaVersion.WRDB_6, clsProject.enumSchemaVersion.WRDB_6_Extended
                ' When TestNull, with -1 as its fallback, yields a negative value, NextRecID is
                ' used; otherwise the record's own RecID is. The trailing comma joins it to the
                ' Station_ID value, so with NextRecID 251 and no RecID the list starts "251,".
                RecID = If(TestNull(DataRecord.RecID, -1) < 0, NextRecID, DataRecord.RecID) & ","
                ExtraFields = ""
            Case clsProject.enumSchemaVersion.WRDB_8
                ' RecID is removed from the column list so the insert supplies no value for it.
                ' The Replace only works if FieldList spells it exactly "RecID, ".
                FieldList = Me.FieldList.Replace("RecID, ", "")
                RecID = ""
                ' The six WRDB_8 columns follow Create_Update in FieldList, so their values are
                ' appended after the CreateUpdate value, and the leading comma continues the list
                ' from it.
                ExtraFields = $",{vbCrLf}{db.SQLTextString(DataRecord.PQual)}," &
                                $"{vbCrLf}{db.SQLTextString(DataRecord.Units)}," &
                                $"{vbCrLf}{db.SQLTextString(DataRecord.Sample_ID)}," &
                                $"{vbCrLf}{db.SQLTextString(DataRecord.Sample_Type)}," &
                                $"{vbCrLf}{db.SQLTextString(DataRecord.Test_Type)}," &
                                $"{vbCrLf}{db.SQLTextString(DataRecord.Comment)}"
        End Select

        ' The values must appear in exactly the order in which FieldList names the columns. CCode,
        ' LCode, SCode and QCode pass through StoredCode first.
        Dim strSQL As String = $"INSERT INTO {TableName} ({FieldList}) VALUES({vbCrLf}" _
                & $"{RecID} {vbCrLf}" _
                & $"{db.SQLTextString(DataRecord.StationID)}, {vbCrLf}" _
                & $"{db.SQLDateTime(DataRecord.DateTime)}, {vbCrLf}" _
                & $"{db.SQLTextString(DataRecord.PCode)}, {vbCrLf}" _
                & $"{db.SQLTextString(StoredCode(DataRecord.CCode))}, {vbCrLf}" _
                & $"{db.SQLTextString(StoredCode(DataRecord.LCode))}, {vbCrLf}" _
                & $"{db.SQLTextString(StoredCode(DataRecord.SCode))}, {vbCrLf}" _
                & $"{db.SQLTextString(StoredCode(DataRecord.QCode))}, {vbCrLf}" _
                & $"{strResult}, {vbCrLf}" _
                & $"{db.SQLTextString(DataRecord.RCode)}, {vbCrLf}" _
                & $"{db.SQLNumeric(DataRecord.LEWPct)}, {vbCrLf}" _
                & $"{db.SQLNumeric(DataRecord.DepthM)}, {vbCrLf}" _
                & $"{db.SQLTextString(DataRecord.Agency)}, {vbCrLf}" _
                & $"{db.SQLLogical(DataRecord.Validated)}, {vbCrLf}" _
                & $"{db.SQLTextString(DataRecord.Owner)}, {vbCrLf}" _
                & $"{db.SQLNumeric(DataRecord.TrackID)}, {vbCrLf}" _
                & $"{db.SQLDateTime(DataRecord.CreateUpdate)} " _
                & $"{ExtraFields})"

        ' This is set before the insert runs, so a failed insert still triggers the CREATE_UPDATE
        ' fill on a committing Close.
        UpdateNeeded = True

        ' Project.DB signals failure by returning the SQLCommandException value rather than
        ' throwing. This is the only failure checked, and any other return counts as success.
        If db.ExecuteNonQuery(strSQL, ActiveTran) = clsProject.enumNonQueryExceptions.SQLCommandException Then

            Return False

        Else

            ' NextRecID advances only after a successful insert that used it, that is, when the
            ' record had no usable RecID. A record that carries its own RecID leaves the counter
            ' unchanged.
            If Project.SchemaVersion < clsProject.enumSchemaVersion.WRDB_8 Then
                If DataRecord.RecID Is Nothing OrElse DataRecord.RecID = Integer.MinValue OrElse DataRecord.RecID < 0 Then
                    NextRecID += 1
                End If
            End If

            Return True

        End If

    End Function

    ''' <summary>
    ''' Inserts one record through the prepared cmdInsert, filling each bound parameter from
    ''' DataRecord in template column order, with ActiveTran as the transaction. Missing values
    ''' become DBNull and most strings are cut to fixed lengths. Any exception during execution is
    ''' caught and reported as False. It needs cmdInsert, so it cannot be used when the table name
    ''' began with "(".
    ''' </summary>
    Public Function InsertRecordFast(ByVal DataRecord As clsDataRecord) As Boolean

        Dim db As clsDB = Project.DB

        UpdateNeeded = True

        ' ActiveTran changes after each EndTransaction, so the command is pointed at the current
        ' transaction on every call.
        If ActiveTran Is Nothing Then BeginTransaction()
        cmdInsert.Transaction = ActiveTran

        ' The template is fetched on each call and disposed at the end. Its column order and skip
        ' rules must match those used when cmdInsert was built.
        Dim tmpltDataRecord As DataTable = Project.GetTableTemplate(clsProject.enumTableTypes.Working)
        Dim I As Integer = -1
        For C = 0 To tmpltDataRecord.Columns.Count - 1
            ' Columns skipped when the command was built have no parameter, so I counts only the
            ' bound columns.
            If tmpltDataRecord.Columns(C).ColumnName.ToUpper = "RECID" AndAlso tmpltDataRecord.Columns(C).AutoIncrement Then Continue For
            If tmpltDataRecord.Columns(C).ColumnName.ToUpper.StartsWith("BLOB") Then Continue For
            I += 1
            With DataRecord
                ' This first block sets the schema-specific columns: the six WRDB_8 extras, or for
                ' other schemas a RecID that is not auto-increment. The block below sets the
                ' columns every schema shares. A bound column that neither block names keeps the
                ' value the previous call left in its parameter.
                Select Case Project.SchemaVersion
                    Case clsProject.enumSchemaVersion.WRDB_8
                        Select Case tmpltDataRecord.Columns(C).ColumnName.ToUpper
                            Case "PQUAL"
                                If Not IsDBNull(.PQual) AndAlso Not .PQual Is Nothing Then
                                    cmdInsert.Parameters(I).Value = .PQual
                                Else
                                    cmdInsert.Parameters(I).Value = DBNull.Value
                                End If
                            Case "UNITS"
                                If Not IsDBNull(.Units) AndAlso Not .Units Is Nothing Then
                                    cmdInsert.Parameters(I).Value = .Units
                                Else
                                    cmdInsert.Parameters(I).Value = DBNull.Value
                                End If
                            Case "SAMPLE_ID"
                                If Not IsDBNull(.Sample_ID) AndAlso Not .Sample_ID Is Nothing Then
                                    cmdInsert.Parameters(I).Value = .Sample_ID
                                Else
                                    cmdInsert.Parameters(I).Value = DBNull.Value
                                End If
                            Case "SAMPLE_TYPE"
                                If Not IsDBNull(.Sample_Type) AndAlso Not .Sample_Type Is Nothing Then
                                    cmdInsert.Parameters(I).Value = .Sample_Type
                                Else
                                    cmdInsert.Parameters(I).Value = DBNull.Value
                                End If
                            Case "TEST_TYPE"
                                If Not IsDBNull(.Test_Type) AndAlso Not .Test_Type Is Nothing Then
                                    cmdInsert.Parameters(I).Value = .Test_Type
                                Else
                                    cmdInsert.Parameters(I).Value = DBNull.Value
                                End If
                            Case "COMMENT"
                                If Not IsDBNull(.Comment) AndAlso .Comment IsNot Nothing Then
                                    cmdInsert.Parameters(I).Value = .Comment
                                Else
                                    cmdInsert.Parameters(I).Value = DBNull.Value
                                End If
                        End Select
                    Case Else
                        Select Case tmpltDataRecord.Columns(C).ColumnName.ToUpper
                            Case "RECID"
                                ' The loop has already skipped an auto-increment RecID, so this
                                ' test holds for every RecID that reaches this point.
                                If Not tmpltDataRecord.Columns(C).AutoIncrement Then
                                    ' A RecID that is numeric, not Integer.MinValue and not
                                    ' negative is stored as given. Otherwise NextRecID is used and
                                    ' advanced at once, before the insert runs, so a failed insert
                                    ' still uses up that number. With NextRecID at 251, two
                                    ' records without a RecID get 251 and 252.
                                    If Not IsDBNull(.RecID) AndAlso IsNumeric(.RecID) AndAlso .RecID <> Integer.MinValue AndAlso .RecID >= 0 Then
                                        cmdInsert.Parameters(I).Value = .RecID
                                    Else
                                        cmdInsert.Parameters(I).Value = NextRecID
                                        NextRecID += 1
                                    End If
                                End If
                        End Select
                End Select
            End With

            With DataRecord
                Select Case tmpltDataRecord.Columns(C).ColumnName.ToUpper
                    Case "STATION_ID"
                        If Not IsDBNull(.StationID) AndAlso .StationID IsNot Nothing AndAlso Not String.IsNullOrEmpty(.StationID) Then
                            ' Strings are cut with Left to fixed widths: 25 for Station_ID, 10 for
                            ' PCode, 5 for Agency, 3 for CCode, LCode, SCode and Owner, and 1 for
                            ' QCode and RCode. Empty or missing strings are sent as DBNull rather
                            ' than "".
                            cmdInsert.Parameters(I).Value = Left(CType(.StationID, String), 25)
                        Else
                            cmdInsert.Parameters(I).Value = DBNull.Value
                        End If
                    Case "DATE_TIME"
                        If Not IsDBNull(.DateTime) AndAlso Not .DateTime Is Nothing AndAlso IsDate(.DateTime) Then
                            cmdInsert.Parameters(I).Value = .DateTime
                        Else
                            cmdInsert.Parameters(I).Value = DBNull.Value
                        End If
                    Case "PCODE"
                        If Not IsDBNull(.PCode) AndAlso .PCode IsNot Nothing AndAlso Not String.IsNullOrEmpty(.PCode) Then
                            cmdInsert.Parameters(I).Value = Left(CType(.PCode, String), 10)
                        Else
                            cmdInsert.Parameters(I).Value = DBNull.Value
                        End If
                    ' Single.MinValue is treated as missing for LEWPct, Depth_M and Result. Like a
                    ' database null or a non-numeric value, it is stored as DBNull.
                    Case "LEWPCT"
                        If Not IsDBNull(.LEWPct) AndAlso IsNumeric(.LEWPct) AndAlso .LEWPct <> Single.MinValue Then
                            cmdInsert.Parameters(I).Value = .LEWPct
                        Else
                            cmdInsert.Parameters(I).Value = DBNull.Value
                        End If
                    Case "DEPTH_M"
                        If Not IsDBNull(.DepthM) AndAlso IsNumeric(.DepthM) AndAlso .DepthM <> Single.MinValue Then
                            cmdInsert.Parameters(I).Value = .DepthM
                        Else
                            cmdInsert.Parameters(I).Value = DBNull.Value
                        End If
                    Case "AGENCY"
                        If Not IsDBNull(.Agency) AndAlso .Agency IsNot Nothing AndAlso Not String.IsNullOrEmpty(.Agency) Then
                            cmdInsert.Parameters(I).Value = Left(CType(.Agency, String), 5)
                        Else
                            cmdInsert.Parameters(I).Value = DBNull.Value
                        End If
                    Case "CCODE"
                        If Not IsDBNull(.CCode) AndAlso .CCode IsNot Nothing AndAlso Not String.IsNullOrEmpty(.CCode) Then
                            cmdInsert.Parameters(I).Value = Left(CType(.CCode, String), 3)
                        Else
                            cmdInsert.Parameters(I).Value = DBNull.Value
                        End If
                    Case "LCODE"
                        If Not IsDBNull(.LCode) AndAlso .LCode IsNot Nothing AndAlso Not String.IsNullOrEmpty(.LCode) Then
                            cmdInsert.Parameters(I).Value = Left(CType(.LCode, String), 3)
                        Else
                            cmdInsert.Parameters(I).Value = DBNull.Value
                        End If
                    Case "SCODE"
                        If Not IsDBNull(.SCode) AndAlso .SCode IsNot Nothing AndAlso Not String.IsNullOrEmpty(.SCode) Then
                            cmdInsert.Parameters(I).Value = Left(CType(.SCode, String), 3)
                        Else
                            cmdInsert.Parameters(I).Value = DBNull.Value
                        End If
                    Case "QCODE"
                        If Not IsDBNull(.QCode) AndAlso .QCode IsNot Nothing AndAlso Not String.IsNullOrEmpty(.QCode) Then
                            cmdInsert.Parameters(I).Value = Left(CType(.QCode, String), 1)
                        Else
                            cmdInsert.Parameters(I).Value = DBNull.Value
                        End If
                    Case "RCODE"
                        If Not IsDBNull(.RCode) AndAlso .RCode IsNot Nothing AndAlso Not String.IsNullOrEmpty(.RCode) Then
                            cmdInsert.Parameters(I).Value = Left(CType(.RCode, String), 1)
                        Else
                            cmdInsert.Parameters(I).Value = DBNull.Value
                        End If
                    Case "RESULT"
                        ' Result must be numeric and finite; Single.MinValue, NaN and both
                        ' infinities are written as DBNull. A kept value is converted to Single,
                        ' so a Double such as 0.1 is stored at Single precision.
                        If Not IsDBNull(.Result) AndAlso IsNumeric(.Result) AndAlso .Result <> Single.MinValue AndAlso Not Single.IsNaN(.Result) AndAlso Not Single.IsInfinity(.Result) Then
                            cmdInsert.Parameters(I).Value = CType(.Result, Single)
                        Else
                            cmdInsert.Parameters(I).Value = DBNull.Value
                        End If
                    Case "VALIDATED"
                        If Not IsDBNull(.Validated) AndAlso Not .Validated Is Nothing Then
                            cmdInsert.Parameters(I).Value = .Validated
                        Else
                            cmdInsert.Parameters(I).Value = DBNull.Value
                        End If
                    Case "CREATE_UPDATE"
                        If Not IsDBNull(.CreateUpdate) AndAlso Not .CreateUpdate Is Nothing AndAlso IsDate(.CreateUpdate) Then
                            cmdInsert.Parameters(I).Value = .CreateUpdate
                        Else
                            ' A missing or non-date CreateUpdate is stamped with the local time of
                            ' this call, so rows inserted this way get a CREATE_UPDATE value.
                            cmdInsert.Parameters(I).Value = Now
                        End If
                    Case "OWNER"
                        If Not IsDBNull(.Owner) AndAlso .Owner IsNot Nothing AndAlso Not String.IsNullOrEmpty(.Owner) Then
                            cmdInsert.Parameters(I).Value = Left(CType(.Owner, String), 3)
                        Else
                            cmdInsert.Parameters(I).Value = DBNull.Value
                        End If
                    Case "TRACK_ID"
                        If Not IsDBNull(.TrackID) AndAlso .TrackID IsNot Nothing AndAlso IsNumeric(.TrackID) Then
                            cmdInsert.Parameters(I).Value = .TrackID
                        Else
                            cmdInsert.Parameters(I).Value = DBNull.Value
                        End If
                End Select
            End With
        Next
        ' The template is disposed before the insert runs because only the parameters are needed
        ' from here on.
        tmpltDataRecord.Dispose()
        tmpltDataRecord = Nothing

        ' Any exception from the insert, such as a constraint violation, becomes False and the
        ' exception is discarded. ActiveTran stays open, so the caller still decides whether to
        ' commit or roll back.
        Try
            cmdInsert.ExecuteNonQuery()
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Stamps the current time into CREATE_UPDATE for every row in the table where it is NULL, not
    ''' only rows inserted through this object. It runs inside ActiveTran, so the stamp commits with
    ''' the inserts, and any error from the statement is swallowed.
    ''' </summary>
    Private Sub UpdateNullFields()
        Dim db As clsDB = Project.DB
        Try
            db.ExecuteNonQuery($"UPDATE {db.FullTableName(TableName)} SET CREATE_UPDATE={db.SQLDateTime(Now)} WHERE CREATE_UPDATE IS NULL", ActiveTran)
        Catch ex As Exception
            ' Assume the table does not include a CREATE_UPDATE field
        End Try
        db = Nothing
    End Sub

    ''' <summary>
    ''' Finishes the open transaction as EndTran asks. When committing after an insert with
    ''' UpdateCreateUpdateField True, it first fills empty CREATE_UPDATE values. With no open
    ''' transaction it does nothing, so it can be called more than once. The connection stays open
    ''' until Dispose.
    ''' </summary>
    Public Sub Close(Optional ByVal EndTran As enumEndTransaction = enumEndTransaction.None,
                     Optional ByVal UpdateCreateUpdateField As Boolean = True)

        If ActiveTran IsNot Nothing Then
            ' The fill runs before EndTransaction so that it is part of the same commit. On
            ' Rollback or None it is skipped.
            If EndTran = enumEndTransaction.Commit AndAlso UpdateNeeded Then
                If UpdateCreateUpdateField Then
                    UpdateNullFields()
                End If
            End If
            EndTransaction(EndTran)
        End If

    End Sub

    Private disposedValue As Boolean

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        ' Cleanup runs once, and disposedValue makes later calls do nothing. Close runs with None
        ' and no CREATE_UPDATE fill, so an open transaction is released without Commit being
        ' called. The null-conditional calls cover members that were never set, such as cmdInsert
        ' for a "(" table.
        If Not Me.disposedValue Then
            If disposing Then
                Close(UpdateCreateUpdateField:=False)
                ActiveTran?.Rollback()
                conn?.Close()
                conn?.Dispose()
                ActiveTran?.Dispose()
                cmdInsert?.Dispose()
            End If

            Me.disposedValue = True
        End If
    End Sub

    ''' <summary>
    ''' Callers should dispose every instance, since only Dispose closes the connection the object
    ''' holds.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in 'Dispose(disposing As Boolean)' method
        Dispose(disposing:=True)
        GC.SuppressFinalize(Me)
    End Sub

#Region "Async methods"

    ''' <summary>
    ''' Create a clsWRDBTable asynchronously (similar to constructors).
    ''' </summary>
    Public Shared Async Function CreateAsync(_Project As clsProject, _TableName As String,
                                             Optional ct As CancellationToken = Nothing) As Threading.Tasks.Task(Of clsWRDBTable)
        ' Builds the instance with the parameterless constructor and lets NewAsync do the work Sub
        ' New would, so the awaited result is fully prepared.
        Dim wrdbTable As New clsWRDBTable
        Await wrdbTable.NewAsync(_Project, _TableName, ct)
        Return wrdbTable
    End Function

    ''' <summary>
    ''' Asynchronous replacement for the constructors Sub New.
    ''' </summary>
    Public Async Function NewAsync(ByVal _Project As clsProject, _TableName As String,
                                      Optional ct As CancellationToken = Nothing) As Task(Of Boolean)
        ' Mirrors the two-argument constructor step for step, using the Async database calls where
        ' Project.DB offers them. It returns True when setup finishes and throws otherwise. Only
        ' the MAX(RecID) query receives ct; the existence checks, table creation and connection
        ' opening do not.
        Project = _Project
        TableName = Project.FullTableName(_TableName)

        ' Or makes both awaits run even when the table exists. The table is created only if
        ' neither a table nor a view has this name.
        If Not (Await Project.DB.TableExistsAsync(TableName) Or Await Project.DB.ViewExistsAsync(TableName)) Then

            Await Project.DB.CreateDataTableAsync(TableName, Project.GetTableTemplate(TableName))
        End If

        If Project.SchemaVersion < clsProject.enumSchemaVersion.WRDB_8 Then
            Dim NextRecID = Await Project.DB.ExecuteScalarAsync(
                $"SELECT MAX(RecID) FROM {TableName}", ct)
            ' A local variable named NextRecID shadows the field, so Me. is needed to store
            ' MAX(RecID) plus one in the field. An empty table gives 1.
            Me.NextRecID = TestNull(NextRecID, 0) + 1
        End If

        ' Cancellation is checked here, before the connection opens, and again after the insert
        ' command is prepared.
        ct.ThrowIfCancellationRequested()

        conn = Project.DB.CreateConnection()
        conn.Open()

        ' The command is set up the same way as in the constructor, with the same skip rules and
        ' column order, which InsertRecordFast's index counting relies on.
        If Not _TableName.StartsWith("(") Then

            Dim db As clsDB = Project.DB

            cmdInsert = conn.CreateCommand

            Dim FieldList As String = ""
            Dim ParamList As String = ""

            Dim tmpltInsertDataRecord As DataTable = Project.GetTableTemplate(clsProject.enumTableTypes.Working)
            For I = 0 To tmpltInsertDataRecord.Columns.Count - 1
                If tmpltInsertDataRecord.Columns(I).ColumnName.ToUpper = "RECID" AndAlso tmpltInsertDataRecord.Columns(I).AutoIncrement Then
                    Continue For ' skip this field
                ElseIf tmpltInsertDataRecord.Columns(I).ColumnName.ToUpper.StartsWith("BLOB") Then
                    Continue For ' skip this 
                End If
                Dim colName As String = tmpltInsertDataRecord.Columns(I).ColumnName.ToUpper
                Dim paramName = db.ParameterName(colName)

                FieldList &= IIf(FieldList = "", "", ",") & colName
                ParamList &= IIf(ParamList = "", "", ",") & paramName

                cmdInsert.Parameters.Add(db.Parameter(cmdInsert, paramName, tmpltInsertDataRecord.Columns(I).DataType, tmpltInsertDataRecord.Columns(I).MaxLength))
            Next
            cmdInsert.CommandText = $"INSERT INTO {db.AddBrackets(TableName)} ({FieldList}) VALUES ({ParamList})"
            cmdInsert.Connection = conn
            cmdInsert.CommandTimeout = db.CommandTimeout
            cmdInsert.Prepare()
            db = Nothing
        End If

        ' If cancelled at this point, the connection is already open and the command prepared, and
        ' Dispose still releases them.
        ct.ThrowIfCancellationRequested()

        Return True

    End Function

    ''' <summary>
    ''' Runs conn.BeginTransaction on a thread-pool thread, stores the result in ActiveTran and
    ''' returns True once it is set. It takes no cancellation token.
    ''' </summary>
    Public Async Function BeginTransactionAsync() As Task(Of Boolean)
        ActiveTran = Await Task.Run(Function() conn.BeginTransaction())
        Return True
    End Function

    ''' <summary>
    ''' Async form of EndTransaction: Commit or Rollback runs on the thread pool, then the
    ''' transaction is disposed and cleared, and the method returns True. With no open transaction
    ''' it throws unless EndTran is None, in which case it returns False.
    ''' </summary>
    Public Async Function EndTransactionAsync(ByVal EndTran As enumEndTransaction, Optional ct As CancellationToken = Nothing) As Threading.Tasks.Task(Of Boolean)

        If ActiveTran Is Nothing Then
            If EndTran <> enumEndTransaction.None Then Throw New Exception("EndTransaction called before BeginTransaction")
            Return False
        Else
            Select Case EndTran
                Case enumEndTransaction.Commit
                    ' The token passed to Task.Run only stops the work from starting; once Commit
                    ' has started, it runs to completion.
                    Await Task.Run(Sub() ActiveTran.Commit(), ct)
                Case enumEndTransaction.Rollback
                    Await Task.Run(Sub() ActiveTran.Rollback(), ct)
            End Select
            ' Cancellation is checked after the commit or rollback has run, so a cancelled call
            ' may already have committed.
            ct.ThrowIfCancellationRequested()
            ActiveTran.Dispose()
            ActiveTran = Nothing
            Return True
        End If

    End Function

    ''' <summary>
    ''' Works like SelectRecords but reads through a connection of its own, opened here and closed
    ''' by Using, so it never uses conn or ActiveTran. Each row's values are read into an array in
    ''' FieldList order and wrapped in a clsDataRecord. The read loop runs on the thread pool and
    ''' checks ct after each row.
    ''' </summary>
    Public Async Function SelectRecordsAsync(Optional ByVal WhereClause As String = "",
                                             Optional ByVal OrderClause As String = "",
                                             Optional ct As CancellationToken = Nothing) As Task(Of List(Of clsDataRecord))
        Dim l As New List(Of clsDataRecord)

        Dim strSQL As String = $"SELECT {FieldList()} FROM {TableName} Dta"
        If (WhereClause <> "") Then strSQL &= $" WHERE {WhereClause}"
        If (OrderClause <> "") Then strSQL &= $" ORDER BY {OrderClause}"

        ' Using disposes the connection and the reader even when ct throws in the middle of a
        ' read.
        Using conn As Common.DbConnection = Project.DB.CreateConnection()
            Await conn.OpenAsync()

            Using reader As Common.DbDataReader = Await Project.DB.ExecuteReaderAsync(strSQL, conn)
                ct.ThrowIfCancellationRequested()

                ' If ExecuteReaderAsync returns Nothing, the method returns Nothing rather than an
                ' empty list, so callers must handle both results.
                If reader Is Nothing Then Return Nothing

                Await Task.Run(Function() As Boolean

                                   While reader.Read()
                                       ' A new array is made for every row, sized to the reader's
                                       ' column count.
                                       Dim values(reader.FieldCount - 1) As Object
                                       reader.GetValues(values)
                                       l.Add(New clsDataRecord(values))
                                       ct.ThrowIfCancellationRequested()
                                   End While
                                   Return True
                               End Function)
            End Using
        End Using

        Return l
    End Function

    ''' <summary>
    ''' Returns the list that Project.DB.GetRecordListAsync builds for FieldName over this table,
    ''' with WhereClause passed as given.
    ''' </summary>
    Public Async Function SelectDistinctRecordsAsync(ByVal FieldName As String, Optional ByVal WhereClause As String = "",
                                                                                Optional ct As CancellationToken = Nothing) As Task(Of List(Of String))

        Return Await Project.DB.GetRecordListAsync(TableName, FieldName, WhereClause)

    End Function

    ''' <summary>
    ''' Async count of the rows that match WhereClause. The clause must not be empty because WHERE
    ''' is always written, and the scalar is converted to Integer.
    ''' </summary>
    Public Async Function GetCountAsync(ByVal WhereClause As String,
                                        Optional ct As CancellationToken = Nothing) As Task(Of Integer)

        Dim strSQL As String = $"SELECT COUNT(*) FROM {TableName} Dta WHERE {WhereClause}"

        Return Await Project.DB.ExecuteScalarAsync(strSQL, ct)

    End Function

    ''' <summary>
    ''' Async count of all rows. Like GetCount, it refuses to run while this object has an open
    ''' transaction.
    ''' </summary>
    Public Async Function GetCountAsync(Optional ct As CancellationToken = Nothing) As Task(Of Integer)

        If ActiveTran IsNot Nothing Then Throw New ApplicationException("You must not have an open transaction when calling GetCount.")

        Dim strSQL As String = $"SELECT COUNT(*) FROM {TableName} Dta"

        Return Await Project.DB.ExecuteScalarAsync(strSQL, ct)

    End Function

    ''' <summary>
    ''' Async form of DeleteRecords: it runs in ActiveTran when one is open and does not start one.
    ''' </summary>
    Public Async Function DeleteRecordsAsync(ByVal WhereClause As String, Optional ct As CancellationToken = Nothing) As Threading.Tasks.Task(Of Integer)

        Dim strSQL As String = $"DELETE FROM {Project.FullTableName(TableName)} WHERE {WhereClause}"

        Return Await Project.DB.ExecuteNonQueryAsync(strSQL, ActiveTran, ct)

    End Function

    ''' <summary>
    ''' Async form of UpdateRecords, with the same clause and transaction rules.
    ''' </summary>
    Public Async Function UpdateRecordsAsync(ByVal UpdateClause As String, ByVal WhereClause As String, Optional ct As CancellationToken = Nothing) As Threading.Tasks.Task(Of Integer)

        Dim strSQL As String = $"UPDATE {Project.FullTableName(TableName)} SET {UpdateClause} WHERE {WhereClause}"

        Return Await Project.DB.ExecuteNonQueryAsync(strSQL, ActiveTran, ct)

    End Function

    ''' <summary>
    ''' Insert a record into the table.
    ''' </summary>
    ''' <param name="DataRecord">clsDataRecord containing fields to be added to the table.</param>
    ''' <returns>Boolean.</returns>
    Public Async Function InsertRecordAsync(ByVal DataRecord As clsDataRecord, Optional ct As CancellationToken = Nothing) As Task(Of Boolean)

        ' Async form of InsertRecord that builds the same literal INSERT. It opens the transaction
        ' with the blocking BeginTransaction and checks ct only after a successful insert, so a
        ' cancelled call can still leave the row in ActiveTran.
        Dim db As clsDB = Project.DB

        If ActiveTran Is Nothing Then BeginTransaction()

        ' Unlike InsertRecord, this also writes NULL for a Result whose text is blank, such as an
        ' empty string or DBNull.Value, whose ToString is "".
        Dim strResult = IIf((DataRecord.Result.ToString.Trim = "" OrElse (IsNumeric(DataRecord.Result) AndAlso Double.IsInfinity(DataRecord.Result))),
                            "NULL",
                            DataRecord.Result.ToString.Replace(Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator, "."))

        Dim FieldList = Me.FieldList()

        Dim RecID As String = ""
        Dim ExtraFields As String = ""

        ' These are the same schema cases as in InsertRecord, and the two must stay in step,
        ' because for each schema the VALUES order must match FieldList.
        Select Case Project.SchemaVersion
            Case clsProject.enumSchemaVersion.WRDB_5
                RecID = ""
                ExtraFields = ""
            Case clsProject.enumSchemaVersion.WRDB_6, clsProject.enumSchemaVersion.WRDB_6_Extended
                RecID = If(TestNull(DataRecord.RecID, -1) < 0, NextRecID, DataRecord.RecID) & ","
                ExtraFields = ""
            Case clsProject.enumSchemaVersion.WRDB_8
                FieldList = Me.FieldList.Replace("RecID, ", "")
                RecID = ""
                ExtraFields = $",{vbCrLf}{db.SQLTextString(DataRecord.PQual)}," &
                               $"{vbCrLf}{db.SQLTextString(DataRecord.Units)}," &
                               $"{vbCrLf}{db.SQLTextString(DataRecord.Sample_ID)}," &
                               $"{vbCrLf}{db.SQLTextString(DataRecord.Sample_Type)}," &
                               $"{vbCrLf}{db.SQLTextString(DataRecord.Test_Type)}," &
                               $"{vbCrLf}{db.SQLTextString(DataRecord.Comment)}"
        End Select

        Dim strSQL As String = $"INSERT INTO {TableName} ({FieldList}) VALUES({vbCrLf}" _
                & $"{RecID} {vbCrLf}" _
                & $"{db.SQLTextString(DataRecord.StationID)}, {vbCrLf}" _
                & $"{db.SQLDateTime(DataRecord.DateTime)}, {vbCrLf}" _
                & $"{db.SQLTextString(DataRecord.PCode)}, {vbCrLf}" _
                & $"{db.SQLTextString(StoredCode(DataRecord.CCode))}, {vbCrLf}" _
                & $"{db.SQLTextString(StoredCode(DataRecord.LCode))}, {vbCrLf}" _
                & $"{db.SQLTextString(StoredCode(DataRecord.SCode))}, {vbCrLf}" _
                & $"{db.SQLTextString(StoredCode(DataRecord.QCode))}, {vbCrLf}" _
                & $"{strResult}, {vbCrLf}" _
                & $"{db.SQLTextString(DataRecord.RCode)}, {vbCrLf}" _
                & $"{db.SQLNumeric(DataRecord.LEWPct)}, {vbCrLf}" _
                & $"{db.SQLNumeric(DataRecord.DepthM)}, {vbCrLf}" _
                & $"{db.SQLTextString(DataRecord.Agency)}, {vbCrLf}" _
                & $"{db.SQLLogical(DataRecord.Validated)}, {vbCrLf}" _
                & $"{db.SQLTextString(DataRecord.Owner)}, {vbCrLf}" _
                & $"{db.SQLNumeric(DataRecord.TrackID)}, {vbCrLf}" _
                & $"{db.SQLDateTime(DataRecord.CreateUpdate)} " _
                & $"{ExtraFields})"

        UpdateNeeded = True

        ' As in InsertRecord, failure is signalled by the SQLCommandException value, not by an
        ' exception.
        Dim rowsAffected = Await db.ExecuteNonQueryAsync(strSQL, ActiveTran, ct)
        If rowsAffected = clsProject.enumNonQueryExceptions.SQLCommandException Then

            Return False

        Else

            ' NextRecID advances only when the record had no usable RecID and the insert
            ' succeeded.
            If Project.SchemaVersion < clsProject.enumSchemaVersion.WRDB_8 Then
                If DataRecord.RecID Is Nothing OrElse DataRecord.RecID = Integer.MinValue OrElse DataRecord.RecID < 0 Then
                    NextRecID += 1
                End If
            End If

            ct.ThrowIfCancellationRequested()

            Return True

        End If

    End Function

    ''' <summary>
    ''' Async form of InsertRecordFast. It walks every template column and finds each parameter by
    ''' name instead of by position. PCode, Agency, the code fields and Owner keep fixed widths,
    ''' while Station_ID and the WRDB_8 extras are cut to the column's MaxLength.
    ''' </summary>
    Public Async Function InsertRecordFastAsync(ByVal DataRecord As clsDataRecord, Optional ct As CancellationToken = Nothing) As Task(Of Boolean)

        Dim db As clsDB = Project.DB

        UpdateNeeded = True

        ' This uses the blocking BeginTransaction, so the first fast insert opens its transaction
        ' synchronously.
        If ActiveTran Is Nothing Then BeginTransaction()
        cmdInsert.Transaction = ActiveTran

        Dim tmpltDataRecord As DataTable = Project.GetTableTemplate(clsProject.enumTableTypes.Working)
        ' Columns the command skipped, such as BLOB columns or an auto-increment RecID, match no
        ' case below, so no parameter is looked up for them.
        For I = 0 To tmpltDataRecord.Columns.Count - 1
            Dim colName As String = tmpltDataRecord.Columns(I).ColumnName
            ' The lookup name must match the name the parameter was given when the command was
            ' built; for example, column Station_ID is looked up as "@STATION_ID".
            Dim paramName As String = $"@{colName}".ToUpper
            ' The template's MaxLength caps the WRDB_8 extras and Station_ID; for example, a
            ' MaxLength of 25 keeps the first 25 characters.
            Dim colMaxLen As Integer = tmpltDataRecord.Columns(I).MaxLength

            With DataRecord
                Select Case Project.SchemaVersion
                    Case clsProject.enumSchemaVersion.WRDB_8
                        Select Case tmpltDataRecord.Columns(I).ColumnName.ToUpper
                            Case "PQUAL"
                                If Not IsDBNull(.PQual) AndAlso Not .PQual Is Nothing Then
                                    cmdInsert.Parameters(paramName).Value = Left(CType(.PQual, String), colMaxLen)
                                Else
                                    cmdInsert.Parameters(paramName).Value = DBNull.Value
                                End If
                            Case "UNITS"
                                If Not IsDBNull(.Units) AndAlso Not .Units Is Nothing Then
                                    cmdInsert.Parameters(paramName).Value = Left(CType(.Units, String), colMaxLen)
                                Else
                                    cmdInsert.Parameters(paramName).Value = DBNull.Value
                                End If
                            Case "SAMPLE_ID"
                                If Not IsDBNull(.Sample_ID) AndAlso Not .Sample_ID Is Nothing Then
                                    cmdInsert.Parameters(paramName).Value = Left(CType(.Sample_ID, String), colMaxLen)
                                Else
                                    cmdInsert.Parameters(paramName).Value = DBNull.Value
                                End If
                            Case "SAMPLE_TYPE"
                                If Not IsDBNull(.Sample_Type) AndAlso Not .Sample_Type Is Nothing Then
                                    cmdInsert.Parameters(paramName).Value = Left(CType(.Sample_Type, String), colMaxLen)
                                Else
                                    cmdInsert.Parameters(paramName).Value = DBNull.Value
                                End If
                            Case "TEST_TYPE"
                                If Not IsDBNull(.Test_Type) AndAlso Not .Test_Type Is Nothing Then
                                    cmdInsert.Parameters(paramName).Value = Left(CType(.Test_Type, String), colMaxLen)
                                Else
                                    cmdInsert.Parameters(paramName).Value = DBNull.Value
                                End If
                            Case "COMMENT"
                                If Not IsDBNull(.Comment) AndAlso .Comment IsNot Nothing Then
                                    cmdInsert.Parameters(paramName).Value = Left(CType(.Comment, String), colMaxLen)
                                Else
                                    cmdInsert.Parameters(paramName).Value = DBNull.Value
                                End If
                        End Select
                    Case Else
                        Select Case colName.ToUpper
                            Case "RECID"
                                If Not tmpltDataRecord.Columns(I).AutoIncrement Then
                                    If Not IsDBNull(.RecID) AndAlso IsNumeric(.RecID) AndAlso .RecID <> Integer.MinValue AndAlso .RecID >= 0 Then
                                        cmdInsert.Parameters(paramName).Value = .RecID
                                    Else
                                        cmdInsert.Parameters(paramName).Value = NextRecID
                                        NextRecID += 1
                                    End If
                                End If
                        End Select
                End Select
            End With

            With DataRecord
                Select Case colName.ToUpper
                    Case "STATION_ID"
                        If Not IsDBNull(.StationID) AndAlso .StationID IsNot Nothing AndAlso Not String.IsNullOrEmpty(.StationID) Then
                            cmdInsert.Parameters(paramName).Value = Left(CType(.StationID, String), colMaxLen)
                        Else
                            cmdInsert.Parameters(paramName).Value = DBNull.Value
                        End If
                    Case "DATE_TIME"
                        If Not IsDBNull(.DateTime) AndAlso Not .DateTime Is Nothing AndAlso IsDate(.DateTime) Then
                            cmdInsert.Parameters(paramName).Value = .DateTime
                        Else
                            cmdInsert.Parameters(paramName).Value = DBNull.Value
                        End If
                    Case "PCODE"
                        If Not IsDBNull(.PCode) AndAlso .PCode IsNot Nothing AndAlso Not String.IsNullOrEmpty(.PCode) Then
                            cmdInsert.Parameters(paramName).Value = Left(CType(.PCode, String), 10)
                        Else
                            cmdInsert.Parameters(paramName).Value = DBNull.Value
                        End If
                    Case "LEWPCT"
                        If Not IsDBNull(.LEWPct) AndAlso IsNumeric(.LEWPct) AndAlso .LEWPct <> Single.MinValue Then
                            cmdInsert.Parameters(paramName).Value = .LEWPct
                        Else
                            cmdInsert.Parameters(paramName).Value = DBNull.Value
                        End If
                    Case "DEPTH_M"
                        If Not IsDBNull(.DepthM) AndAlso IsNumeric(.DepthM) AndAlso .DepthM <> Single.MinValue Then
                            cmdInsert.Parameters(paramName).Value = .DepthM
                        Else
                            cmdInsert.Parameters(paramName).Value = DBNull.Value
                        End If
                    Case "AGENCY"
                        If Not IsDBNull(.Agency) AndAlso .Agency IsNot Nothing AndAlso Not String.IsNullOrEmpty(.Agency) Then
                            cmdInsert.Parameters(paramName).Value = Left(CType(.Agency, String), 5)
                        Else
                            cmdInsert.Parameters(paramName).Value = DBNull.Value
                        End If
                    Case "CCODE"
                        If Not IsDBNull(.CCode) AndAlso .CCode IsNot Nothing AndAlso Not String.IsNullOrEmpty(.CCode) Then
                            cmdInsert.Parameters(paramName).Value = Left(CType(.CCode, String), 3)
                        Else
                            cmdInsert.Parameters(paramName).Value = DBNull.Value
                        End If
                    Case "LCODE"
                        If Not IsDBNull(.LCode) AndAlso .LCode IsNot Nothing AndAlso Not String.IsNullOrEmpty(.LCode) Then
                            cmdInsert.Parameters(paramName).Value = Left(CType(.LCode, String), 3)
                        Else
                            cmdInsert.Parameters(paramName).Value = DBNull.Value
                        End If
                    Case "SCODE"
                        If Not IsDBNull(.SCode) AndAlso .SCode IsNot Nothing AndAlso Not String.IsNullOrEmpty(.SCode) Then
                            cmdInsert.Parameters(paramName).Value = Left(CType(.SCode, String), 3)
                        Else
                            cmdInsert.Parameters(paramName).Value = DBNull.Value
                        End If
                    Case "QCODE"
                        If Not IsDBNull(.QCode) AndAlso .QCode IsNot Nothing AndAlso Not String.IsNullOrEmpty(.QCode) Then
                            cmdInsert.Parameters(paramName).Value = Left(CType(.QCode, String), 1)
                        Else
                            cmdInsert.Parameters(paramName).Value = DBNull.Value
                        End If
                    Case "RCODE"
                        If Not IsDBNull(.RCode) AndAlso .RCode IsNot Nothing AndAlso Not String.IsNullOrEmpty(.RCode) Then
                            cmdInsert.Parameters(paramName).Value = Left(CType(.RCode, String), 1)
                        Else
                            cmdInsert.Parameters(paramName).Value = DBNull.Value
                        End If
                    Case "RESULT"
                        If Not IsDBNull(.Result) AndAlso IsNumeric(.Result) AndAlso .Result <> Single.MinValue AndAlso Not Single.IsNaN(.Result) AndAlso Not Single.IsInfinity(.Result) Then
                            cmdInsert.Parameters(paramName).Value = CType(.Result, Single)
                        Else
                            cmdInsert.Parameters(paramName).Value = DBNull.Value
                        End If
                    Case "VALIDATED"
                        If Not IsDBNull(.Validated) AndAlso Not .Validated Is Nothing Then
                            cmdInsert.Parameters(paramName).Value = .Validated
                        Else
                            cmdInsert.Parameters(paramName).Value = DBNull.Value
                        End If
                    Case "CREATE_UPDATE"
                        If Not IsDBNull(.CreateUpdate) AndAlso Not .CreateUpdate Is Nothing AndAlso IsDate(.CreateUpdate) Then
                            cmdInsert.Parameters(paramName).Value = .CreateUpdate
                        Else
                            ' As in InsertRecordFast, a missing or non-date CreateUpdate is
                            ' replaced by the local time of this call.
                            cmdInsert.Parameters(paramName).Value = Now
                        End If
                    Case "OWNER"
                        If Not IsDBNull(.Owner) AndAlso .Owner IsNot Nothing AndAlso Not String.IsNullOrEmpty(.Owner) Then
                            cmdInsert.Parameters(paramName).Value = Left(CType(.Owner, String), 3)
                        Else
                            cmdInsert.Parameters(paramName).Value = DBNull.Value
                        End If
                    Case "TRACK_ID"
                        If Not IsDBNull(.TrackID) AndAlso .TrackID IsNot Nothing AndAlso IsNumeric(.TrackID) Then
                            cmdInsert.Parameters(paramName).Value = .TrackID
                        Else
                            cmdInsert.Parameters(paramName).Value = DBNull.Value
                        End If
                End Select
            End With
        Next
        tmpltDataRecord.Dispose()
        tmpltDataRecord = Nothing

        Try
            ' ExecuteNonQueryAsync receives ct, and the check after it throws inside the Try, so
            ' database errors and cancellation both reach the Catch and return False.
            Await cmdInsert.ExecuteNonQueryAsync(ct)
            ct.ThrowIfCancellationRequested()
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Async form of UpdateNullFields: it stamps NULL CREATE_UPDATE values inside ActiveTran and
    ''' swallows any database error. It then throws if ct was cancelled and otherwise returns True.
    ''' </summary>
    Private Async Function UpdateNullFieldsAsync(Optional ct As CancellationToken = Nothing) As Task(Of Boolean)
        Dim db As clsDB = Project.DB
        Try
            Await db.ExecuteNonQueryAsync($"UPDATE {db.FullTableName(TableName)} SET CREATE_UPDATE={db.SQLDateTime(Now)} WHERE CREATE_UPDATE IS NULL",
                                ActiveTran, ct)
        Catch ex As Exception
            ' Assume the table does not include a CREATE_UPDATE field
        End Try

        ct.ThrowIfCancellationRequested()

        db = Nothing

        Return True
    End Function

    ''' <summary>
    ''' Async form of Close. It returns True at once when no transaction is open. Otherwise it fills
    ''' empty CREATE_UPDATE values under the same conditions as Close and returns the result of
    ''' EndTransactionAsync.
    ''' </summary>
    Public Async Function CloseAsync(Optional EndTran As enumEndTransaction = enumEndTransaction.None,
                     Optional UpdateCreateUpdateField As Boolean = True,
                     Optional ct As CancellationToken = Nothing) As Task(Of Boolean)

        If ActiveTran Is Nothing Then Return True
        If EndTran = enumEndTransaction.Commit AndAlso
            UpdateNeeded AndAlso UpdateCreateUpdateField Then
            ' The fill here uses the blocking UpdateNullFields, so it neither awaits nor observes
            ' ct.
            UpdateNullFields()
        End If
        Return Await EndTransactionAsync(EndTran, ct)

    End Function

#End Region

End Class
