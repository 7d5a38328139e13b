Imports System.Drawing.Printing
Imports System.Globalization
Imports System.IO
Imports System.Threading
Imports WRDB.Data
Imports WRDB.Data.modCommon

''' <summary>
''' The import engine: reads a data file through WRDB.Data's readers (clsData), lets the user map its columns in the
''' preview (frmPreviewData), converts the rows into WRDB records (stations, date-times, PCodes and codes, conversion
''' groups and multipliers), validates them against the support tables and writes them to a tab-delimited file
''' (DataTable) that clsProject.ImportTableAsync appends to the table. Codes missing from the support tables are
''' written to one file per support table in TempPath (Stations.txt, PCodes.txt, ...), which frmMain.ImportSupport
''' imports.
''' </summary>
Public Class clsWRDBImport
    Implements IDisposable

    Public Enum enumTables
        tStationTable
        tPCodeTable
        tCCodeTable
        tRCodeTable
        tQCodeTable
        tBranchTable
        tStationGroupTable
        tPCodeGroupTable
        tConvGroupTable
        tAgencyTable
    End Enum

    Public Enum enumIncrement
        incrRow
        incrTime
    End Enum

    ''' <summary>Layout of the import file; Database is a file of arbitrary columns, one record or station-time per row.</summary>
    Public Enum enumFormat
        Database
        USGS
        Tabular
        HourDay
        DayMonth
        DateHour
    End Enum

    ''' <summary>The reader of the import file, record by record (Items of the current record, 0-based).</summary>
    Public Class clsImportDataSource
        Implements IDisposable

        Private ReadOnly ds As clsData
        Private ReadOnly mItems As New List(Of String)

        Friend Sub New(DataSource As clsData)
            ds = DataSource
        End Sub

        Public Function Read() As Boolean
            mItems.Clear()
            If Not ds.Read() Then Return False
            Dim n As Integer = ds.FieldNames.Count
            If ds.FieldNames.All(Function(f) f = "") Then n = Integer.MaxValue
            ' clsData gives no item count: items are taken until the record ends.
            Try
                For i As Integer = 0 To n - 1
                    mItems.Add(ds.Items(i))
                Next
            Catch ex As ArgumentOutOfRangeException
            End Try
            Return True
        End Function

        Public Sub Rewind()
            mItems.Clear()
            ds.Rewind()
        End Sub

        Public ReadOnly Property NumItems As Integer
            Get
                Return mItems.Count
            End Get
        End Property

        ''' <summary>Item of the current record ("" beyond its end).</summary>
        Public ReadOnly Property Items(Index As Integer) As String
            Get
                Return If(Index >= 0 AndAlso Index < mItems.Count, If(mItems(Index), ""), "")
            End Get
        End Property

        Public ReadOnly Property FieldNames As List(Of String)
            Get
                Return ds.FieldNames
            End Get
        End Property

        Public ReadOnly Property Data As clsData
            Get
                Return ds
            End Get
        End Property

        Public Sub Dispose() Implements IDisposable.Dispose
            ds.Close()
            ds.Dispose()
        End Sub
    End Class

    ''' <summary>Fields of a WRDB data table that a column can be mapped to (beside date parts, Ignore and PCodes).</summary>
    Friend Shared ReadOnly DataFields As String() = {"Station_ID", "Date_Time", "PCode", "LEW_Pct", "Depth_M", "CCode", "LCode", "SCode", "QCode", "Agency",
                                                     "RCode", "Result", "Validated", "Track_ID", "PQual", "Units", "Sample_ID", "Sample_Type", "Test_Type", "Comment"}
    ''' <summary>Parts of the date-time a column can hold.</summary>
    Friend Shared ReadOnly DateFields As String() = {"Date", "Time", "Date_Time_Comb", "Year", "Month", "Day", "Hour", "Minute"}

    ''' <summary>Support table (file name in TempPath) and key field of each enumTables member.</summary>
    Private Shared ReadOnly SupportTables As (Table As clsProject.enumTableTypes, Key As String)() = {
        (clsProject.enumTableTypes.Stations, "Station_ID"), (clsProject.enumTableTypes.PCodes, "PCode"), (clsProject.enumTableTypes.CCodes, "CCode"),
        (clsProject.enumTableTypes.RCodes, "RCode"), (clsProject.enumTableTypes.QCodes, "QCode"), (clsProject.enumTableTypes.Branches, "Branch_ID"),
        (clsProject.enumTableTypes.StaGrp, "StationGroup"), (clsProject.enumTableTypes.PCodeGrp, "PCodeGroup"), (clsProject.enumTableTypes.ConvGrp, "ConvGroup"),
        (clsProject.enumTableTypes.Agencies, "Agency")}

    Private ReadOnly Project As clsProject
    Private ReadOnly PrintDoc As PrintDocument
    Private ReadOnly ValidLists As New Dictionary(Of enumTables, HashSet(Of String))
    Private ReadOnly PCodeLimits As New Dictionary(Of String, (Min As Double, Max As Double))(System.StringComparer.OrdinalIgnoreCase)
    Private ReadOnly NewCodes As New Dictionary(Of enumTables, SortedDictionary(Of String, String))
    ''' <summary>Support import: the file's columns that are fields of each support table (beside its key); NewCodes holds the rows' lines.</summary>
    Private ReadOnly SupportFields As New Dictionary(Of enumTables, List(Of Integer))
    Private _WRDBDataSource As clsImportDataSource
    Private FileAsked As Boolean

    Public Sub New(PrintDoc As PrintDocument, Project As clsProject)
        Me.PrintDoc = PrintDoc
        Me.Project = Project
        modWRDBImport.WRDBProject = Project
        ConvertGroup = New clsConvertGroup
        TempPath = New clsTempPath
        DataTable = Path.Combine(TempPath.Path, "Data.txt")
    End Sub

#Region "Properties"

    Public Property ImportFilename As String = ""
    Public Property DataFormat As enumFormat = enumFormat.Database
    Public Property Delimiters As String = ""
    Public Property OtherDelimiter As String = "|"
    Public Property UseHeadings As Boolean = True
    Public Property CultureName As String = "(Current)"
    Public Property ExcelSheet As String = ""
    Public Property ExcelTable As String = ""
    Public Property NumCols As Integer
    Public ReadOnly Property MaxColumns As Integer = 1000

    Public Property Increment As Integer = 1
    Public Property IncrementType As enumIncrement = enumIncrement.incrRow

    Public Property DataYear As Integer
    Public Property DataMonth As Integer
    Public Property DataDay As Integer
    Public Property DataTime As String = ""
    ''' <summary>Times in the file are daylight saving times (converted to standard time).</summary>
    Public Property DST As Boolean
    Public ReadOnly Property MonthList As String = "Jan;Feb;Mar;Apr;May;Jun;Jul;Aug;Sep;Oct;Nov;Dec"

    Public Property StationID As String = ""
    Public Property StationName As String = ""
    Public Property StationGroup As String = ""
    Public Property StationType As String = ""
    Public Property HUC As String = ""
    Public Property Latitude As String = ""
    Public Property Longitude As String = ""
    Public Property DrArea As String = ""
    Public Property Agency As String = ""
    Public Property DataAgency As String = ""

    Public Property PCode As String = ""
    ''' <summary>PCodes named in the file's header (USGS), with their descriptions.</summary>
    Public ReadOnly Property PCodes As New Dictionary(Of String, String)
    Public Property PCodeGroup As String = ""
    Public Property CCode As String = ""
    Public Property LCode As String = ""
    Public Property SCode As String = ""
    Public Property QCode As String = ""
    ''' <summary>The RCode column is converted through its conversion group too.</summary>
    Public Property RCodeConvGroup As Boolean
    Public Property ConvertGroup As clsConvertGroup
    ''' <summary>Conversion group for the PCodes of the columns that have none of their own.</summary>
    Public Property PCodeConvGroup As String = "(None)"
    Public Property Multiplier As Double = 1
    Public Property LEW_Pct As String = ""
    Public Property Depth_M As String = ""

    ''' <summary>Field (or PCode) each column of the file is imported as ("Ignore" to skip it).</summary>
    Public ReadOnly Property Columns As String() = New String(MaxColumns - 1) {}
    Public ReadOnly Property CCodes As String() = New String(MaxColumns - 1) {}
    Public ReadOnly Property Multipliers As String() = New String(MaxColumns - 1) {}
    Public ReadOnly Property ConversionGroups As String() = New String(MaxColumns - 1) {}
    ''' <summary>Pattern (Like, ignoring case) a column's value must match for the row to be imported.</summary>
    Public ReadOnly Property Filters As String() = New String(MaxColumns - 1) {}
    Public ReadOnly Property Depths As Double() = New Double(MaxColumns - 1) {}

    Public Property Description As String = ""
    Public Property JournalDescription As String = ""
    Public ReadOnly Property TempPath As clsTempPath
    ''' <summary>The converted records: a tab-delimited file with the table's field names in its first line.</summary>
    Public ReadOnly Property DataTable As String
    Public Property NumRecordsImported As Integer
    Public Property ValidateSupport As Boolean = True
    ''' <summary>The file holds support records (stations, PCodes, ...), written to the support files instead of the data.</summary>
    Public Property AssumeSupport As Boolean
    Public Property SkipPreview As Boolean
    ''' <summary>Scenario of the WDM series to import (Observed, Computed); this version has no WDM reader.</summary>
    Public Property WDMScenario As String = ""
    Public Property BackupFirst As Boolean
    ''' <summary>Warnings from the last conversion (bad dates, values, codes outside the support tables).</summary>
    Public ReadOnly Property Warnings As New List(Of String)

    Public ReadOnly Property WRDBDataSource As clsImportDataSource
        Get
            Return _WRDBDataSource
        End Get
    End Property

#End Region

#Region "Validation lists"

    Public Sub SetValidList(Table As enumTables, List As IEnumerable(Of String))
        If List Is Nothing Then ValidLists.Remove(Table) : Return
        ValidLists(Table) = New HashSet(Of String)(List.Select(Function(s) s.Trim), System.StringComparer.OrdinalIgnoreCase)
    End Sub

    Public Sub SetValidPCodeLimits(PCode As String, MinLimit As Double, MaxLimit As Double)
        PCodeLimits(PCode.Trim) = (MinLimit, MaxLimit)
    End Sub

    ''' <summary>The codes of a support table's valid list (none when it is not set).</summary>
    Friend Function ValidCodes(Table As enumTables) As IEnumerable(Of String)
        Dim lst As HashSet(Of String) = Nothing
        Return If(ValidLists.TryGetValue(Table, lst), lst.OrderBy(Function(s) s), Enumerable.Empty(Of String))
    End Function

    ''' <summary>Notes a code missing from its support table (when that table's list is set); Name describes it.</summary>
    Private Sub CheckCode(Table As enumTables, Code As String, Optional Name As String = "")
        If String.IsNullOrWhiteSpace(Code) Then Return
        Dim lst As HashSet(Of String) = Nothing
        If Not ValidLists.TryGetValue(Table, lst) OrElse lst.Contains(Code) Then Return
        If Not NewCodes.ContainsKey(Table) Then NewCodes(Table) = New SortedDictionary(Of String, String)(System.StringComparer.OrdinalIgnoreCase)
        If Not NewCodes(Table).ContainsKey(Code) Then
            NewCodes(Table).Add(Code, Name)
            Warnings.Add($"{SupportTables(Table).Key} '{Code}' is not in the {SupportTables(Table).Table} table.")
        End If
    End Sub

#End Region

#Region "Data source"

    ''' <summary>Opens the import file with the reader its type calls for (text files with the delimiters and headings chosen).</summary>
    Public Async Function SetDataSourceAsync(prog As IProgress(Of clsProgress), ct As CancellationToken) As Task(Of Boolean)
        prog?.Report(New clsProgress($"Opening {Path.GetFileName(ImportFilename)}..."))
        If _WRDBDataSource IsNot Nothing Then _WRDBDataSource.Dispose() : _WRDBDataSource = Nothing
        ' No file given (Import Data File, Import into a Support table): the user picks it, once per import.
        If ImportFilename = "" AndAlso Not FileAsked Then
            FileAsked = True
            Using dlg As New OpenFileDialog With {.Title = "Select File(s) to Import", .Multiselect = True, .CheckFileExists = True,
                                                  .Filter = "Text Files (*.txt;*.csv;*.tab;*.prn)|*.txt;*.csv;*.tab;*.prn|Excel Workbooks (*.xlsx)|*.xlsx|All Files (*.*)|*.*"}
                If dlg.ShowDialog() <> DialogResult.OK Then Return False
                ImportFilename = String.Join(";", dlg.FileNames)
            End Using
        End If
        Dim FileName As String = ImportFiles.FirstOrDefault
        If FileName Is Nothing OrElse Not File.Exists(FileName) Then Return False

        Await Task.Run(Sub()
                           Dim ds As clsData = clsData.Instantiate(FileName)
                           If TypeOf ds Is clsDataText Then
                               Dim FirstLine As String = If(File.ReadLines(FileName).FirstOrDefault, "")
                               If Delimiters = "" Then Delimiters = If(FirstLine.Contains(vbTab), vbTab, If(FirstLine.Contains(","), ",", " "))
                               ' A header-format file names its layout in the first item of its first line.
                               Dim Tag As String = FirstLine.Split(Delimiters.ToCharArray).FirstOrDefault.Trim(""""c, " "c)
                               Dim f As enumFormat
                               If [Enum].TryParse(Tag, True, f) AndAlso f <> enumFormat.Database AndAlso f <> enumFormat.USGS Then
                                   DataFormat = f
                               ElseIf FirstLine.StartsWith("#") AndAlso File.ReadLines(FileName).Any(Function(s) s.StartsWith("agency_cd")) Then
                                   DataFormat = enumFormat.USGS
                               End If
                               Dim Tabular As Boolean = DataFormat = enumFormat.Database
                               DirectCast(ds, clsDataText).Initialize(FileName, Delimiters, UseHeadings AndAlso Tabular, Tabular)
                           ElseIf TypeOf ds Is clsDataExcel AndAlso ExcelSheet <> "" Then
                               ds.ActiveTable = ExcelSheet
                           End If
                           _WRDBDataSource = New clsImportDataSource(ds)
                       End Sub, ct)
        prog?.Report(Nothing)
        Return True
    End Function

    ''' <summary>Reads from the reader given (the data entry grid's rows).</summary>
    Friend Sub SetDataSource(ds As clsData)
        If _WRDBDataSource IsNot Nothing Then _WRDBDataSource.Dispose()
        _WRDBDataSource = New clsImportDataSource(ds)
    End Sub

    ''' <summary>The files to import (ImportFilename may hold several, separated by ";").</summary>
    Private Function ImportFiles() As String()
        If File.Exists(ImportFilename) Then Return {ImportFilename}
        Return ImportFilename.Split({";"c}, StringSplitOptions.RemoveEmptyEntries)
    End Function

    ''' <summary>Maps the columns of a Database-format file: WRDB fields and date parts by name, other columns ignored.</summary>
    Public Sub SetDefaultColumns()
        NumCols = Math.Min(WRDBDataSource.FieldNames.Count, MaxColumns)
        For i As Integer = 0 To NumCols - 1
            Dim fn As String = WRDBDataSource.FieldNames(i).Trim
            Dim fld As String = DataFields.Concat(DateFields).FirstOrDefault(Function(f) f.Equals(fn, StringComparison.OrdinalIgnoreCase))
            Columns(i) = If(fld, If(ValidLists.ContainsKey(enumTables.tPCodeTable) AndAlso ValidLists(enumTables.tPCodeTable).Contains(fn), fn.ToUpper, "Ignore"))
            CCodes(i) = "" : Multipliers(i) = "1" : ConversionGroups(i) = "(None)" : Filters(i) = "" : Depths(i) = Double.NaN
        Next
    End Sub

#End Region

#Region "Preview and data entry"

    ''' <summary>
    ''' Shows the preview (unless SkipPreview) so that the user can map the columns, then converts the file into
    ''' DataTable. Returns False when the user cancels or nothing can be imported.
    ''' </summary>
    Public Async Function ShowPreview(Owner As Form, prog As IProgress(Of clsProgress), Optional ct As CancellationToken = Nothing) As Task(Of Boolean)
        If WRDBDataSource Is Nothing AndAlso Not Await SetDataSourceAsync(prog, ct) Then Return False
        Using frm As New frmPreviewData(Me)
            If SkipPreview Then
                If Not Await frm.ReadHeaderAsync(True) Then Return False
            ElseIf frm.ShowDialog(Owner) <> DialogResult.OK Then
                Return False
            End If
        End Using
        Dim ok As Boolean = Await ConvertAsync(prog, ct)
        If Warnings.Count > 0 AndAlso Not SkipPreview Then ShowWarnings(Owner)
        Return ok
    End Function

    ''' <summary>Lists the warnings of the conversion in the import log.</summary>
    Private Sub ShowWarnings(Owner As Form)
        ProgressForm = New frmProgress
        Dim NumWarnings As Integer = 0
        PrintText($"Import of {ImportFilename}: {NumRecordsImported:N0} records converted; {Warnings.Count:N0} warnings.")
        PrintText()
        For Each w As String In Warnings
            PrintWarning(w, NumWarnings)
        Next
        ProgressForm.ShowDialog(Owner)
        ProgressForm.Dispose()
        ProgressForm = Nothing
    End Sub

    ''' <summary>Shows the data entry form (the preview with an empty grid to type date-times and values in), then converts what was entered.</summary>
    Public Function ShowDataEntry(Owner As Form) As Boolean
        Using frm As New frmPreviewData(Me, True)
            If frm.ShowDialog(Owner) <> DialogResult.OK Then Return False
        End Using
        Return Convert(Nothing, CancellationToken.None)
    End Function

#End Region

#Region "Conversion"

    ''' <summary>One value to import: the column's field, PCode, codes, multiplier, group, depth and the date parts it sets.</summary>
    Private Class clsColumn
        Public Index As Integer
        Public Field As String
        Public CCode As String
        Public Multiplier As Double
        Public ConvGroup As String
        Public Depth As Double
        Public Filter As String
        Public Year, Month, Day As Integer
        Public Hour As Double = Double.NaN
    End Class

    ''' <summary>Reads every record of the file through the mapping and writes the records to DataTable (and the new support codes to TempPath).</summary>
    Public Async Function ConvertAsync(prog As IProgress(Of clsProgress), ct As CancellationToken) As Task(Of Boolean)
        Return Await Task.Run(Function() Convert(prog, ct), ct)
    End Function

    Private Function Convert(prog As IProgress(Of clsProgress), ct As CancellationToken) As Boolean
        Warnings.Clear()
        NewCodes.Clear()
        SupportFields.Clear()
        NumRecordsImported = 0
        Dim Culture As CultureInfo = If(String.IsNullOrEmpty(CultureName) OrElse CultureName.StartsWith("(Current"), CultureInfo.CurrentCulture, New CultureInfo(CultureName))

        ' Fixed fields: columns named after a WRDB field or a date part; value columns: Result, or a PCode per column (wide files).
        Dim FieldCol As New Dictionary(Of String, clsColumn)(System.StringComparer.OrdinalIgnoreCase)
        Dim ValueCols As New List(Of clsColumn)
        For i As Integer = 0 To NumCols - 1
            Dim c As New clsColumn With {.Index = i, .Field = If(Columns(i), "").Trim, .CCode = If(CCodes(i), "").Trim.ToUpper,
                                         .Multiplier = If(IsNumeric(Multipliers(i)), Val(Multipliers(i)), 1), .ConvGroup = If(If(ConversionGroups(i), "(None)") = "(None)", PCodeConvGroup, ConversionGroups(i)),
                                         .Depth = Depths(i), .Filter = If(Filters(i), "").Trim}
            If c.Field = "" OrElse c.Field.Equals("Ignore", StringComparison.OrdinalIgnoreCase) Then
                If c.Filter <> "" Then FieldCol("Filter" & i) = c
                Continue For
            End If
            Dim m As Integer = ListItem(c.Field, MonthList, False)
            If c.Field.StartsWith("Day ", StringComparison.OrdinalIgnoreCase) AndAlso IsNumeric(c.Field.Substring(4)) Then
                c.Day = Val(c.Field.Substring(4)) : ValueCols.Add(c)
            ElseIf c.Field.StartsWith("Hour ", StringComparison.OrdinalIgnoreCase) Then
                Dim h As Date
                If IsNumeric(c.Field.Substring(5)) Then
                    c.Hour = Val(c.Field.Substring(5)) : ValueCols.Add(c)
                ElseIf Date.TryParse(c.Field.Substring(5), Culture, DateTimeStyles.NoCurrentDateDefault, h) AndAlso h.TimeOfDay.TotalHours > 0 Then
                    c.Hour = h.TimeOfDay.TotalHours : ValueCols.Add(c)
                Else
                    FieldCol("Date") = c
                End If
            ElseIf m > 0 AndAlso DataFormat = enumFormat.DayMonth Then
                c.Month = m : ValueCols.Add(c)
            ElseIf c.Field.Equals("Result", StringComparison.OrdinalIgnoreCase) Then
                ValueCols.Add(c)
            ElseIf DataFields.Concat(DateFields).Contains(c.Field, System.StringComparer.OrdinalIgnoreCase) Then
                FieldCol(c.Field) = c
            Else
                ValueCols.Add(c)  ' a PCode
            End If
        Next
        If ValueCols.Count = 0 AndAlso Not AssumeSupport Then
            Warnings.Add("No column is mapped to Result or to a PCode; nothing can be imported.")
            Return False
        End If

        Dim OutFields As New List(Of String) From {"Station_ID", "Date_Time", "PCode", "LEW_Pct", "Depth_M", "CCode", "LCode", "SCode", "QCode", "Agency", "RCode", "Result"}
        For Each fld In FieldCol.Keys
            If DataFields.Contains(fld, System.StringComparer.OrdinalIgnoreCase) AndAlso Not OutFields.Contains(fld, System.StringComparer.OrdinalIgnoreCase) Then OutFields.Add(fld)
        Next

        Dim HeaderRows As Integer = Choose(DataFormat + 1, 0, 0, 5, 3, 3, 3)
        Dim RowNum As Integer = 0, LastDate As Date = Date.MinValue
        Using sw As New StreamWriter(DataTable, False, Text.Encoding.UTF8)
            sw.WriteLine(String.Join(vbTab, OutFields))
            For Each FileName As String In ImportFiles()
                If FileName <> WRDBDataSource.Data.FileName Then
                    _WRDBDataSource.Dispose()
                    _WRDBDataSource = New clsImportDataSource(clsData.Instantiate(FileName))
                End If
                With WRDBDataSource
                    .Rewind()
                    For h As Integer = 1 To HeaderRows
                        If Not .Read() Then Exit For
                    Next
                    If DataFormat = enumFormat.USGS Then
                        ' after the comments come the column names and the field widths
                        Do While .Read() AndAlso .Items(0).StartsWith("#")
                        Loop
                        .Read()
                    End If
                    Do While .Read()
                        ct.ThrowIfCancellationRequested()
                        If .NumItems = 0 OrElse (.NumItems = 1 AndAlso .Items(0).Trim = "") Then Continue Do
                        RowNum += 1
                        If RowNum Mod 1000 = 0 Then prog?.Report(New clsProgress($"Converting records; rows read: {RowNum:N0}", False))
                        If Not RowPassesFilters(FieldCol.Values.Concat(ValueCols)) Then Continue Do

                        Dim Value = Function(fld As String) As String
                                        Dim c As clsColumn = Nothing
                                        Return If(FieldCol.TryGetValue(fld, c), .Items(c.Index).Trim, "")
                                    End Function
                        Dim RowDate As Date
                        Dim HasDate As Boolean = GetRowDate(Value, Culture, RowDate)
                        If IncrementType = enumIncrement.incrRow Then
                            If Increment > 1 AndAlso (RowNum - 1) Mod Increment <> 0 Then Continue Do
                        ElseIf HasDate AndAlso LastDate <> Date.MinValue AndAlso (RowDate - LastDate).TotalMinutes < Increment Then
                            Continue Do
                        End If
                        If HasDate Then LastDate = RowDate

                        If AssumeSupport Then
                            WriteSupportRow(Value)
                            Continue Do
                        End If

                        Dim Sta As String = If(FieldCol.ContainsKey("Station_ID"), Value("Station_ID"), StationID).ToUpper
                        If Sta = "" Then Warnings.Add($"Row {RowNum}: no Station ID; skipped.") : Continue Do

                        For Each vc In ValueCols
                            Dim sResult As String = .Items(vc.Index).Trim
                            If sResult = "" Then Continue For
                            Dim rec As New Dictionary(Of String, String)(System.StringComparer.OrdinalIgnoreCase)
                            For Each fld In FieldCol.Keys
                                If DataFields.Contains(fld, System.StringComparer.OrdinalIgnoreCase) Then rec(fld) = Value(fld)
                            Next
                            ' the date-time of this value: the row's, or set by the column (a day, month or hour column)
                            Dim dt As Date = RowDate, ok As Boolean = HasDate
                            If vc.Day > 0 OrElse vc.Month > 0 OrElse Not Double.IsNaN(vc.Hour) Then
                                ok = ColumnDate(vc, Value, Culture, dt)
                            End If
                            If Not ok Then Warnings.Add($"Row {RowNum}: invalid date-time; skipped.") : Continue For
                            If DST AndAlso TimeZoneInfo.Local.IsDaylightSavingTime(dt) Then dt = dt.AddHours(-1)

                            Dim pc As String
                            If vc.Field.Equals("Result", StringComparison.OrdinalIgnoreCase) OrElse vc.Day > 0 OrElse vc.Month > 0 OrElse Not Double.IsNaN(vc.Hour) Then
                                pc = If(rec.ContainsKey("PCode") AndAlso rec("PCode") <> "", rec("PCode"), PCode)
                            Else
                                pc = vc.Field
                            End If
                            pc = pc.ToUpper
                            ConvertGroup.ConvertValue(vc.ConvGroup, pc)
                            If pc = "" Then Warnings.Add($"Row {RowNum}: no PCode; skipped.") : Continue For

                            ' a remark code may precede the value (e.g. "<0.5")
                            Dim RCode As String = If(rec.ContainsKey("RCode"), rec("RCode"), "")
                            Do While sResult <> "" AndAlso "<>~*".Contains(sResult(0))
                                RCode &= sResult(0) : sResult = sResult.Substring(1).Trim
                            Loop
                            If RCodeConvGroup AndAlso FieldCol.ContainsKey("RCode") Then ConvertGroup.ConvertValue(FieldCol("RCode").ConvGroup, RCode)
                            Dim Result As Double
                            If Not Double.TryParse(sResult, NumberStyles.Float Or NumberStyles.AllowThousands, Culture, Result) Then
                                Warnings.Add($"Row {RowNum}: value '{sResult}' of {pc} is not a number; skipped.") : Continue For
                            End If
                            Result *= vc.Multiplier * Multiplier
                            Dim lim As (Min As Double, Max As Double)
                            If PCodeLimits.TryGetValue(pc, lim) AndAlso (Result < lim.Min OrElse Result > lim.Max) Then
                                Warnings.Add($"Row {RowNum}: {pc} value {Result} is outside its limits ({lim.Min} to {lim.Max}).")
                            End If

                            rec("Station_ID") = Sta
                            rec("Date_Time") = dt.ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture)
                            rec("PCode") = pc
                            rec("Result") = Result.ToString("R", CultureInfo.InvariantCulture)
                            rec("RCode") = RCode
                            rec("CCode") = DefaultOf(rec, "CCode", If(vc.CCode <> "", vc.CCode, CCode)).ToUpper
                            rec("LCode") = DefaultOf(rec, "LCode", LCode).ToUpper
                            rec("SCode") = DefaultOf(rec, "SCode", SCode).ToUpper
                            rec("QCode") = DefaultOf(rec, "QCode", QCode).ToUpper
                            rec("Agency") = DefaultOf(rec, "Agency", DataAgency).ToUpper
                            rec("LEW_Pct") = DefaultOf(rec, "LEW_Pct", LEW_Pct)
                            rec("Depth_M") = DefaultOf(rec, "Depth_M", If(Double.IsNaN(vc.Depth), Depth_M, vc.Depth.ToString(CultureInfo.InvariantCulture)))

                            If ValidateSupport Then
                                CheckCode(enumTables.tStationTable, Sta, StationName)
                                CheckCode(enumTables.tPCodeTable, pc, If(PCodes.ContainsKey(pc), PCodes(pc).Trim, ""))
                                CheckCode(enumTables.tCCodeTable, rec("CCode"))
                                CheckCode(enumTables.tRCodeTable, rec("RCode"))
                                CheckCode(enumTables.tQCodeTable, rec("QCode"))
                                CheckCode(enumTables.tAgencyTable, rec("Agency"))
                            End If

                            sw.WriteLine(String.Join(vbTab, OutFields.Select(Function(f) If(rec.ContainsKey(f), rec(f).Replace(vbTab, " "), ""))))
                            NumRecordsImported += 1
                        Next
                    Loop
                End With
            Next
        End Using
        WriteSupportFiles()
        JournalDescription = $"{Description}; {NumRecordsImported:N0} records imported from {Path.GetFileName(ImportFilename)}".TrimStart(";"c, " "c)
        prog?.Report(Nothing)
        Return NumRecordsImported > 0 OrElse AssumeSupport
    End Function

    Private Shared Function DefaultOf(rec As Dictionary(Of String, String), Field As String, DefaultValue As String) As String
        Dim s As String = Nothing
        Return If(rec.TryGetValue(Field, s) AndAlso s <> "", s, If(DefaultValue, ""))
    End Function

    ''' <summary>True unless a column with a filter holds a value that does not match it.</summary>
    Private Function RowPassesFilters(Cols As IEnumerable(Of clsColumn)) As Boolean
        For Each c In Cols
            If c.Filter <> "" AndAlso Not WRDBDataSource.Items(c.Index).Trim.ToUpper Like c.Filter.ToUpper Then Return False
        Next
        Return True
    End Function

    ''' <summary>The row's date-time from its Date_Time, Date/Time or Year/Month/Day/Hour/Minute columns, else from the header's defaults.</summary>
    Private Function GetRowDate(Value As Func(Of String, String), Culture As CultureInfo, ByRef Result As Date) As Boolean
        Dim s As String = Value("Date_Time")
        If s = "" Then s = Value("Date_Time_Comb")
        If s <> "" Then Return Date.TryParse(s, Culture, DateTimeStyles.None, Result)
        Dim t As Date = Date.MinValue
        Dim sTime As String = If(Value("Time") <> "", Value("Time"), DataTime)
        If sTime <> "" AndAlso sTime.Length = 4 AndAlso IsNumeric(sTime) Then sTime = sTime.Insert(2, ":") ' hhmm
        If sTime <> "" AndAlso Not Date.TryParse(sTime, Culture, DateTimeStyles.NoCurrentDateDefault, t) Then Return False
        Dim d As Date
        If Value("Date") <> "" Then
            If Not Date.TryParse(Value("Date"), Culture, DateTimeStyles.None, d) Then Return False
        Else
            Dim y As Integer = If(Value("Year") <> "", Val(Value("Year")), DataYear)
            Dim m As Integer = If(Value("Month") <> "", Val(Value("Month")), DataMonth)
            If m = 0 AndAlso Value("Month") <> "" Then m = ListItem(Value("Month").Substring(0, Math.Min(3, Value("Month").Length)), MonthList, False)
            Dim dd As Integer = If(Value("Day") <> "", Val(Value("Day")), DataDay)
            If y < 1 OrElse m < 1 OrElse m > 12 OrElse dd < 1 OrElse dd > Date.DaysInMonth(y, m) Then Return False
            d = New Date(y, m, dd)
        End If
        Result = d.Date + t.TimeOfDay
        If Value("Hour") <> "" Then Result = Result.AddHours(Val(Value("Hour")))
        If Value("Minute") <> "" Then Result = Result.AddMinutes(Val(Value("Minute")))
        Return True
    End Function

    ''' <summary>Date-time of a value in a day (HourDay), month (DayMonth) or hour (DateHour) column.</summary>
    Private Function ColumnDate(c As clsColumn, Value As Func(Of String, String), Culture As CultureInfo, ByRef Result As Date) As Boolean
        Select Case DataFormat
            Case enumFormat.HourDay       ' first column: time of day; columns: days of DataMonth
                Dim t As Date
                Dim sTime As String = WRDBDataSource.Items(0).Trim
                If IsNumeric(sTime) AndAlso Not sTime.Contains(":") Then
                    t = Date.MinValue.AddHours(Val(sTime))
                ElseIf Not Date.TryParse(sTime, Culture, DateTimeStyles.NoCurrentDateDefault, t) Then
                    Return False
                End If
                If DataYear < 1 OrElse DataMonth < 1 OrElse DataMonth > 12 OrElse c.Day > Date.DaysInMonth(DataYear, DataMonth) Then Return False
                Result = New Date(DataYear, DataMonth, c.Day) + t.TimeOfDay
            Case enumFormat.DayMonth      ' first column: day of month; columns: months of DataYear
                Dim dd As Integer = Val(WRDBDataSource.Items(0))
                If DataYear < 1 OrElse dd < 1 OrElse dd > Date.DaysInMonth(DataYear, c.Month) Then Return False
                Dim t As Date = Date.MinValue
                If DataTime <> "" Then Date.TryParse(DataTime, Culture, DateTimeStyles.NoCurrentDateDefault, t)
                Result = New Date(DataYear, c.Month, dd) + t.TimeOfDay
            Case Else                     ' first column: date; columns: hours
                Dim d As Date
                If Not Date.TryParse(WRDBDataSource.Items(0), Culture, DateTimeStyles.None, d) Then Return False
                Result = d.Date.AddHours(c.Hour)
        End Select
        Return True
    End Function

    ''' <summary>Support import: the row goes to the support file of the table whose key field the row holds, with its columns that are fields of that table.</summary>
    Private Sub WriteSupportRow(Value As Func(Of String, String))
        For t As enumTables = enumTables.tStationTable To enumTables.tAgencyTable
            Dim Code As String = Value(SupportTables(t).Key).ToUpper
            If Code <> "" Then
                If Not NewCodes.ContainsKey(t) Then NewCodes(t) = New SortedDictionary(Of String, String)(System.StringComparer.OrdinalIgnoreCase)
                Dim Names = WRDBDataSource.FieldNames
                If Not SupportFields.ContainsKey(t) Then SupportFields(t) = Enumerable.Range(0, Names.Count).Where(Function(i) Not Names(i).Trim.Equals(SupportTables(t).Key, StringComparison.OrdinalIgnoreCase) AndAlso Project.GetTableTemplate(SupportTables(t).Table).Columns.Contains(Names(i).Trim)).ToList
                If Not NewCodes(t).ContainsKey(Code) Then NewCodes(t).Add(Code, String.Join(vbTab, SupportFields(t).Select(Function(i) WRDBDataSource.Items(i).Trim.Replace(vbTab, " ")).Prepend(Code)))
                NumRecordsImported += 1
                Return
            End If
        Next
    End Sub

    ''' <summary>Writes one file per support table into TempPath (its key field, and the name where known; in a support import the file's columns of the table), the new codes found below it.</summary>
    Private Sub WriteSupportFiles()
        For t As enumTables = enumTables.tStationTable To enumTables.tAgencyTable
            Dim Table As String = SupportTables(t).Table.ToString
            Using sw As New StreamWriter(Path.Combine(TempPath.Path, Table & ".txt"), False, Text.Encoding.UTF8)
                If SupportFields.ContainsKey(t) Then
                    ' support import: the key and the file's columns that are fields of the table
                    sw.WriteLine(String.Join(vbTab, SupportFields(t).Select(Function(i) WRDBDataSource.FieldNames(i).Trim).Prepend(SupportTables(t).Key)))
                    For Each Line In NewCodes(t).Values
                        sw.WriteLine(Line)
                    Next
                    Continue For
                End If
                Select Case t
                    Case enumTables.tStationTable
                        sw.WriteLine(String.Join(vbTab, "Station_ID", "Station_Name", "Station_Type", "Agency", "Latitude", "Longitude", "HUC", "Dr_Area"))
                    Case enumTables.tPCodeTable
                        sw.WriteLine("PCode" & vbTab & "Anal_Name")
                    Case Else
                        sw.WriteLine(SupportTables(t).Key)
                End Select
                If NewCodes.ContainsKey(t) Then
                    For Each kv In NewCodes(t)
                        Select Case t
                            Case enumTables.tStationTable
                                sw.WriteLine(String.Join(vbTab, kv.Key, If(kv.Value = "", kv.Key, kv.Value), StationType, Agency, Latitude, Longitude, HUC, DrArea))
                            Case enumTables.tPCodeTable
                                sw.WriteLine(kv.Key & vbTab & If(kv.Value = "", kv.Key, kv.Value))
                            Case Else
                                sw.WriteLine(kv.Key)
                        End Select
                    Next
                End If
            End Using
        Next
    End Sub

#End Region

    Public Sub Dispose() Implements IDisposable.Dispose
        If _WRDBDataSource IsNot Nothing Then _WRDBDataSource.Dispose() : _WRDBDataSource = Nothing
        If TempPath IsNot Nothing Then TempPath.Dispose()
        GC.SuppressFinalize(Me)
    End Sub

End Class
