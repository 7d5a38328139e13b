Imports System.IO
Imports System.Data.Common
Imports WRDB.Data

''' <summary>
''' One scheduled import connection, stored in settings section Connection_i (or in an .impconfig
''' file). The derived classes read their source; this class holds the schedule, the destination,
''' the date range and the mapping, and writes the records.
''' </summary>
Public MustInherit Class clsImport

    ''' <summary>
    ''' The order is the index of frmNewImport.cboType.
    ''' </summary>
    Public Enum enumConnectionType
        File
        SCADA
        Aquarius
        Hydrolynx
    End Enum

    ''' <summary>
    ''' The order is the index of frmImportScheduled.cboTimeOption.
    ''' </summary>
    Public Enum enumImportTimeOption
        Times
        Interval
    End Enum

    Public Property ConnectionName As String = ""
    Public Property ConnectionType As enumConnectionType
    Public Property WRDBProjectName As String = ""
    Public Property WRDBTable As String = ""
    Public Property MappingFile As String = ""
    Public Property MinDays As Integer = 1
    Public Property MaxDays As Integer = 0
    Public Property NumLastRows As Integer = 0
    Public Property Activated As Boolean = True
    Public Property OverrideDateRange As Boolean = False
    Public Property FirstDate As Date = Today.AddDays(-7)
    Public Property LastDate As Date = Today
    Public Property ImportTimeOption As enumImportTimeOption = enumImportTimeOption.Times
    Public Property ImportInterval As Integer = 60

    Public Property Project As clsProject = Nothing
    Public Property ErrorsOccurred As Boolean = False
    Public Property FirstImportDate As Date
    Public Property LastImportDate As Date
    Public Property DeleteBeforeDate As Date

    Public Property dictMapping As New Dictionary(Of String, clsMapping)

    ''' <summary>
    ''' Times of day joined by ", ", e.g. "08:00, 13:30".
    ''' </summary>
    Private _ImportTimes As String = "03:00"

    ''' <summary>
    ''' Last run of each time of day ("yyyy/MM/dd HH:mm" joined by ", "), or the last run for an
    ''' interval.
    ''' </summary>
    Friend Property LastImportDates As String = ""

    Public Function ImportTimes() As String
        Return _ImportTimes
    End Function

    ''' <summary>
    ''' Creates the import of the type stored in the section, or Nothing when the section holds no
    ''' connection.
    ''' </summary>
    Public Shared Function GetImport(Section As String, ini As clsIniFile) As clsImport
        Dim Name As String = GetKey(Section, enumTaskKey.ConnectionName, "", ini)
        If Name = "" Then Return Nothing
        Dim ConnType As enumConnectionType
        If Not [Enum].TryParse(GetKey(Section, enumTaskKey.ConnectionType, "0", ini), ConnType) Then Return Nothing
        Select Case ConnType
            Case enumConnectionType.File : Return New clsImportFile(Name)
            Case enumConnectionType.SCADA : Return New clsImportSCADA(Name)
            Case enumConnectionType.Aquarius : Return New clsImportAquarius(Name)
            Case enumConnectionType.Hydrolynx : Return New clsImportHydrolynx(Name)
        End Select
        Return Nothing
    End Function

    Public Overridable Function Load(Section As String, Optional IniFile As clsIniFile = Nothing) As Boolean
        Try
            ConnectionName = GetKey(Section, enumTaskKey.ConnectionName, ConnectionName, IniFile)
            WRDBProjectName = GetKey(Section, enumTaskKey.WRDBProjectName, "", IniFile)
            WRDBTable = GetKey(Section, enumTaskKey.WRDBTable, "", IniFile)
            MappingFile = GetKey(Section, enumTaskKey.MappingFile, "", IniFile)
            MinDays = CInt(GetKey(Section, enumTaskKey.MinDays, MinDays, IniFile))
            MaxDays = CInt(GetKey(Section, enumTaskKey.MaxDays, MaxDays, IniFile))
            NumLastRows = CInt(GetKey(Section, enumTaskKey.NumLastRows, 0, IniFile))
            Activated = CBool(GetKey(Section, enumTaskKey.Activated, True, IniFile))
            OverrideDateRange = CBool(GetKey(Section, enumTaskKey.OverrideDateRange, False, IniFile))
            FirstDate = Date.Parse(GetKey(Section, enumTaskKey.FirstDate, FirstDate.ToString("s"), IniFile), Globalization.CultureInfo.InvariantCulture)
            LastDate = Date.Parse(GetKey(Section, enumTaskKey.LastDate, LastDate.ToString("s"), IniFile), Globalization.CultureInfo.InvariantCulture)
            _ImportTimes = GetKey(Section, enumTaskKey.ImportTimes, _ImportTimes, IniFile)
            ImportTimeOption = CInt(GetKey(Section, enumTaskKey.ImportTimeOption, 0, IniFile))
            ImportInterval = CInt(GetKey(Section, enumTaskKey.ImportInterval, ImportInterval, IniFile))
            LastImportDates = GetKey(Section, enumTaskKey.LastImportDates, "", IniFile)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Overridable Sub Save(Section As String, Optional IniFile As clsIniFile = Nothing)
        SetKey(Section, enumTaskKey.ConnectionName, ConnectionName, IniFile)
        SetKey(Section, enumTaskKey.ConnectionType, CInt(ConnectionType), IniFile)
        SetKey(Section, enumTaskKey.WRDBProjectName, WRDBProjectName, IniFile)
        SetKey(Section, enumTaskKey.WRDBTable, WRDBTable, IniFile)
        SetKey(Section, enumTaskKey.MappingFile, MappingFile, IniFile)
        SetKey(Section, enumTaskKey.MinDays, MinDays, IniFile)
        SetKey(Section, enumTaskKey.MaxDays, MaxDays, IniFile)
        SetKey(Section, enumTaskKey.NumLastRows, NumLastRows, IniFile)
        SetKey(Section, enumTaskKey.Activated, Activated, IniFile)
        SetKey(Section, enumTaskKey.OverrideDateRange, OverrideDateRange, IniFile)
        SetKey(Section, enumTaskKey.FirstDate, FirstDate.ToString("s"), IniFile)
        SetKey(Section, enumTaskKey.LastDate, LastDate.ToString("s"), IniFile)
        SetKey(Section, enumTaskKey.ImportTimes, _ImportTimes, IniFile)
        SetKey(Section, enumTaskKey.ImportTimeOption, CInt(ImportTimeOption), IniFile)
        SetKey(Section, enumTaskKey.ImportInterval, ImportInterval, IniFile)
        SetKey(Section, enumTaskKey.LastImportDates, LastImportDates, IniFile)
    End Sub

    ''' <summary>
    ''' Takes the new times of day (when given and the option is Times) and marks every run due up
    ''' to now as done, so the next run comes at the next time of day or after one interval.
    ''' </summary>
    Public Sub ResetLastImportDates(Optional Text As String = Nothing)
        If Text IsNot Nothing AndAlso ImportTimeOption = enumImportTimeOption.Times Then _ImportTimes = Text
        If ImportTimeOption = enumImportTimeOption.Times Then
            LastImportDates = String.Join(", ", From t In TimesOfDay() Select LastSlot(t, Now).ToString("yyyy/MM/dd HH:mm"))
        Else
            LastImportDates = Now.ToString("yyyy/MM/dd HH:mm")
        End If
    End Sub

    ''' <summary>
    ''' True when a time of day has passed since its last run, or the interval has elapsed.
    ''' </summary>
    Public Function IsImportDue(Current As Date) As Boolean
        Dim Last() As String = LastImportDates.Split({","c}, StringSplitOptions.RemoveEmptyEntries)
        If ImportTimeOption = enumImportTimeOption.Interval Then
            Dim LastRun As Date
            If Last.Length = 0 OrElse Not Date.TryParse(Last(0).Trim, LastRun) Then Return True
            Return Current >= LastRun.AddMinutes(ImportInterval)
        End If
        Dim Times As List(Of TimeSpan) = TimesOfDay()
        For i As Integer = 0 To Times.Count - 1
            Dim LastRun As Date = Date.MinValue
            If i < Last.Length Then Date.TryParse(Last(i).Trim, LastRun)
            If LastRun < LastSlot(Times(i), Current) Then Return True
        Next
        Return False
    End Function

    Private Function TimesOfDay() As List(Of TimeSpan)
        Dim lst As New List(Of TimeSpan)
        For Each s As String In _ImportTimes.Split({" "c, ","c, ";"c}, StringSplitOptions.RemoveEmptyEntries)
            If IsDate(s) Then lst.Add(CDate(s).TimeOfDay)
        Next
        Return lst
    End Function

    ''' <summary>
    ''' The latest occurrence of the time of day at or before Current.
    ''' </summary>
    Private Shared Function LastSlot(TimeOfDay As TimeSpan, Current As Date) As Date
        Dim Slot As Date = Current.Date.Add(TimeOfDay)
        Return If(Slot <= Current, Slot, Slot.AddDays(-1))
    End Function

    ''' <summary>
    ''' Gives the connection a mapping file (in the WRDB folder, named after the connection) when it
    ''' has none; the derived classes then fill it.
    ''' </summary>
    Public Overridable Sub BuildMapping(MappingFile As String)
        If String.IsNullOrEmpty(Me.MappingFile) Then Me.MappingFile = Path.Combine(WRDBPath(), $"{ConnectionName} Mapping.txt")
    End Sub

    ''' <summary>
    ''' Shows frmBuildMapping over the source series given and saves the mapping on OK.
    ''' </summary>
    Protected Sub ShowMapping(SeriesNames As IEnumerable(Of String))
        If Not LoadMapping() Then Exit Sub
        With New frmBuildMapping
            .dictMapping = dictMapping
            If WRDBProjectName <> "" Then .Project = New clsProject(WRDBProjectName)
            For Each s In SeriesNames.Distinct
                .TreeView1.Nodes.Add(s).Checked = dictMapping.ContainsKey(s)
            Next
            .TreeView1.CheckBoxes = True
            If .ShowDialog = DialogResult.OK Then SaveMapping()
        End With
    End Sub

    ''' <summary>
    ''' Reads the tab-delimited mapping file (source key, Station_ID, PCode, Depth, LCode, CCode,
    ''' QCode; one header line). A file that does not exist yet gives an empty mapping.
    ''' </summary>
    Public Function LoadMapping() As Boolean
        dictMapping = New Dictionary(Of String, clsMapping)
        If Not File.Exists(MappingFile) Then Return True
        Try
            For Each Line As String In File.ReadAllLines(MappingFile).Skip(1)
                If Line.Trim = "" Then Continue For
                Dim f() As String = (Line & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab).Split(vbTab)
                dictMapping(f(0)) = New clsMapping With {.StationID = f(1), .PCode = f(2), .Depth = IIf(IsNumeric(f(3)), Val(f(3)), Double.NaN), .LCode = f(4), .CCode = f(5), .QCode = f(6)}
            Next
            Return True
        Catch ex As Exception
            AppendError($"Unable to read mapping file {MappingFile}.", ex)
            ErrorsOccurred = True
            Return False
        End Try
    End Function

    Public Sub SaveMapping()
        Using sw As New StreamWriter(MappingFile, False)
            sw.WriteLine(String.Join(vbTab, {"Source", "Station_ID", "PCode", "Depth_M", "LCode", "CCode", "QCode"}))
            For Each kvp In dictMapping
                With kvp.Value
                    sw.WriteLine(String.Join(vbTab, {kvp.Key, .StationID, .PCode, If(Double.IsNaN(.Depth), "", .Depth.ToString(Globalization.CultureInfo.InvariantCulture)), .LCode, .CCode, .QCode}))
                End With
            Next
        End Using
    End Sub

    ''' <summary>
    ''' Opens the destination project and sets the date range: the fixed range when overridden;
    ''' otherwise from the newest record in the table (at least MinDays back) to now. Records older
    ''' than MaxDays are to be deleted (DeleteBeforeDate; none when 0).
    ''' </summary>
    Public Overridable Async Function Import(prog As IProgress(Of clsProgress), progDetail As IProgress(Of clsProgress), ct As Threading.CancellationToken) As Task(Of Boolean)
        ErrorsOccurred = False
        Project = New clsProject(WRDBProjectName)
        LastImportDate = Now
        DeleteBeforeDate = IIf(MaxDays > 0, Today.AddDays(-MaxDays), Nothing)
        If OverrideDateRange Then
            FirstImportDate = FirstDate
            LastImportDate = LastDate.Date.AddDays(1).AddSeconds(-1)
        Else
            Dim Newest As Date = TestNull(Await Project.DB.ExecuteScalarAsync($"SELECT MAX(Date_Time) FROM {Project.FullTableName(WRDBTable)}"), Date.MinValue)
            If Newest = Date.MinValue AndAlso MaxDays > 0 Then Newest = DeleteBeforeDate
            ' File imports ignore the minimum number of days.
            Dim Days As Integer = IIf(ConnectionType = enumConnectionType.File, 0, MinDays)
            FirstImportDate = IIf(Newest < Now.AddDays(-Days), Newest, Now.AddDays(-Days))
        End If
        Return True
    End Function

    ''' <summary>
    ''' Applies the mapping entry of the source key to the record; False when the key is not
    ''' mapped.
    ''' </summary>
    Protected Function ApplyMapping(Key As String, Rec As clsDataRecord) As Boolean
        Dim m As clsMapping = Nothing
        If Not dictMapping.TryGetValue(Key, m) Then Return False
        Rec.StationID = m.StationID.ToUpper
        Rec.PCode = m.PCode.ToUpper
        If Not Double.IsNaN(m.Depth) Then Rec.DepthM = m.Depth
        If m.LCode <> "" Then Rec.LCode = m.LCode.ToUpper
        If m.CCode <> "" Then Rec.CCode = m.CCode.ToUpper
        If m.QCode <> "" Then Rec.QCode = m.QCode.ToUpper
        Return True
    End Function

    ''' <summary>
    ''' Adds a parameter holding the value (its type from the value) to the command.
    ''' </summary>
    Friend Shared Sub AddParameter(db As clsDB, cmd As DbCommand, Name As String, Value As Object)
        Dim p As DbParameter = db.Parameter(cmd, Name, If(Value Is Nothing, GetType(String), Value.GetType))
        p.Value = If(Value, DBNull.Value)
        cmd.Parameters.Add(p)
    End Sub

    ''' <summary>
    ''' Replaces the records of each station and PCode in the range the new records cover, inserts
    ''' the new ones, deletes those before DeleteBeforeDate, then updates the tracking record and the
    ''' journal. Returns the number of records added.
    ''' </summary>
    Protected Async Function SaveRecordsAsync(Recs As List(Of clsDataRecord), prog As IProgress(Of clsProgress), ct As Threading.CancellationToken) As Task(Of Integer)
        Dim db As clsDB = Project.DB
        Dim TableName As String = Project.FullTableName(WRDBTable)
        Using conn As DbConnection = db.CreateConnection
            Await conn.OpenAsync(ct)
            For Each grp In Recs.GroupBy(Function(r) (CStr(r.StationID), CStr(r.PCode)))
                Using cmd As DbCommand = db.CreateCommand($"DELETE FROM {TableName} WHERE Station_ID={db.ParameterName("Station_ID")} AND PCode={db.ParameterName("PCode")} AND Date_Time BETWEEN {db.ParameterName("First")} AND {db.ParameterName("Last")}", conn)
                    AddParameter(db, cmd, db.ParameterName("Station_ID"), grp.Key.Item1)
                    AddParameter(db, cmd, db.ParameterName("PCode"), grp.Key.Item2)
                    AddParameter(db, cmd, db.ParameterName("First"), grp.Min(Function(r) CDate(r.DateTime)))
                    AddParameter(db, cmd, db.ParameterName("Last"), grp.Max(Function(r) CDate(r.DateTime)))
                    Await cmd.ExecuteNonQueryAsync(ct)
                End Using
            Next
            If DeleteBeforeDate <> Nothing Then
                Using cmd As DbCommand = db.CreateCommand($"DELETE FROM {TableName} WHERE Date_Time<{db.ParameterName("Before")}", conn)
                    AddParameter(db, cmd, db.ParameterName("Before"), DeleteBeforeDate)
                    Dim n As Integer = Await cmd.ExecuteNonQueryAsync(ct)
                    If n > 0 Then AppendLog($"Deleted {n} records from {WRDBTable} before {DeleteBeforeDate:d}.")
                End Using
            End If
        End Using

        Using tbl = Await clsWRDBTable.CreateAsync(Project, WRDBTable, ct)
            For i As Integer = 0 To Recs.Count - 1
                ct.ThrowIfCancellationRequested()
                Await tbl.InsertRecordAsync(Recs(i), ct)
                If i Mod 100 = 0 Then prog?.Report(New clsProgress($"Adding records to {WRDBTable}", i, Recs.Count, True))
            Next
            Await tbl.CloseAsync(clsWRDBTable.enumEndTransaction.Commit, True, ct)
        End Using

        If Recs.Count > 0 Then
            Project.UpdateTrackingRecord(WRDBTable, Project.GetRecordCount(WRDBTable), True)
            frmJournal.AddJournalEntry(Project, WRDBTable, frmJournal.enumJournalEntry.Import, Recs.Count, "", $"Scheduled import: {ConnectionName}", "", Date.MinValue, True)
        End If
        Return Recs.Count
    End Function

End Class
