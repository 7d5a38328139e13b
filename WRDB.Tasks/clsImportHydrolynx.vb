' Imports sensor readings (sensor, date and time, value) from .csv files in a local folder or an
' FTP folder, maps each sensor to a station and PCode through the base mapping file, and saves
' them with SaveRecordsAsync. GetFiles gathers the files, downloading FTP files into a temporary
' folder, and ReadFiles parses them; BuildMapping uses the pair to list the sensors for the
' mapping form, and Import uses it to build records. Import runs the base Import for the date
' window, then LoadMapping, reading, filtering and saving, and last, when enabled, the
' missing-data calculation of frmCalcMissing. Load and Save add the source, resampling and
' missing-data settings to the base section.
Imports System.Globalization
Imports System.IO
Imports FluentFTP
Imports WRDB.Data

''' <summary>
''' Imports the .csv files a Hydrolynx system writes (one reading a line: sensor, date and time,
''' value) from a folder or an FTP server. Sensors are mapped to WRDB stations and PCodes by the
''' mapping file; afterwards missing data may be filled by interpolation/extrapolation.
''' </summary>
Public Class clsImportHydrolynx
    Inherits clsImport

    ''' <summary>
    ''' Chooses the branch taken by GetFiles; it is saved as its integer value.
    ''' </summary>
    Public Enum enumImportFrom
        Folder
        FTP
    End Enum

    Public Property ImportFrom As enumImportFrom = enumImportFrom.Folder
    Public Property ImportFolder As String = ""
    Public Property ServerName As String = ""
    Public Property UserName As String = ""
    Public Property Password As String = ""
    Public Property Resample As Boolean = False
    Public Property ResampleInterval As Integer = 60

    Public Property MissingActivated As Boolean = False
    Public Property MissingMethod As Integer = 0
    Public Property MissingThreshold As Double = 60
    Public Property MissingTimestep As Double = 5
    Public Property ExtrapBasis As Double = 24
    ''' <summary>
    ''' Number of days back from today where the missing-data scan starts; the scan's end is passed
    ''' as the start of tomorrow.
    ''' </summary>
    Public Property ScanDays As Double = 48
    Public Property MissingQCode As String = ""
    Public Property CheckValues As Boolean = False

    Public Sub New(ConnectionName As String)
        Me.ConnectionName = ConnectionName
        Me.ConnectionType = enumConnectionType.Hydrolynx
    End Sub

    Public Overrides Function Load(SectionName As String, Optional IniFile As clsIniFile = Nothing) As Boolean
        Try
            If Not MyBase.Load(SectionName, IniFile) Then Return False
            ' Enum.Parse accepts the stored integer or a member name; other text throws, and Load
            ' then returns False.
            ImportFrom = [Enum].Parse(GetType(enumImportFrom), GetKey(SectionName, enumTaskKey.ImportFrom, 0, IniFile))
            ImportFolder = GetKey(SectionName, enumTaskKey.ImportFolder, "", IniFile)
            ServerName = GetKey(SectionName, enumTaskKey.ServerNameHydrolynx, "", IniFile)
            UserName = GetKey(SectionName, enumTaskKey.UserNameHydrolynx, "", IniFile)
            Password = GetKey(SectionName, enumTaskKey.PasswordHydrolynx, "", IniFile)
            Resample = CBool(GetKey(SectionName, enumTaskKey.Resample, False, IniFile))
            ResampleInterval = CInt(GetKey(SectionName, enumTaskKey.ResampleInterval, 60, IniFile))
            MissingActivated = CBool(GetKey(SectionName, enumTaskKey.MissingActivated, False, IniFile))
            MissingMethod = CInt(GetKey(SectionName, enumTaskKey.MissingMethod, 0, IniFile))
            ' Val reads a period as the decimal point whatever the culture, which matches the
            ' invariant text that Save writes.
            MissingThreshold = Val(GetKey(SectionName, enumTaskKey.MissingThreshold, 60, IniFile))
            MissingTimestep = Val(GetKey(SectionName, enumTaskKey.MissingTimestep, 5, IniFile))
            ExtrapBasis = Val(GetKey(SectionName, enumTaskKey.ExtrapBasis, 24, IniFile))
            ScanDays = Val(GetKey(SectionName, enumTaskKey.ScanDays, 48, IniFile))
            MissingQCode = GetKey(SectionName, enumTaskKey.MissingQCode, "", IniFile)
            CheckValues = CBool(GetKey(SectionName, enumTaskKey.CheckValues, False, IniFile))
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Overrides Sub Save(SectionName As String, Optional IniFile As clsIniFile = Nothing)
        MyBase.Save(SectionName, IniFile)
        SetKey(SectionName, enumTaskKey.ImportFrom, CInt(ImportFrom), IniFile)
        SetKey(SectionName, enumTaskKey.ImportFolder, ImportFolder, IniFile)
        SetKey(SectionName, enumTaskKey.ServerNameHydrolynx, ServerName, IniFile)
        SetKey(SectionName, enumTaskKey.UserNameHydrolynx, UserName, IniFile)
        SetKey(SectionName, enumTaskKey.PasswordHydrolynx, Password, IniFile)
        SetKey(SectionName, enumTaskKey.Resample, Resample, IniFile)
        SetKey(SectionName, enumTaskKey.ResampleInterval, ResampleInterval, IniFile)
        SetKey(SectionName, enumTaskKey.MissingActivated, MissingActivated, IniFile)
        SetKey(SectionName, enumTaskKey.MissingMethod, MissingMethod, IniFile)
        SetKey(SectionName, enumTaskKey.MissingThreshold, MissingThreshold.ToString(CultureInfo.InvariantCulture), IniFile)
        SetKey(SectionName, enumTaskKey.MissingTimestep, MissingTimestep.ToString(CultureInfo.InvariantCulture), IniFile)
        SetKey(SectionName, enumTaskKey.ExtrapBasis, ExtrapBasis.ToString(CultureInfo.InvariantCulture), IniFile)
        SetKey(SectionName, enumTaskKey.ScanDays, ScanDays.ToString(CultureInfo.InvariantCulture), IniFile)
        SetKey(SectionName, enumTaskKey.MissingQCode, MissingQCode, IniFile)
        SetKey(SectionName, enumTaskKey.CheckValues, CheckValues, IniFile)
    End Sub

    ''' <summary>
    ''' Copies the .csv files of the folder (or of the FTP folder) to a local folder and returns
    ''' their paths.
    ''' </summary>
    Private Function GetFiles(LocalFolder As String) As List(Of String)
        ' Folder files are returned in place and LocalFolder is not used; only .csv files directly
        ' in the folder are taken.
        If ImportFrom = enumImportFrom.Folder Then Return Directory.GetFiles(ImportFolder, "*.csv").ToList
        Dim lst As New List(Of String)
        Using conn As New FtpClient(ServerName, UserName, Password, 0, Nothing, Nothing)
            ' AutoConnect finds connection settings and connects before the listing is requested.
            conn.AutoConnect()
            For Each Remote As String In conn.GetNameListing(ImportFolder)
                ' Listing entries may be full paths, so the text after the last slash is taken as
                ' the file name; the extension test ignores case.
                Dim FileName As String = Remote.Split({"/"c}, StringSplitOptions.RemoveEmptyEntries).Last
                If Not FileName.ToLower.EndsWith(".csv") Then Continue For
                Dim Local As String = Path.Combine(LocalFolder, FileName)
                ' The remote path is rebuilt from ImportFolder and the name, so an empty
                ' ImportFolder fetches the name relative to the server's current folder.
                conn.DownloadFile(Local, IIf(ImportFolder = "", "", ImportFolder & "/") & FileName)
                lst.Add(Local)
            Next
        End Using
        Return lst
    End Function

    ''' <summary>
    ''' Readings of the files as (sensor, date, value); lines that are not readings (headers) are
    ''' skipped.
    ''' </summary>
    Private Function ReadFiles(Files As List(Of String)) As List(Of (Sensor As String, DateTime As Date, Value As Double))
        Dim lst As New List(Of (String, Date, Double))
        For Each FileName In Files
            For Each Line As String In File.ReadAllLines(FileName)
                Dim Items() As String = Line.Split(","c)
                ' Lines with fewer than three comma-separated fields are skipped, and fields after
                ' the third are ignored.
                If Items.Length < 3 Then Continue For
                Dim dt As Date, v As Double
                ' Header lines fail these parses: the second field must be a date in the current
                ' culture and the third an invariant-culture number, each after trimming spaces
                ' and quotes.
                If Not Date.TryParse(Items(1).Trim(" "c, """"c), dt) Then Continue For
                If Not Double.TryParse(Items(2).Trim(" "c, """"c), NumberStyles.Float, CultureInfo.InvariantCulture, v) Then Continue For
                lst.Add((Items(0).Trim(" "c, """"c), dt, v))
            Next
        Next
        Return lst
    End Function

    Public Overrides Sub BuildMapping(MappingFile As String)
        ' The base call sets a default mapping file when none is set; ShowMapping removes
        ' duplicate sensor names from the sorted list.
        MyBase.BuildMapping(MappingFile)
        Try
            Using tmp As New clsTempPath
                ShowMapping(ReadFiles(GetFiles(tmp.Path)).Select(Function(r) r.Sensor).OrderBy(Function(s) s))
            End Using
        Catch ex As Exception
            ' Errors are shown through ErrorMsg here, while Import logs them with AppendError.
            ErrorMsg("", ex)
        End Try
    End Sub

    Public Overrides Async Function Import(prog As IProgress(Of clsProgress), progDetail As IProgress(Of clsProgress), ct As Threading.CancellationToken) As Task(Of Boolean)
        Try
            Await MyBase.Import(prog, progDetail, ct)
            ' A failed read is already logged and flagged by LoadMapping; a mapping file that does
            ' not exist gives an empty mapping, so no reading is mapped and no record is added.
            If Not LoadMapping() Then Return False
            prog?.Report(New clsProgress($"Reading Hydrolynx files from {ImportFolder}", True))
            Dim Recs As New List(Of clsDataRecord)
            Using tmp As New clsTempPath
                ' GetFiles runs on a worker thread so the FTP downloads do not block the caller;
                ' the temporary folder lives until the files are read.
                For Each r In ReadFiles(Await Task.Run(Function() GetFiles(tmp.Path)))
                    If r.DateTime < FirstImportDate OrElse r.DateTime > LastImportDate Then Continue For
                    ' With ResampleInterval 60, 13:00 (780 minutes) is kept, while 13:05 and
                    ' 13:00:30 (780.5 minutes) are dropped; an interval of 0 keeps every reading.
                    If Resample AndAlso ResampleInterval <> 0 AndAlso r.DateTime.TimeOfDay.TotalMinutes Mod ResampleInterval <> 0 Then Continue For
                    ' Station and PCode start empty; ApplyMapping fills them, and readings of
                    ' unmapped sensors are dropped.
                    Dim Rec As New clsDataRecord("", r.DateTime, "", r.Value)
                    If ApplyMapping(r.Sensor, Rec) Then Recs.Add(Rec)
                Next
            End Using
            Dim n As Integer = Await SaveRecordsAsync(Recs, progDetail, ct)
            AppendLog($"Imported {n} new records to {WRDBProjectName}/{WRDBTable}.")

            ' Runs after the save even when no record was added, over the ScanDays before today
            ' through the end of today rather than over the import window.
            If MissingActivated Then
                prog?.Report(New clsProgress("Calculating missing data", True))
                Using frm As New frmCalcMissing(Project, WRDBTable, progDetail)
                    Dim res = Await frm.Calc_Missing(Today.AddDays(-ScanDays), Today.AddDays(1), MissingThreshold, MissingTimestep, ExtrapBasis, MissingMethod,
                                                     MissingQCode, True, False, CheckValues, ct, progDetail)
                    AppendLog($"Calculated {res.NumAdded} missing records in {WRDBProjectName}/{WRDBTable}.")
                End Using
            End If
            Return True
        Catch ex As OperationCanceledException
            AppendLog($"Import of {ConnectionName} cancelled by user.")
            ErrorsOccurred = True
            Return False
        Catch ex As Exception
            AppendError($"Error occurred while trying to import {ConnectionName} from Hydrolynx.", ex)
            ErrorsOccurred = True
            Return False
        Finally
            prog?.Report(Nothing)
        End Try
    End Function

End Class
