' Imports SCADA readings from a SQL Server or Oracle table into a WRDB table. Load and Save keep
' the connection settings in an ini section, after the base class's keys. BuildMapping and Import
' each open a connection through clsDB and use SourceColumns to get the real column names.
' BuildMapping passes the distinct tags to ShowMapping. Import needs LoadMapping to succeed, then
' reads the rows in the import date range, maps each one with ApplyMapping, and saves all mapped
' records in one batch.
Imports System.Data.Common
Imports WRDB.Data

''' <summary>
''' Imports from a table of a SCADA database (SQL Server or Oracle) whose first three columns are
''' the tag, the date and time, and the value. Tags are mapped to WRDB stations and PCodes by the
''' mapping file.
''' </summary>
Public Class clsImportSCADA
    Inherits clsImport

    Public Property DatabaseType As clsDB.enumDBType = clsDB.enumDBType.SQL_Server
    Public Property ServerName As String = ""
    Public Property DatabaseName As String = ""
    Public Property UserName As String = ""
    Public Property Password As String = ""
    Public Property SourceTable As String = ""
    Public Property IgnoreZeros As Boolean = False

    Public Sub New(ConnectionName As String)
        Me.ConnectionName = ConnectionName
        Me.ConnectionType = enumConnectionType.SCADA
    End Sub

    Public Overrides Function Load(SectionName As String, Optional IniFile As clsIniFile = Nothing) As Boolean
        Try
            If Not MyBase.Load(SectionName, IniFile) Then Return False
            ' The type is stored as its integer value (see Save), and Enum.Parse maps that back to
            ' a member. A parse failure falls to the Catch, so Load returns False.
            DatabaseType = [Enum].Parse(GetType(clsDB.enumDBType), GetKey(SectionName, enumTaskKey.DatabaseType, CInt(clsDB.enumDBType.SQL_Server), IniFile))
            ServerName = GetKey(SectionName, enumTaskKey.ServerName, "", IniFile)
            DatabaseName = GetKey(SectionName, enumTaskKey.DatabaseName, "", IniFile)
            UserName = GetKey(SectionName, enumTaskKey.UserName, "", IniFile)
            Password = GetKey(SectionName, enumTaskKey.Password, "", IniFile)
            SourceTable = GetKey(SectionName, enumTaskKey.SourceTable, "", IniFile)
            IgnoreZeros = CBool(GetKey(SectionName, enumTaskKey.IgnoreZeros, False, IniFile))
            Return True
        Catch ex As Exception
            ' Any failure to read a key returns False instead of throwing.
            Return False
        End Try
    End Function

    Public Overrides Sub Save(SectionName As String, Optional IniFile As clsIniFile = Nothing)
        MyBase.Save(SectionName, IniFile)
        SetKey(SectionName, enumTaskKey.DatabaseType, CInt(DatabaseType), IniFile)
        SetKey(SectionName, enumTaskKey.ServerName, ServerName, IniFile)
        SetKey(SectionName, enumTaskKey.DatabaseName, DatabaseName, IniFile)
        SetKey(SectionName, enumTaskKey.UserName, UserName, IniFile)
        SetKey(SectionName, enumTaskKey.Password, Password, IniFile)
        SetKey(SectionName, enumTaskKey.SourceTable, SourceTable, IniFile)
        SetKey(SectionName, enumTaskKey.IgnoreZeros, IgnoreZeros, IniFile)
    End Sub

    ''' <summary>
    ''' Names of the tag, date/time and value columns (the first three of the source table).
    ''' </summary>
    Private Function SourceColumns(db As clsDB, conn As DbConnection) As String()
        ' WHERE 1=0 returns no rows but still carries the schema, so the column names are read
        ' without scanning the table. GetName(2) throws if the table has fewer than three columns.
        Using rdr = db.ExecuteReader($"SELECT * FROM {SourceTable} WHERE 1=0", conn)
            Return {rdr.GetName(0), rdr.GetName(1), rdr.GetName(2)}
        End Using
    End Function

    Public Overrides Sub BuildMapping(MappingFile As String)
        MyBase.BuildMapping(MappingFile)
        Try
            Dim db As clsDB = clsDB.GetDataProvider(DatabaseType, ServerName, DatabaseName, UserName, Password, 60)
            Dim Tags As New List(Of String)
            Using conn = db.CreateConnection
                conn.Open()
                Dim Cols() As String = SourceColumns(db, conn)
                Using rdr = db.ExecuteReader($"SELECT DISTINCT {Cols(0)} FROM {SourceTable}", conn)
                    While rdr.Read
                        ' A null tag becomes an empty string, so a table with null tags lists one
                        ' "" entry.
                        Tags.Add(TestNull(rdr.GetValue(0), "").ToString)
                    End While
                End Using
            End Using
            ' Any error while reading reaches ErrorMsg, and then no mapping is shown.
            ShowMapping(Tags)
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    Public Overrides Async Function Import(prog As IProgress(Of clsProgress), progDetail As IProgress(Of clsProgress), ct As Threading.CancellationToken) As Task(Of Boolean)
        Try
            Await MyBase.Import(prog, progDetail, ct)
            If Not LoadMapping() Then Return False
            prog?.Report(New clsProgress($"Reading SCADA table {SourceTable}", True))
            Dim db As clsDB = clsDB.GetDataProvider(DatabaseType, ServerName, DatabaseName, UserName, Password, 60)
            Dim Recs As New List(Of clsDataRecord)
            Using conn = db.CreateConnection
                Await conn.OpenAsync(ct)
                Dim Cols() As String = SourceColumns(db, conn)
                ' The dates go in as parameters, but the column and table names are spliced in as
                ' text. BETWEEN includes both the first and last dates.
                Using cmd As DbCommand = db.CreateCommand($"SELECT {Cols(0)}, {Cols(1)}, {Cols(2)} FROM {SourceTable} WHERE {Cols(1)} BETWEEN {db.ParameterName("First")} AND {db.ParameterName("Last")}", conn)
                    AddParameter(db, cmd, db.ParameterName("First"), FirstImportDate)
                    AddParameter(db, cmd, db.ParameterName("Last"), LastImportDate)
                    Using rdr = Await cmd.ExecuteReaderAsync(ct)
                        While Await rdr.ReadAsync(ct)
                            ' Rows with no date or value are skipped without notice. A null tag is
                            ' still kept and is mapped as "".
                            If rdr.IsDBNull(1) OrElse rdr.IsDBNull(2) Then Continue While
                            Dim Value As Double = Convert.ToDouble(rdr.GetValue(2))
                            ' The test is below 0.0001, not equal to zero, so with IgnoreZeros set
                            ' a value of -3 or 0.00005 is also dropped.
                            If IgnoreZeros AndAlso Value < 0.0001 Then Continue While
                            ' Station and PCode start empty for ApplyMapping to fill in. A record
                            ' is kept only when ApplyMapping returns True.
                            Dim Rec As New clsDataRecord("", Convert.ToDateTime(rdr.GetValue(1)), "", Value)
                            If ApplyMapping(TestNull(rdr.GetValue(0), "").ToString, Rec) Then Recs.Add(Rec)
                        End While
                    End Using
                End Using
            End Using
            ' All records stay in memory until the reader is done, then they are saved in a single
            ' call. The logged count is the value this call returns.
            Dim n As Integer = Await SaveRecordsAsync(Recs, progDetail, ct)
            AppendLog($"Imported {n} new records to {WRDBProjectName}/{WRDBTable}.")
            Return True
        Catch ex As OperationCanceledException
            AppendLog($"Import of {ConnectionName} cancelled by user.")
            ErrorsOccurred = True
            Return False
        Catch ex As Exception
            AppendError($"Error occurred while trying to import {ConnectionName} from SCADA table {SourceTable}.", ex)
            ErrorsOccurred = True
            Return False
        Finally
            ' Runs on every exit path, including the early return when LoadMapping fails.
            prog?.Report(Nothing)
        End Try
    End Function

End Class
