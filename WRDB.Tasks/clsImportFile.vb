' Reads every file in ImportFolder as delimited text, turns each line into a data record using the
' header file named by MappingFile, and passes the records that fall inside the import window to
' SaveRecordsAsync. Import first calls the base Import, which opens the project and sets
' FirstImportDate, LastImportDate and DeleteBeforeDate, so these are set before the folder and
' header checks run. Header defaults fill each record, and the line's own columns then override
' them. Load and Save add ImportFolder to the base settings in the same section.
Imports System.Globalization
Imports System.IO
Imports WRDB.Data

''' <summary>
''' Imports the delimited text files found in a folder, their columns described by a header (.hdr)
''' file made with the WRDB import tool: section General (Delimiter, UseHeadings, NumCols, Multiplier
''' and default StationID, PCode, CCode, LCode, SCode, QCode, Agency, Depth_M) and section Columns
''' (1..NumCols: the WRDB field of each column, or Ignore).
''' </summary>
Public Class clsImportFile
    Inherits clsImport

    ''' <summary>
    ''' Every file directly in this folder is read on each import, whatever its extension.
    ''' </summary>
    Public Property ImportFolder As String = ""

    Public Sub New(ConnectionName As String)
        Me.ConnectionName = ConnectionName
        Me.ConnectionType = enumConnectionType.File
    End Sub

    Public Overrides Function Load(SectionName As String, Optional IniFile As clsIniFile = Nothing) As Boolean
        If Not MyBase.Load(SectionName, IniFile) Then Return False
        ImportFolder = GetKey(SectionName, enumTaskKey.ImportFolder, "", IniFile)
        Return True
    End Function

    Public Overrides Sub Save(SectionName As String, Optional IniFile As clsIniFile = Nothing)
        MyBase.Save(SectionName, IniFile)
        SetKey(SectionName, enumTaskKey.ImportFolder, ImportFolder, IniFile)
    End Sub

    Public Overrides Async Function Import(prog As IProgress(Of clsProgress), progDetail As IProgress(Of clsProgress), ct As Threading.CancellationToken) As Task(Of Boolean)
        Try
            ' Sets the project and the date window used below; an exception from its database
            ' query lands in the general Catch.
            Await MyBase.Import(prog, progDetail, ct)
            If Not Directory.Exists(ImportFolder) Then
                AppendError($"Unable to find import folder {ImportFolder}.")
                ErrorsOccurred = True
                Return False
            End If
            ' For this type MappingFile names the header file read with clsIniFile, not a
            ' tab-delimited mapping, so LoadMapping is not used.
            If Not File.Exists(MappingFile) Then
                AppendError($"Unable to find specified import header file {MappingFile}.")
                ErrorsOccurred = True
                Return False
            End If

            Dim hdr As New clsIniFile(MappingFile, True)
            ' The text <TAB> in the header stands for a tab character.
            Dim Delimiter As String = hdr.GetKeyText("General", "Delimiter", ",").Replace("<TAB>", vbTab)
            Dim UseHeadings As Boolean = CBool(hdr.GetKeyText("General", "UseHeadings", "True"))
            Dim Multiplier As Double = Val(hdr.GetKeyText("General", "Multiplier", "1"))
            Dim Columns As New List(Of String)
            ' A missing or non-numeric NumCols gives no columns, so no line gets a Result and
            ' every line is dropped.
            For i As Integer = 1 To CInt(Val(hdr.GetKeyText("General", "NumCols", "0")))
                Columns.Add(hdr.GetKeyText("Columns", CStr(i), "Ignore"))
            Next

            Dim Recs As New List(Of clsDataRecord)
            For Each FileName As String In Directory.GetFiles(ImportFolder)
                ct.ThrowIfCancellationRequested()
                prog?.Report(New clsProgress($"Reading {Path.GetFileName(FileName)}", True))
                Dim Lines As IEnumerable(Of String) = File.ReadAllLines(FileName).Skip(IIf(UseHeadings, 1, 0))
                ' Keeps only the last NumLastRows lines after the heading, blank ones included;
                ' for example, 500 lines with NumLastRows 48 skips the first 452.
                If NumLastRows > 0 Then Lines = Lines.Skip(Math.Max(0, Lines.Count - NumLastRows))
                For Each Line As String In Lines
                    If Line.Trim = "" Then Continue For
                    Dim Rec As New clsDataRecord(hdr.GetKeyText("General", "StationID", ""), Nothing, hdr.GetKeyText("General", "PCode", ""), Nothing)
                    With Rec
                        .CCode = hdr.GetKeyText("General", "CCode", "")
                        .LCode = hdr.GetKeyText("General", "LCode", "")
                        .SCode = hdr.GetKeyText("General", "SCode", "")
                        .QCode = hdr.GetKeyText("General", "QCode", "")
                        .Agency = hdr.GetKeyText("General", "Agency", "")
                        If IsNumeric(hdr.GetKeyText("General", "Depth_M", "")) Then .DepthM = Val(hdr.GetKeyText("General", "Depth_M", ""))
                    End With
                    Dim DatePart As String = "", TimePart As String = "", Result As Double = Double.NaN
                    Dim Items() As String = Line.Split({Delimiter}, StringSplitOptions.None)
                    ' Items beyond NumCols, and columns beyond the items of a short line, are
                    ' ignored; field names are compared in upper case.
                    For c As Integer = 0 To Math.Min(Items.Length, Columns.Count) - 1
                        Dim Item As String = Items(c).Trim.Trim(""""c)
                        Select Case Columns(c).ToUpper
                            Case "STATION_ID" : Rec.StationID = Item.ToUpper
                            Case "PCODE" : Rec.PCode = Item.ToUpper
                            ' Date and Time are joined with a space before parsing; a Date_Time
                            ' column alone leaves TimePart empty, and the trailing space is
                            ' trimmed.
                            Case "DATE_TIME", "DATE" : DatePart = Item
                            Case "TIME" : TimePart = Item
                            Case "RESULT" : If Not Double.TryParse(Item, NumberStyles.Float, CultureInfo.InvariantCulture, Result) Then Result = Double.NaN
                            Case "CCODE" : Rec.CCode = Item.ToUpper
                            Case "LCODE" : Rec.LCode = Item.ToUpper
                            Case "SCODE" : Rec.SCode = Item.ToUpper
                            Case "QCODE" : Rec.QCode = Item.ToUpper
                            Case "RCODE" : Rec.RCode = Item.ToUpper
                            Case "AGENCY" : Rec.Agency = Item
                            Case "DEPTH_M" : If IsNumeric(Item) Then Rec.DepthM = Val(Item)
                        End Select
                    Next
                    Dim dt As Date
                    ' A line is dropped when it has no numeric Result or no date that parses in
                    ' the current culture.
                    If Double.IsNaN(Result) OrElse Not Date.TryParse($"{DatePart} {TimePart}".Trim, dt) Then Continue For
                    ' With an overridden range of 1 to 3 March, LastImportDate is 3 March
                    ' 23:59:59, so a reading at 3 March 23:00 is kept.
                    If dt < FirstImportDate OrElse dt > LastImportDate Then Continue For
                    Rec.DateTime = dt
                    Rec.Result = Result * Multiplier
                    Recs.Add(Rec)
                Next
            Next

            ' Records from all files are saved together, replacing the stored records of each
            ' station and PCode over the range they cover.
            Dim n As Integer = Await SaveRecordsAsync(Recs, progDetail, ct)
            AppendLog($"Imported {n} new records to {WRDBProjectName}/{WRDBTable}.")
            Return True
        Catch ex As OperationCanceledException
            AppendLog($"Import of {ConnectionName} cancelled by user.")
            ErrorsOccurred = True
            Return False
        Catch ex As Exception
            AppendError($"Error occurred while trying to import {ConnectionName} from {ImportFolder}.", ex)
            ErrorsOccurred = True
            Return False
        Finally
            ' Runs on every exit path, whether the import succeeded, failed or was cancelled.
            prog?.Report(Nothing)
        End Try
    End Function

End Class
