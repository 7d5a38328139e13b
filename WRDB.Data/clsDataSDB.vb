' Reads tables from a SQLite database file through the generic ADO.NET connection and reader
' types, with the connection built by System.Data.SQLite. Initialize opens the file once to list
' its base tables into mTableNames and then closes it. Setting ActiveTable reopens the connection
' and collects the column names, row count, distinct station IDs and PCODEs, then leaves
' mDataReader open on every row. Setting ActiveStationID replaces that reader with one limited to
' a single station. Read takes one row at a time from mDataReader into mItems and closes the
' reader and connection when no rows remain, so a table must be chosen before Read is called;
' Rewind runs the setters again to restart.
Imports System.Data.Common
Imports System.IO
Imports System.Reflection

Public Class clsDataSDB
    Inherits clsData

    ''' <summary>
    ''' Shared connection: opened by the ActiveTable and ActiveStationID setters and by
    ''' GetDataTable, and closed by Initialize, by Read at the last row, and by Close.
    ''' </summary>
    Private mConnection As DbConnection
    ''' <summary>
    ''' Forward-only reader over the active table or station that Read consumes; each table or
    ''' station change replaces it.
    ''' </summary>
    Private mDataReader As DbDataReader
    ''' <summary>
    ''' Row count of the active table or of the active station's rows; PercentComplete divides by
    ''' it.
    ''' </summary>
    Private mNumRecords As Integer

    Private Const SQLiteName As String = "System.Data.SQLite"
    Private ReadOnly SQLiteAssembly As Assembly = Nothing

    Public Sub New()
        MyBase.New()
    End Sub

    Public Overrides Sub Initialize(_Filename As String)
        MyBase.Initialize(_Filename)

        ' CreateConnection only builds the connection in a closed state, so it has to be opened
        ' here before GetSchema can list the tables.
        mDataType = enumDataType.SQLite

        CreateConnection()

        mConnection.Open()

        ' Get a list of tables from SDB file.
        Dim mDataTable As DataTable = mConnection.GetSchema("Tables")

        ' Make List of table names.
        For Each drCurrent As DataRow In mDataTable.Rows
            ' The name goes through RemoveBrackets before the duplicate check, so the list is
            ' compared and filled using that form; the ActiveTable setter wraps names in brackets
            ' again.
            Dim tmpStr As String = RemoveBrackets(CStr(drCurrent("Table_Name")))
            Dim tblType As String = CStr(drCurrent("Table_Type"))
            ' Only entries whose type is TABLE or BASE TABLE, in any letter case, are listed, so
            ' views and other kinds of entries are skipped.
            If ((tblType.ToUpper() = "TABLE" Or tblType.ToUpper() = "BASE TABLE") And (Not mTableNames.Contains(tmpStr))) Then
                mTableNames.Add(RemoveBrackets(tmpStr))
            End If
        Next

        ' The connection stays closed until a table is chosen; the ActiveTable setter opens it
        ' again.
        mConnection.Close()

    End Sub

    Public Overrides Function Read() As Boolean

        ' The base Read is checked first; when it returns False the reader is not touched.
        If Not MyBase.Read() Then
            Return False ' We have reached the end of the file.
        End If

        ' One string per column, in the column order of the SELECT *, so mItems lines up with
        ' mFieldNames.
        mItems.Clear()

        Dim dr As DbDataReader = mDataReader
        If dr.Read() Then

            For i As Integer = 0 To dr.FieldCount - 1

                ' Non-null DateTime columns are formatted by column name: DATE uses MyDateFormat,
                ' TIME uses the culture's short time pattern "t", and any other column is passed
                ' through RoundDateTime and formatted with MyDateTimeFormat.
                If dr.GetFieldType(i) Is GetType(DateTime) And Not (dr.IsDBNull(i)) Then
                    If dr.GetName(i).ToUpper() = "DATE" Then
                        mItems.Add(dr.GetDateTime(i).ToString(MyDateFormat))
                    ElseIf dr.GetName(i).ToUpper() = "TIME" Then
                        mItems.Add(dr.GetDateTime(i).ToString("t"))
                    Else
                        mItems.Add(RoundDateTime(dr.GetDateTime(i)).ToString(MyDateTimeFormat))
                    End If
                Else
                    ' Nulls become empty strings, so mItems always has FieldCount entries.
                    If dr.IsDBNull(i) Then
                        mItems.Add("")
                    Else
                        ' Carriage returns, line feeds and tabs are removed so each value stays on
                        ' one line with no tabs, e.g. "a" & vbCrLf & "b" becomes "ab".
                        mItems.Add(dr.GetValue(i).ToString().Replace(vbCrLf, "").Replace(vbCr, "").Replace(vbLf, "").Replace(vbTab, ""))
                    End If
                End If
            Next

            Return True

        End If

        ' When rows run out, the reader and connection are closed; reading again needs a new
        ' reader, which Rewind or setting the table supplies.
        mDataReader.Close()
        mConnection.Close()
        Return False

    End Function

    Public Overrides Sub Rewind()

        MyBase.Rewind()

        ' The name is taken without brackets because the setter adds them back, e.g. "[Results]"
        ' becomes "Results" and is set back as "[Results]".
        Dim tableName As String = RemoveBrackets(MyBase.ActiveTable)
        Dim stationID As String = mActiveStationID
        ' Clearing mActiveTable defeats the setter's same-table early return, so a fresh reader
        ' starting at the first row is built.
        mActiveTable = Nothing
        ActiveTable = tableName
        ' The station filter is restored only when one had been set; otherwise the reader stays
        ' over the whole table.
        If mActiveStationIDSet Then ActiveStationID = stationID

    End Sub

    Private Function CommandBuilder(da As DbDataAdapter) As DbCommandBuilder
        ' The adapter is cast to SQLiteDataAdapter, so any other adapter type raises
        ' InvalidCastException.
        Return New SQLite.SQLiteCommandBuilder(DirectCast(da, SQLite.SQLiteDataAdapter))
    End Function

    Private Sub CreateConnection()

        Try

            Dim sb As New SQLite.SQLiteConnectionStringBuilder()
            ' The file path is the only connection setting; the connection is created closed.
            sb.DataSource = mFilename
            mConnection = New SQLite.SQLiteConnection(sb.ConnectionString)
            sb = Nothing

        Catch ex As Exception
            Throw
        End Try

    End Sub

    Private Shared Sub AddParameter(cmd As DbCommand, name As String, value As String)
        Dim param As DbParameter = cmd.CreateParameter()
        param.ParameterName = name
        ' A Nothing value is sent as an empty string.
        param.Value = If(value, "")
        cmd.Parameters.Add(param)
    End Sub

    Public Overrides Property ActiveTable As String
        Get
            Return MyBase.ActiveTable
        End Get
        Set(value As String)

            ' The stored name carries brackets, so setting "Results" while "[Results]" is active
            ' returns at once and keeps the current reader.
            If mActiveTable = String.Format("[{0}]", value) Then Return

            ' Brackets quote the name inside the SQL text built below, so names containing spaces
            ' still work.
            value = String.Format("[{0}]", value)
            MyBase.ActiveTable = value

            ' The previous table's reader is closed before new commands run on this connection.
            If Me.mConnection.State = ConnectionState.Open Then
                mDataReader.Close()
            End If

            If mConnection.State = ConnectionState.Closed Then
                mConnection.Open()
            End If

            ' Make a list of field names for this table.
            mFieldNames.Clear()
            Dim dtCommand As DbCommand = mConnection.CreateCommand()
            dtCommand.CommandText = String.Format("SELECT * FROM {0}", value)
            ' SchemaOnly returns the column names without fetching any rows.
            Dim dr As DbDataReader = dtCommand.ExecuteReader(CommandBehavior.SchemaOnly)
            If dr IsNot Nothing Then

                For i As Integer = 0 To dr.FieldCount - 1
                    mFieldNames.Add(dr.GetName(i))
                Next
                dr.Close()

                ' Get Record Count
                dtCommand = mConnection.CreateCommand()
                dtCommand.CommandText = String.Format("SELECT COUNT(*) FROM {0}", value)
                mNumRecords = CInt(dtCommand.ExecuteScalar)

                mStationIDs.Clear()

                ' Station IDs are gathered only when a STATION_ID column exists; the sorted list's
                ' first entry goes into the field, not the property, so the reader is not limited
                ' to that station.
                If ContainsFieldName("STATION_ID") Then
                    ' Create a list of stations in this table
                    Dim sidCommand As DbCommand = mConnection.CreateCommand()
                    sidCommand.CommandText = String.Format("SELECT DISTINCT STATION_ID FROM {0}", value)
                    dr = sidCommand.ExecuteReader()

                    While (dr IsNot Nothing AndAlso dr.Read())
                        If Not dr.IsDBNull(0) Then
                            ' CStr turns numeric station IDs into strings so the list holds only
                            ' text.
                            mStationIDs.Add(CStr(dr.GetValue(0))) 'NOTE: Could use a list here, but in the future maybe something more complicated
                        End If
                    End While

                    dr.Close()
                    mStationIDs.Sort()

                    If mStationIDs.Count > 0 Then mActiveStationID = mStationIDs(0)
                End If

                mPCodes.Clear()

                ' GetString requires the PCODE values to be stored as text.
                If ContainsFieldName("PCODE") Then
                    Dim pCommand As DbCommand = mConnection.CreateCommand()
                    pCommand.CommandText = String.Format("SELECT DISTINCT PCODE FROM {0}", value)
                    dr = pCommand.ExecuteReader()

                    While (dr IsNot Nothing AndAlso dr.Read())
                        If Not dr.IsDBNull(0) Then
                            mPCodes.Add(dr.GetString(0))
                        End If
                    End While

                    dr.Close()
                    mPCodes.Sort()
                End If

                Dim drCommand As DbCommand = mConnection.CreateCommand()
                drCommand.CommandText = String.Format("SELECT * FROM {0}", value)
                ' This unfiltered reader stays open for Read until a station is chosen or the
                ' table changes.
                mDataReader = drCommand.ExecuteReader()

            End If

        End Set
    End Property

    Public Overrides Property ActiveStationID As String
        Get
            Return MyBase.ActiveStationID
        End Get
        Set(value As String)

            MyBase.ActiveStationID = value
            ' Assumes a table was set first, since mDataReader must already exist here.
            If Me.mDataReader.IsClosed = False Then mDataReader.Close()
            If mConnection.State = ConnectionState.Closed Then mConnection.Open()

            Dim dtCommand As DbCommand = mConnection.CreateCommand()
            ' The station value travels as a parameter; the table name is placed into the SQL text
            ' because identifiers cannot be parameters.
            AddParameter(dtCommand, "@StationID", value)
            dtCommand.CommandText = String.Format("SELECT COUNT(*) FROM {0} WHERE Station_ID=@StationID", mActiveTable)
            mNumRecords = CInt(dtCommand.ExecuteScalar)

            ' Get the minimum and maximum dates
            dtCommand.CommandText = String.Format("SELECT MIN(Date_Time),MAX(Date_Time) FROM {0} WHERE Station_ID=@StationID GROUP BY Station_ID", mActiveTable)
            Dim dr As DbDataReader = dtCommand.ExecuteReader()
            If Not dr Is Nothing And dr.Read() Then
                mMinDate = CDate(TestNull(dr.GetValue(0), New Date(1901, 1, 1)))
                mMaxDate = CDate(TestNull(dr.GetValue(1), New Date(1901, 1, 1)))
            End If
            dr.Close()

            ' Generate a list of PCode (parameters) at this station
            dtCommand.CommandText = String.Format("SELECT DISTINCT PCODE FROM {0} WHERE Station_ID=@StationID", mActiveTable)
            dr = dtCommand.ExecuteReader()
            mPCodes.Clear()
            Do While dr IsNot Nothing And dr.Read()
                If Not dr.IsDBNull(0) Then
                    mPCodes.Add(CStr(dr.GetValue(0)))
                End If
            Loop
            dr.Close()
            dtCommand.Dispose()

            ' A new command gets its own parameter because dtCommand has just been disposed.
            Dim drCommand As DbCommand = mConnection.CreateCommand
            AddParameter(drCommand, "@StationID", value)
            drCommand.CommandText = String.Format("SELECT * FROM {0} WHERE Station_ID=@StationID", mActiveTable)
            mDataReader = drCommand.ExecuteReader()

        End Set
    End Property

    ''' <summary>
    ''' Returns date and result pairs in date order for one station and parameter, from either a
    ''' long layout (PCODE and RESULT columns) or a wide layout where PCode names a column.
    ''' </summary>
    Public Overloads Function GetDataTable(StationID As String, PCode As String) As DataTable

        ' The station must appear in mStationIDs, which the ActiveTable setter fills.
        If Not mStationIDs.Contains(StationID) Then Throw New ApplicationException("SQLite table does not contain the station: " & StationID)

        If ContainsFieldName(PCode) Then
            FieldIndex(PCode)
        ElseIf (ContainsFieldName("PCODE") And ContainsFieldName("RESULT")) = False Then
            Throw New ApplicationException("SQLite table does not contain the column: " & PCode)
        End If

        If ContainsFieldName("DATE_TIME") Then
            FieldIndex("DATE_TIME")
        Else
            Throw New ApplicationException("SQLite table does not contain the column: DATE_TIME")
        End If

        Dim dt As DataTable = SetupDataTable(enumDataTableColumns.Station_Result)
        If mConnection.State = ConnectionState.Closed Then mConnection.Open()
        Dim drCommand As DbCommand = mConnection.CreateCommand()
        AddParameter(drCommand, "@StationID", StationID)
        ' The long layout takes priority whenever PCODE and RESULT both exist, even if PCode also
        ' names a column.
        If ContainsFieldName("PCODE") And ContainsFieldName("RESULT") Then
            AddParameter(drCommand, "@PCode", PCode)
            drCommand.CommandText = String.Format("SELECT DATE_TIME,RESULT FROM {0} WHERE STATION_ID=@StationID AND PCODE=@PCode ORDER BY DATE_TIME", MyBase.ActiveTable)
        Else
            ' In the wide layout PCode is written into the SQL as a column name and renamed
            ' RESULT, so both layouts fill the same two columns.
            drCommand.CommandText = String.Format("SELECT DATE_TIME,{0} AS RESULT FROM {1} WHERE STATION_ID=@StationID ORDER BY DATE_TIME", PCode, MyBase.ActiveTable)
        End If

        Dim dr As DbDataReader = drCommand.ExecuteReader
        ' Row values are copied as returned, in the order DATE_TIME then RESULT.
        Do While Not dr Is Nothing And dr.Read()
            'dr(0) = DateTime; dr(1) = result
            dt.Rows.Add(New Object() {dr.GetValue(0), dr.GetValue(1)})
        Loop
        dr.Close()
        Return dt

    End Function

    Protected Overrides Sub GetMinMaxDates()

        ' Runs on mConnection as it stands, so the connection must already be open.
        Dim dtCommand As DbCommand = mConnection.CreateCommand
        dtCommand.CommandText = String.Format("SELECT MIN(DATE_TIME) AS MINDATE, MAX(DATE_TIME) AS MAXDATE FROM {0}", mActiveTable)
        Dim dr As DbDataReader = dtCommand.ExecuteReader(CommandBehavior.SingleRow)
        Do While dr IsNot Nothing And dr.Read
            ' Null aggregates from an empty table become Date.MinValue and Date.MaxValue.
            mMinDate = CDate(TestNull(dr.GetValue(0), Date.MinValue))
            mMaxDate = CDate(TestNull(dr.GetValue(1), Date.MaxValue))
        Loop
        dr.Close()

    End Sub

    Public Overrides Function PercentComplete() As Double
        ' E.g. record 250 of 1000 gives 25.
        Return mRecordNum * 100.0 / mNumRecords
    End Function

    Public Overrides Sub Close()

        MyBase.Close()
        ' The null-conditional call allows Close before any table has been chosen.
        Me.mDataReader?.Close()
        mConnection.Close()

    End Sub

#Region "IDisposable Support"

    Private disposed As Boolean = False

    ''' <summary>
    ''' The connection is disposed only on the disposing path; the flag is set on both paths, so a
    ''' second call does nothing.
    ''' </summary>
    Protected Overrides Sub Dispose(disposing As Boolean)

        If Not Me.disposed Then
            If disposing Then
                mDataReader = Nothing
                mConnection.Dispose()
                mConnection = Nothing
            End If
        End If

        Me.disposed = True
    End Sub

#End Region


End Class
