' Imports ICIS CSV exports from a folder into the project database, and builds a monthly report
' table from the imported records. Each Import routine opens one CSV through OpenCSV and checks
' its header names against a fixed list. It then rewrites the rows as a tab-delimited temporary
' file and passes that file to the project's ImportTableAsync. ImportICIS runs stations, parameter
' codes, sample-type codes, result codes, validation codes and data in that order. The order
' matters because ImportData reads dictPCodes, which ImportPCodes fills, and ImportValidate reads
' lstWaterBodyTypes, which ImportStations fills. Progress events from the project are passed on
' through this class's own Progress event.
Imports System.IO
Imports CsvReader
Imports NetTopologySuite.IO
Imports WRDB.Data

Public Class clsImportICIS
    ''' <summary>
    ''' The arguments are ordered text, value, maximum, which differs from the project's Progress
    ''' event; _Project_Progress reorders them.
    ''' </summary>
    Public Event Progress(ProgressText As String, Value As Long, MaxValue As Long, CanCancel As Boolean)
    ''' <summary>
    ''' Column positions in the Data_Limits files, in the same order as FieldNames in ImportData.
    ''' Records are read by these indexes, so the enum and that list must stay aligned.
    ''' </summary>
    Private Enum EnumData
        NPDES_ID
        Feature_ID
        Version_Num
        End_Date
        Parm_Code
        DMR_Value
        Qual_Code
        NODI_Code
        Limit_Value
        Limit_Value_Type
        Limit_Sample_Type
        Stat_Base_Code
        Mon_Loc_Code
        Limit_Qualif_Code
        Limit_Unit
        Conc_Unit
        Load_Unit
    End Enum
    ''' <summary>
    ''' Maps a parameter code joined to its limit unit (for example "00530" &amp; "mg/L") to the
    ''' unique analysis code written to PCodes. ImportPCodes fills it and ImportData reads it, so
    ''' the two must run on the same instance in that order.
    ''' </summary>
    Private ReadOnly dictPCodes As New Dictionary(Of String, String)
    ''' <summary>
    ''' Distinct non-blank values from the last column of the Stations file, in first-seen order.
    ''' ImportStations fills it and ImportValidate writes it out as WaterBodyType validation rows.
    ''' </summary>
    Private ReadOnly lstWaterBodyTypes As New List(Of String)

    Public Sub New(WRDBProject As clsProject)
        _Project = WRDBProject
    End Sub
    ''' <summary>
    ''' Declared WithEvents so that _Project_Progress receives the project's Progress events.
    ''' </summary>
    Private WithEvents _Project As clsProject
    Private _ImportURL As String = "C:\Project Files\WE09002_Tt_EPDRiv1\ICIS-Georgia Update\"
    ''' <summary>
    ''' The folder that every CSV is read from. A value beginning with "//" is treated as FTP-style
    ''' and uses "/" separators; any other value is a local folder with "\" separators.
    ''' </summary>
    Public Property ImportURL As String
        Get
            ' A local folder is checked on every read, so OpenCSV fails with a clear message
            ' before it tries to open any file. FTP-style values skip the check.
            If Not UrlIsFTP() AndAlso Not My.Computer.FileSystem.DirectoryExists(_ImportURL) Then
                Throw New DirectoryNotFoundException($"ICIS Import directory not found: '{_ImportURL}'")
            End If
            Return _ImportURL
        End Get
        Set(value As String)
            ' A trailing separator is added so that OpenCSV can append a file name directly, for
            ' example "D:\Icis" becomes "D:\Icis\" and then "D:\Icis\PCodes.csv".
            If value.StartsWith("//") Then
                If Not value.EndsWith("/") Then value += "/"
            Else
                If Not value.EndsWith("\") Then value += "\"
                ' Only local paths are created on assignment, so the getter's existence check
                ' passes afterwards.
                CreateDirectoryIfNotExists(value)
            End If
            _ImportURL = value
        End Set
    End Property

    Private _Rebuild As Boolean = False
    Public Property Rebuild As Boolean
        Get
            Return _Rebuild
        End Get
        Set(value As Boolean)
            _Rebuild = value
        End Set
    End Property

    ''' <summary>
    ''' Opens FileName.csv in ImportURL and returns a CSV reader positioned before the header row.
    ''' Through NumRecords it also returns an estimated record count, used only as the maximum for
    ''' Progress events.
    ''' </summary>
    Private Function OpenCSV(FileName As String, Optional ByRef NumRecords As Long = 0) As CsvReader.CsvReader
        Dim strCCodesFile As String = ImportURL & FileName & ".csv"
        If Not My.Computer.FileSystem.FileExists(strCCodesFile) Then
            Throw New FileNotFoundException($"ICIS Import file not found: '{strCCodesFile}'")
        End If
        Dim sr As New IO.StreamReader(strCCodesFile)

        ' The header line is skipped so that the length sample covers data lines only.
        sr.ReadLine() 'Read field names

        Dim lenLines As Integer = 0
        Dim j As Integer = 0
        Do Until sr.EndOfStream OrElse j >= 100
            ' The 2 accounts for each line's CR/LF terminator, which ReadLine does not return.
            lenLines += sr.ReadLine().Length + 2
            j += 1
        Loop
        ' The file length is divided by the average sampled line length. Example: 100 lines
        ' totalling 12,000 characters give an average of 120, so a 1,200,000-byte file is
        ' estimated at 10,000 records. A file with no data lines gives 0.
        NumRecords = If(j = 0, 0, CInt(sr.BaseStream.Length / (lenLines / j)))
        sr.Close()
        ' The reader is reopened from the start because the sampling has consumed lines, and the
        ' CSV reader must see the header row first.
        sr = New IO.StreamReader(strCCodesFile)
        ' The reader treats the first line as headers, splits on commas, honours double-quoted
        ' values and trims all values.
        Return New CsvReader.CsvReader(sr, True, ","c, """"c, "|"c, "#"c, ValueTrimmingOptions.All, 50000, Nothing, ControlChars.Cr, Nothing)
    End Function

    'Separates the reach name from the basin name based on known conventions
    Private Sub ParseWaterbody(waterbody As String, ByRef reach As String, ByRef basin As String)
        ' Without a hyphen, or a trailing " RB" or " BASIN", the whole text is kept as the reach
        ' and the basin is left blank.
        reach = waterbody
        basin = ""
        ' The split is made at the last hyphen. For example, "BROAD RIVER - SAV RB" gives reach
        ' "BROAD RIVER" and basin "SAV RB", which later becomes "Savannah".
        If waterbody.Contains("-") Then
            Dim loc As Integer = waterbody.LastIndexOf("-")
            reach = waterbody.Substring(0, loc).Trim
            basin = waterbody.Substring(loc + 1).Trim
        ElseIf waterbody.EndsWith(" RB") Or waterbody.EndsWith(" BASIN") Then
            basin = waterbody
            reach = ""
        End If
        ' The suffixes are stripped in sequence, and the longer forms come before " BASIN". As a
        ' result, "FLINT RIVER BASIN" loses " RIVER BASIN" and becomes "FLINT" instead of "FLINT
        ' RIVER". The length checks prevent a basin that is only the suffix from becoming empty.
        If basin.EndsWith(" RB") And basin.Length > 3 Then
            basin = basin.Substring(0, basin.Length - 3)
        End If
        If basin.EndsWith(" RV BASIN") And basin.Length > 9 Then
            basin = basin.Substring(0, basin.Length - 9)
        End If
        If basin.EndsWith(" RIVER BASIN") And basin.Length > 12 Then
            basin = basin.Substring(0, basin.Length - 12)
        End If
        If basin.EndsWith(" BASIN") And basin.Length > 6 Then
            basin = basin.Substring(0, basin.Length - 6)
        End If
        ' Abbreviated basin names are expanded only after the suffix has been removed, so "SAV RB"
        ' ends up as "SAVANNAH".
        If basin = "SAV" Then basin = "SAVANNAH"
        If basin = "CHATT" Then basin = "CHATTAHOOCHEE"
        If basin = "TENN" Then basin = "TENNESSEE"

        ' Both parts are returned in proper case, for example "BROAD RIVER" becomes "Broad River".
        reach = StrConv(reach, VbStrConv.ProperCase)
        basin = StrConv(basin, VbStrConv.ProperCase)
    End Sub
    'Tests whether the value is Nothing or Null, and returns the DefaultValue if it is.  Otherwise, returns Value
    Public Function TestNull(Value As Object, DefaultValue As Object) As Object
        ' AndAlso makes sure the empty-string comparison is made only for strings, so numbers and
        ' dates are never converted for it.
        If IsNothing(Value) OrElse IsDBNull(Value) OrElse (TypeOf Value Is String AndAlso Value = "") Then
            Return DefaultValue
        Else
            Return Value
        End If
    End Function

    Private Function UrlIsFTP() As Boolean
        ' Reads the backing field rather than ImportURL, so this test never triggers the getter's
        ' directory check.
        Return _ImportURL.StartsWith("//")
    End Function
    ''' <summary>
    ''' Passes the project's progress on to this class's listeners, reordering the arguments to
    ''' match this class's Progress signature.
    ''' </summary>
    Private Sub _Project_Progress(Value As Integer, MaxValue As Integer, ProgressText As String, CanCancel As Boolean) Handles _Project.Progress
        RaiseEvent Progress(ProgressText, Value, MaxValue, CanCancel)
    End Sub

#Region "Import"
    ''' <summary>
    ''' Builds the CCodes table from CCodes.csv, using the sample-type code as the key and the
    ''' description in both its raw and proper-case forms.
    ''' </summary>
    Private Async Function ImportCCodes() As Task(Of Boolean)
        Using tokenSrc As New CancellationTokenSourceEx(MainForm.Cancellation)
            Dim FieldNames() As String = {"Limit Sample Type Code", "Limit Sample Type Desc", "State Code"}
            Using cr = OpenCSV("CCodes")
                'Create new import file
                Dim strNewFile As String = IO.Path.Combine(clsProject.TempPath, "CCodes.txt")
                With cr
                    Dim fields() As String = .GetFieldHeaders()
                    ' Headers are compared by position, up to the number of columns in the file. A
                    ' file with more columns than FieldNames lists goes past the end of the array,
                    ' and any renamed column throws.
                    For i = 0 To cr.FieldCount - 1
                        If fields(i) <> FieldNames(i) Then
                            Throw New MissingFieldException($"Invalid field name found in import file: {fields(i)}")
                        End If
                    Next

                    Using sr As New StreamWriter(strNewFile)
                        'Write headers to new file
                        sr.WriteLine("CCODE\tCCODE_NAME\tDESCRIPTION".Replace("\t", vbTab))

                        ' The UNK row is always present because ImportData writes UNK as the CCODE
                        ' for records with a blank sample type.
                        sr.WriteLine("UNK\tUNKNOWN\tUnknown".Replace("\t", vbTab))

                        'Write data records to new file
                        Do While .ReadNextRecord
                            ' Rows with a blank code are skipped. Example: "GR" with "GRAB" is
                            ' written as "GR", "GRAB", "Grab".
                            If CStr(.Item(0)) <> "" Then sr.WriteLine($"{.Item(0)}\t{.Item(1)}\t{StrConv(.Item(1), VbStrConv.ProperCase)}".Replace("\t", vbTab))
                        Loop
                    End Using
                End With

                ' The token comes from a source built on MainForm.Cancellation and is disposed
                ' when this method finishes. A False result becomes an IOException, so this method
                ' returns True or throws.
                If Not Await _Project.ImportTableAsync("CCodes", strNewFile, False, False, MainForm.prog, tokenSrc.Token) Then
                    Throw New IOException($"Unable to import {strNewFile} to {"CCodes"} table")
                End If
                Return True
            End Using
        End Using
    End Function
    ''' <summary>
    ''' Turns Data_Limits CSV records into rows for the Master table, then replaces existing Master
    ''' rows and imports the new file. It requires dictPCodes to be filled by ImportPCodes first.
    ''' </summary>
    Private Async Function ImportData() As Task(Of Boolean)
        Using tokenSrc As New CancellationTokenSourceEx(MainForm.Cancellation)
            Dim lngNumRecords As Long = 0

            Dim FieldNames() As String = {"NPDES ID", "Perm Feature ID", "Version Nmbr", "Monitoring Period End Date", "Parameter Code", "DMR Value", "DMR Value Qualifier Code", "NODI Code", "Limit Value", "Limit Value Type Code", "Limit Sample Type Code", "Statistical Base Code", "Monitoring Location Code", "Limit Value Qualifier Code", "Limit Unit Short Desc", "Std. Concentration Unit Short Desc", "Std. Quantity Unit Short Desc"}
            'Create new import file
            Dim strNewFile As String = IO.Path.Combine(clsProject.TempPath, "Data.txt")
            Using sr As New StreamWriter(strNewFile)
                'Write headers to new file
                sr.WriteLine("STATION_ID\tDATE_TIME\tPCODE\tRESULT\tRCODE\tLEW_PCT\tCCODE\tSCODE\tLCODE\tVALIDATED".Replace("\t", vbTab))

                'Open update data and add records to file
                Dim filePattern$ = If(_Rebuild, "Data_Limits*.csv", "Data_Limits08-11.csv")
                ' A rebuild reads every Data_Limits*.csv in the folder. Otherwise only the single
                ' update file matches. GetFiles uses _ImportURL directly, so the getter's
                ' existence check is not run here.
                For Each strFile In My.Computer.FileSystem.GetFiles(_ImportURL, FileIO.SearchOption.SearchTopLevelOnly, filePattern)
                    ' lngNumRecords is replaced for each file, so the progress maximum is the
                    ' estimate for the current file.
                    Using cr = OpenCSV(Path.GetFileNameWithoutExtension(strFile), lngNumRecords)
                        With cr
                            'Check field names
                            Dim fields() As String = .GetFieldHeaders()
                            For i = 0 To cr.FieldCount - 1
                                If fields(i) <> FieldNames(i) Then
                                    Throw New MissingFieldException($"Invalid field name found in import file: {fields(i)}")
                                End If
                            Next

                            'Write ICIS data to new file
                            Do While .ReadNextRecord
                                ' A record is kept only if it has a permit ID and either a
                                ' measured value or a NODI code.
                                If CStr(.Item(EnumData.NPDES_ID)) <> "" And (CStr(.Item(EnumData.DMR_Value)) <> "" Or CStr(.Item(EnumData.NODI_Code)) <> "") Then
                                    ' Builds the same station key as ImportStations. For example,
                                    ' ID "GA0001234", feature "001" and version "2" give
                                    ' "GA0001234+001-2"; with a blank feature the result is
                                    ' "GA0001234-2".
                                    Dim StationID As String = $"{.Item(EnumData.NPDES_ID)}{IIf(CStr(.Item(EnumData.Feature_ID)) = "", "", "+" & .Item(EnumData.Feature_ID))}-{.Item(EnumData.Version_Num)}"
                                    Dim PCode As String = CStr(.Item(EnumData.Parm_Code))
                                    Dim LimitType As String = CStr(.Item(EnumData.Limit_Value_Type))
                                    Dim Unit As String = CStr(.Item(EnumData.Limit_Unit))
                                    Dim UnitC As String = CStr(.Item(EnumData.Conc_Unit))
                                    Dim UnitQ As String = CStr(.Item(EnumData.Load_Unit))

                                    ' The key is the parameter code joined to the limit unit, as
                                    ' built in ImportPCodes. A combination missing from PCodes.csv
                                    ' throws KeyNotFoundException and stops the import.
                                    Dim pCodeValue As String = dictPCodes(PCode & Unit)
                                    Dim sType As String = CStr(.Item(EnumData.Limit_Sample_Type))
                                    ' A blank sample type is replaced with the UNK row that
                                    ' ImportCCodes always adds.
                                    If String.IsNullOrEmpty(sType) Then sType = "UNK"
                                    Dim sBase As String = CStr(.Item(EnumData.Stat_Base_Code))
                                    Dim monLoc As String = CStr(.Item(EnumData.Mon_Loc_Code))
                                    Dim qual As String = CStr(.Item(EnumData.Qual_Code))
                                    ' An "=" qualifier is stored as blank. When there is no
                                    ' measured value, the NODI code becomes the RCODE instead, so
                                    ' every kept row carries either a value or a reason.
                                    If qual = "=" Then qual = ""
                                    If CStr(.Item(EnumData.DMR_Value)) = "" Then qual = CStr(.Item(EnumData.NODI_Code))
                                    ' The limit value goes to LEW_PCT, the sample type to CCODE,
                                    ' the statistical base to SCODE and the monitoring location to
                                    ' LCODE. Every row is marked validated.
                                    sr.WriteLine($"{StationID}\t{.Item(EnumData.End_Date)}\t{pCodeValue}\t{.Item(EnumData.DMR_Value)}\t{qual}\t{.Item(EnumData.Limit_Value)}\t{sType}\t{sBase}\t{monLoc}\tTrue".Replace("\t", vbTab))
                                End If
                                ' CurrentRecordIndex is zero-based, so 1 is added to the displayed
                                ' count.
                                RaiseEvent Progress($"Processing ICIS Data record {.CurrentRecordIndex + 1:N0}", .CurrentRecordIndex, lngNumRecords, True)
                            Loop
                        End With
                    End Using
                Next
            End Using

            ' A rebuild empties Master completely. An update deletes only rows on or after the
            ' cutoff date in the query, so the update file's rows replace that period.
            If _Rebuild Then
                Await _Project.DB.ExecuteNonQueryAsync("DELETE FROM Master")
            Else
                RaiseEvent Progress("Deleting data records since 2008...", 50, 100, False)
                Await _Project.DB.ExecuteNonQueryAsync($"DELETE FROM Master WHERE Date_Time>={_Project.DB.SQLDateTime(New Date(2008, 1, 1))}")
            End If

            If Not Await _Project.ImportTableAsync("Master", strNewFile, Not _Rebuild, True, MainForm.prog, tokenSrc.Token) Then
                Throw New IOException($"Unable to import {strNewFile} to {"Master"} table")
            End If
            Return True
        End Using
    End Function
    ''' <summary>
    ''' Runs the full import. Every step shown here either returns True or throws, so an exception,
    ''' not a False return, is what stops the sequence.
    ''' </summary>
    Public Async Function ImportICIS() As Task(Of Boolean)
        'Import the ICIS stations
        If Not Await ImportStations() Then Return False

        'Import the ICIS P-Codes
        If Not Await ImportPCodes() Then Return False

        'Import the ICIS CCodes
        If Not Await ImportCCodes() Then Return False

        'Import the ICIS RCodes
        If Not Await ImportRCodes() Then Return False

        'Import Validation Codes
        If Not Await ImportValidate() Then Return False

        'Import the ICIS Data
        If Not Await ImportData() Then Return False

        Return True
    End Function
    ''' <summary>
    ''' Refreshes PCodes before the data so that dictPCodes matches the current PCodes.csv. Stations
    ''' and the other code tables are left untouched.
    ''' </summary>
    Public Async Function ImportOnlyData() As Task(Of Boolean)
        If Not Await ImportPCodes() Then Return False

        If Not Await ImportData() Then Return False

        Return True
    End Function
    ''' <summary>
    ''' Builds PCodes from PCodes.csv. It gives each parameter-and-limit-unit pair its own analysis
    ''' code and records the mapping in dictPCodes for ImportData.
    ''' </summary>
    Private Async Function ImportPCodes() As Task(Of Boolean)
        Using tokenSrc As New CancellationTokenSourceEx(MainForm.Cancellation)
            Dim FieldNames() As String = {"Parameter Code", "Parameter Desc", "Parameter Unit Group Desc", "Parameter SNC Group", "State Code", "Limit Unit Short Desc", "Std. Concentration Unit Short Desc", "Std. Quantity Unit Short Desc"}
            Using cr = OpenCSV("PCodes")
                'Create new import file
                Dim strNewFile As String = IO.Path.Combine(clsProject.TempPath, "PCodes.txt")
                With cr
                    Dim fields() As String = .GetFieldHeaders()
                    For i = 0 To cr.FieldCount - 1
                        If fields(i) <> FieldNames(i) Then
                            Throw New MissingFieldException($"Invalid field name found in import file: {fields(i)}")
                        End If
                    Next

                    Using sr As New StreamWriter(strNewFile)
                        'Write headers to new file
                        sr.WriteLine("PCODE\tANAL_NAME\tUNITS\tTEST_METHOD".Replace("\t", vbTab))
                        ' Clearing the dictionary lets the same instance import again without
                        ' duplicate-key failures from the previous run.
                        dictPCodes.Clear()

                        'Write data records to new file
                        Do While .ReadNextRecord
                            Dim PCode As String = .Item(0)
                            If PCode <> "" Then
                                Dim Desc As String = .Item(1)
                                Dim GroupDesc As String = .Item(3)

                                Dim Unit As String = .Item(5)
                                Dim UnitC As String = .Item(6)
                                Dim UnitQ As String = .Item(7)

                                Dim AnalCode As String = PCode
                                ' A limit unit that differs from the standard concentration unit
                                ' gets a suffix made from its first four letters in upper case.
                                ' For example, "00530" with "lb/d" against "mg/L" becomes
                                ' "00530_LB/D".
                                If Unit <> UnitC Then
                                    AnalCode += "_" & Left(Unit, 4).ToUpper
                                End If
                                Dim ext As Integer = 2
                                ' If the code is already used, its last character is replaced with
                                ' a counter. "00530_LB/D" becomes "00530_LB/2", then "00530_LB/3",
                                ' until the code is unique.
                                Do Until Not dictPCodes.ContainsValue(AnalCode)
                                    AnalCode = AnalCode.Substring(0, AnalCode.Length - 1) & ext
                                    ext += 1
                                Loop
                                ' Two rows with the same parameter code and limit unit produce the
                                ' same key, and Dictionary.Add throws on the second one.
                                dictPCodes.Add(PCode & Unit, AnalCode)
                                ' The SNC group from column 3 is stored as TEST_METHOD. The report
                                ' later converts that value to an integer to choose its exceedance
                                ' threshold.
                                sr.WriteLine($"{AnalCode}\t{Desc}\t{Unit}\t{GroupDesc}".Replace("\t", vbTab))
                            End If
                        Loop
                        sr.Close()
                    End Using
                End With
                If Not Await _Project.ImportTableAsync("PCodes", strNewFile, False, False, MainForm.prog, tokenSrc.Token) Then
                    Throw New IOException($"Unable to import {strNewFile} to {"PCodes"} table")
                End If
                Return True
            End Using
        End Using
    End Function
    ''' <summary>
    ''' Builds RCodes from the NODI codes. Each row gets the same fixed values for the flag columns
    ''' and a detect multiplier of 0.5.
    ''' </summary>
    Private Async Function ImportRCodes() As Task(Of Boolean)
        Using tokenSrc As New CancellationTokenSourceEx(MainForm.Cancellation)
            Dim FieldNames() As String = {"NODI Code", "NODI Desc", "State Code"}
            Using cr = OpenCSV("RCodes")
                'Create new import file
                Dim strNewFile As String = IO.Path.Combine(clsProject.TempPath, "RCodes.txt")
                With cr
                    Dim fields() As String = .GetFieldHeaders()
                    For i = 0 To cr.FieldCount - 1
                        If fields(i) <> FieldNames(i) Then
                            Throw New MissingFieldException($"Invalid field name found in import file: {fields(i)}")
                        End If
                    Next

                    Using sr As New StreamWriter(strNewFile)
                        'Write headers to new file
                        sr.WriteLine("RCODE\tDESCRIPTION\tCALC_STATS\tNONDETECT_PCODE\tNONDETECT_RESULT\tDETECT_MULT".Replace("\t", vbTab))

                        'Write data records to new file
                        Do While .ReadNextRecord
                            ' Blank codes, "=" and any code starting with "DMR" are left out of
                            ' RCodes.
                            If .Item(0) <> "" And .Item(0) <> "=" And Not (.Item(0).StartsWith("DMR")) Then
                                sr.WriteLine($"{.Item(0)}\t{.Item(1)}\tFalse\tTrue\tFalse\t0.5".Replace("\t", vbTab))
                            End If
                        Loop
                    End Using
                End With

                If Not Await _Project.ImportTableAsync("RCodes", strNewFile, False, False, MainForm.prog, tokenSrc.Token) Then
                    Throw New IOException($"Unable to import {strNewFile} to {"RCodes"} table")
                End If
                Return True
            End Using
        End Using
    End Function

    ''' <summary>
    ''' Builds the Stations table from Stations.csv. It resolves county names through the FIPSCodes
    ''' table, assigns a basin from the water-body code, and collects the distinct values of the
    ''' last column for ImportValidate.
    ''' </summary>
    Private Async Function ImportStations() As Task(Of Boolean)
        ' Each abbreviation sits at the index of its numeric FIPS state code. Blank entries fill
        ' the numbers that have no state, so Array.IndexOf returns the numeric code.
        Dim strStates() As String = {"", "AL", "AK", "", "AZ", "AR", "CA", "", "CO", "CT", "DE", "DC", "FL", "GA", "", "HI", "ID", "IL", "IN", "IA", "KS", "KY", "LA", "ME", "MD", "MA", "MI", "MN", "MS", "MO", "MT", "NE", "NV", "NH", "NJ", "NM", "NY", "NC", "ND", "OH", "OK", "OR", "PA", "", "RI", "SC", "SD", "TN", "TX", "UT", "VT", "VA", "", "WA", "WV", "WI", "WY"}

        RaiseEvent Progress("Importing ICIS stations to temporary file...", 0, 100, True)

        ' The writer and reader are declared outside the Try so that Finally can close whichever
        ' ones were created before a failure.
        Dim sr As StreamWriter = Nothing
        Dim cr As CsvReader.CsvReader = Nothing
        Try
            Dim FieldNames() As String = {"NPDES ID", "Perm Feature ID", "Version Nmbr", "Permit Name", "Perm Feature Desc", "Latitude in Decimal Degrees", "Longitude in Decimal Degrees", "Issue Date", "Expiration Date", "Curr. Major Minor Status", "FIPS County Code", "State Water Body", "State Water Body Name", "Number of Limits", "Number of Received DMR Values", "Number of DMR Violations", "Permit Status Desc"}

            Dim lngNumRecords As Long = 0
            cr = OpenCSV("Stations", lngNumRecords)

            'Create new import file
            Dim strNewFile As String = IO.Path.Combine(clsProject.TempPath, "Stations.txt")
            With cr
                Dim fields() As String = .GetFieldHeaders()
                For i = 0 To cr.FieldCount - 1
                    If fields(i) <> FieldNames(i) Then
                        ' A header mismatch here throws ParseException, whereas the other imports
                        ' throw MissingFieldException.
                        Throw New ParseException($"Invalid field name found in import file: {fields(i)}")
                    End If
                Next

                sr = New StreamWriter(strNewFile)
                'Write headers to new file
                sr.WriteLine("STATION_ID\tSTATION_NAME\tSTATION_TYPE\tLATITUDE\tLONGITUDE\tREMARKS\tOTHER\tBASIN_NAME\tFIPS_CODE\tSTATE\tCOUNTY_NAME\tHUC\tREACH_ID\tAGENCY\tECOREGION\tDATA_FREQ\tELEVATION\tRIVER_MILE\tWaterBodyType".Replace("\t", vbTab))

                ' Keys are the numeric state-and-county codes from the database. Rows with code 0
                ' or a blank name are skipped. A repeated FIPS_Code makes Add throw.
                Dim dictFIPS As New Dictionary(Of Integer, String)
                For Each fips In Await _Project.DB.GetRecordListAsync("SELECT FIPS_Code,County_Name FROM FIPSCodes")
                    If fips(0) <> 0 AndAlso fips(1) <> "" Then
                        dictFIPS.Add(fips(0), fips(1))
                    End If
                Next

                Dim lstNoBasin As New List(Of String)
                lstWaterBodyTypes.Clear()
                'Write data records to new file
                Do While .ReadNextRecord
                    If CStr(.Item(0)) <> "" Then
                        Dim stationID As String = $"{.Item(0)}{IIf(CStr(.Item(1)) = "", "", "+" & .Item(1))}-{.Item(2)}"
                        Dim name As String = StrConv(.Item(3), VbStrConv.ProperCase)
                        Dim type As String = StrConv(.Item(4), VbStrConv.ProperCase)
                        Dim latitude As String = .Item(5)
                        Dim longitude As String = .Item(6)
                        Dim issue As String = .Item(7)
                        Dim expiration As String = .Item(8)
                        Dim remarks As String = .Item(9)

                        Dim oldFips As String = .Item(10)
                        Dim state As String = ""
                        Dim countyName As String = ""
                        If oldFips <> "" Then
                            state = oldFips.Substring(0, 2)
                            ' The two-letter state prefix is replaced by its FIPS number. For
                            ' example, "GA121" becomes "13" & "121" = "13121". An unknown state
                            ' gives index -1, so the lookup finds nothing and the county stays
                            ' blank.
                            oldFips = Array.IndexOf(strStates, state) & oldFips.Substring(2, 3)
                            dictFIPS.TryGetValue(Val(oldFips), countyName)
                        End If

                        Dim waterbody As String = .Item(11)
                        Dim waterbodyName As String = .Item(12)
                        Dim limits As String = .Item(13)
                        Dim DMRs As String = .Item(14)
                        Dim violations As String = .Item(15)
                        Dim WaterBodyType As String = .Item(16)
                        ' Only non-blank, not-yet-seen values are added, so ImportValidate writes
                        ' each one once.
                        If Not String.IsNullOrEmpty(WaterBodyType) AndAlso Not lstWaterBodyTypes.Contains(WaterBodyType) Then lstWaterBodyTypes.Add(WaterBodyType)

                        Dim reach As String = ""
                        Dim basin As String = ""
                        Dim huc As String = ""

                        ' The reach is always the water-body name; ParseWaterbody is not called
                        ' here.
                        reach = waterbodyName

                        ' Known short codes are widened to 12-digit values before the prefix tests
                        ' below. Any other non-blank code is recorded in lstNoBasin and kept as
                        ' read.
                        Select Case waterbody
                            Case "0313"
                                waterbody = "030601000000"
                            Case "0314"
                                waterbody = "030602000000"
                            Case "315", "0315"
                                waterbody = "030701010000"
                            Case "0317"
                                waterbody = "030701060000"
                            Case "0316"
                                waterbody = "030701000000"
                            Case "0319"
                                waterbody = "030702040000"
                            Case "0318"
                                waterbody = "030702000000"
                            Case "0322"
                                waterbody = "031101030000"
                            Case "0321"
                                waterbody = "031100000000"
                            Case "0330"
                                waterbody = "031300010000"
                            Case "0329", "329"
                                waterbody = "031300000000"
                            Case "0334"
                                waterbody = "031501080000"
                            Case "0335"
                                waterbody = "031501000000"
                            Case "0408"
                                waterbody = "060000000000"
                            Case Else
                                If waterbody.Trim <> "" Then
                                    lstNoBasin.Add($"{waterbody}{vbTab}{stationID}{vbTab}{waterbodyName}")
                                End If
                        End Select

                        ' The order matters: narrower prefixes are tested before broader ones.
                        ' "0316" becomes "030701000000", which matches no 8-digit test and falls
                        ' to "030701" (OCMULGEE), while "0317" becomes "030701060000" and gives
                        ' ALTAMAHA.
                        If waterbody.StartsWith("030601") Then
                            basin = "SAVANNAH"
                        ElseIf waterbody.StartsWith("030602") Then
                            basin = "OGEECHEE"
                        ElseIf waterbody = "03140315" Then
                            basin = "OGEECHEE/OCONEE"
                        ElseIf waterbody.StartsWith("03070101") Or waterbody.StartsWith("03070102") Then
                            basin = "OCONEE"
                        ElseIf waterbody.StartsWith("03070106") Or waterbody.StartsWith("03070107") Then
                            basin = "ALTAMAHA"
                        ElseIf waterbody.StartsWith("030701") Then
                            basin = "OCMULGEE"
                        ElseIf waterbody.StartsWith("03070204") Then
                            basin = "ST. MARYS"
                        ElseIf waterbody.StartsWith("030702") Then
                            basin = "SATILLA"
                        ElseIf waterbody.StartsWith("0312") Or waterbody.StartsWith("03110103") Then
                            basin = "OCHLOCKONEE"
                        ElseIf waterbody.StartsWith("0311") Then
                            basin = "SUWANNEE"
                        ElseIf waterbody.StartsWith("03130001") Or waterbody.StartsWith("03130002") Or waterbody.StartsWith("03130003") Or waterbody.StartsWith("03130004") Then
                            basin = "CHATTAHOOCHEE"
                        ElseIf waterbody.StartsWith("031300") Then
                            basin = "FLINT"
                        ElseIf waterbody.StartsWith("03150108") Then
                            basin = "TALLAPOOSA"
                        ElseIf waterbody.StartsWith("031501") Then
                            basin = "COOSA"
                        ElseIf waterbody.StartsWith("06") Then
                            basin = "TENNESSEE"
                        Else
                            If waterbody.Trim <> "" Then
                                lstNoBasin.Add($"{waterbody}{vbTab}{stationID}{vbTab}{waterbodyName}")
                            End If
                        End If

                        ' The output does not match the header names one-to-one. Major/minor
                        ' status goes to STATION_TYPE, issue and expiration dates to REMARKS, the
                        ' feature description to OTHER, the code to HUC, and DMR, limit and
                        ' violation counts to DATA_FREQ, ELEVATION and RIVER_MILE. Real tabs
                        ' become spaces and line breaks are removed before the "\t" markers are
                        ' expanded, so only the markers separate fields.
                        Dim output = $"{stationID}\t{name}\t{remarks}\t{latitude}\t{longitude}\t{issue.Replace(" 00:00:00", "")}-{expiration.Replace(" 00:00:00", "")}\t{type}\t{basin}\t{oldFips}\t{state}\t{countyName}\t{waterbody}\t{reach}\tDALREVIK\t{huc}\t{DMRs}\t{limits}\t{violations}\t{WaterBodyType}".Replace(vbTab, " ").Replace(vbCr, ";").Replace(vbLf, "")
                        sr.WriteLine(output.Replace("\t", vbTab))
                    End If
                    ' Progress is reported for every record, including skipped ones, against the
                    ' estimate from OpenCSV.
                    RaiseEvent Progress($"Processing ICIS Station record {.CurrentRecordIndex + 1:N0}", .CurrentRecordIndex, lngNumRecords, True)
                Loop

                If lstNoBasin.Count > 0 Then
                    lstNoBasin.Sort()
                    For Each noBasin In lstNoBasin
                    Next
                End If
            End With

            ' The writer must be closed before ImportTableAsync reads the file. The second Close
            ' in Finally has no further effect on a closed StreamWriter.
            sr.Close()
            Using tokenSrc As New CancellationTokenSourceEx(MainForm.Cancellation)
                If Not Await _Project.ImportTableAsync("Stations", strNewFile, False, False, MainForm.prog, tokenSrc.Token) Then
                    Throw New IOException($"Unable to import {strNewFile} to {"Stations"} table")
                End If
            End Using
        Catch ex As Exception
            Throw
        Finally
            ' Runs on both success and failure, so the temporary file and the CSV file are
            ' released even when the header check or the import throws.
            If sr IsNot Nothing Then
                sr.Close()
                sr.Dispose()
            End If
            If cr IsNot Nothing Then cr.Dispose()
        End Try
        Return True
    End Function
    ''' <summary>
    ''' Rewrites the SCode, LCode and WaterBodyType rows of the Validation table. The first two come
    ''' from SCodes.csv and LCodes.csv; the last comes from lstWaterBodyTypes, which is empty unless
    ''' ImportStations has run on this instance.
    ''' </summary>
    Private Async Function ImportValidate() As Task(Of Boolean)
        Using tokenSrc As New CancellationTokenSourceEx(MainForm.Cancellation)
            ' One row of expected headers per input file: index 0 is for SCodes and index 1 for
            ' LCodes.
            Dim FieldNames(1, 2) As String
            FieldNames(0, 0) = "Statistical Base Code"
            FieldNames(0, 1) = "Statistical Base Long Desc"
            FieldNames(0, 2) = "State Code"
            FieldNames(1, 0) = "Monitoring Location Code"
            FieldNames(1, 1) = "Monitoring Location Desc"
            FieldNames(1, 2) = "State Code"

            'Create new import file
            Dim strNewFile As String = IO.Path.Combine(clsProject.TempPath, "Validation.txt")
            Using sr As New StreamWriter(strNewFile)
                'Write headers to new file
                sr.WriteLine("FIELD_NAME\tVALID_VALUE\tDESCRIPTION".Replace("\t", vbTab))

                For i = 0 To 1
                    ' Choose is 1-based, so i + 1 picks "SCodes" when i is 0 and "LCodes" when i
                    ' is 1; the field name below is chosen the same way.
                    Dim filename As String = Choose(i + 1, "SCodes", "LCodes")
                    Using cr = OpenCSV(filename)
                        With cr
                            'Check field names
                            Dim fields() As String = .GetFieldHeaders()
                            For a = 0 To cr.FieldCount - 1
                                If fields(a) <> FieldNames(i, a) Then
                                    Throw New MissingFieldException($"Invalid field name found in import file: {fields(a)}")
                                End If
                            Next

                            'Write ICIS data to new file
                            Dim FldName As String = Choose(i + 1, "SCode", "LCode")
                            Do While .ReadNextRecord
                                If CStr(.Item(0)) <> "" Then
                                    sr.WriteLine($"{FldName}\t{.Item(0)}\t{.Item(1)}".Replace("\t", vbTab))
                                End If
                            Loop
                        End With
                    End Using
                Next

                ' The value is also used as its own description.
                For Each waterbodyType In lstWaterBodyTypes
                    sr.WriteLine($"WaterBodyType\t{waterbodyType}\t{waterbodyType}".Replace("\t", vbTab))
                Next
            End Using

            ' The old rows for these fields are deleted only after both files' headers and
            ' records were read. A failure earlier leaves them in place.
            Await _Project.DB.ExecuteNonQueryAsync($"DELETE FROM {_Project.FullTableName(clsProject.enumTableTypes.Validation)} Validation WHERE Field_Name IN ('SCode','LCode','WaterBodyType')")

            ' True is passed here, whereas the code tables pass False, because only the rows for
            ' these three fields were deleted above.
            If Not Await _Project.ImportTableAsync("Validation", strNewFile, True, False, MainForm.prog, tokenSrc.Token) Then
                Throw New IOException($"Unable to import {strNewFile} to {"Validation"} table")
            End If
            Return True
        End Using
    End Function
#End Region

#Region "Report"
    ''' <summary>
    ''' Builds an annual report for stations whose ID begins with Station_ID in the given year.
    ''' There is one row per parameter, CCode, LCode and SCode combination, with monthly values,
    ''' limits and violation flags. The report is saved as the RptAnnual temporary table.
    ''' </summary>
    Public Async Function OutputReportIcisAsync(ActiveTableName As String, Station_ID As String, Year As Integer) As Task(Of Boolean)
        Dim tempTable As String = clsProject.TempPrefix & "IcisReport"
        Using report As New DataTable
            report.Columns.Add(New DataColumn("PCode", GetType(String)))
            report.Columns.Add(New DataColumn("Anal_Name", GetType(String)))
            report.Columns.Add(New DataColumn("Units", GetType(String)))
            report.Columns.Add(New DataColumn("Test_Method", GetType(String)))
            report.Columns.Add(New DataColumn("LCode", GetType(String)))
            report.Columns.Add(New DataColumn("LCode_Name", GetType(String)))
            report.Columns.Add(New DataColumn("CCode", GetType(String)))
            report.Columns.Add(New DataColumn("CCode_Name", GetType(String)))
            report.Columns.Add(New DataColumn("SCode", GetType(String)))
            report.Columns.Add(New DataColumn("SCode_Name", GetType(String)))
            ' Columns 0 to 9 must match the order of sqlUnique's SELECT list, because rows are
            ' added from the reader positionally. Twelve value columns, Total and Avg follow, then
            ' the twelve _Lmt and twelve _Viol columns.
            Dim months() As String = {"Jan", "Feb", "Mar", "Apr", "May", "Jun", "Jul", "Aug", "Sep", "Oct", "Nov", "Dec"}
            For I = 0 To 11
                report.Columns.Add(New DataColumn(months(I), GetType(String)))
            Next
            report.Columns.Add(New DataColumn("Total", GetType(String)))
            report.Columns.Add(New DataColumn("Avg", GetType(String)))
            For I = 0 To 11
                report.Columns.Add(New DataColumn(months(I) & "_Lmt", GetType(String)))
            Next
            For I = 0 To 11
                report.Columns.Add(New DataColumn(months(I) & "_Viol", GetType(String)))
            Next

            Dim strDateFilter As String = ""
            ' Each database type has its own year-extraction syntax. SQLite compares text, so the
            ' year is quoted there.
            Select Case _Project.DB.DatabaseType
                Case clsDB.enumDBType.Access, clsDB.enumDBType.SQL_Server, clsDB.enumDBType.Odbc, clsDB.enumDBType.MySQL
                    strDateFilter = $"YEAR(Date_Time)={Year}"
                Case clsDB.enumDBType.SQLite
                    strDateFilter = $"STRFTIME('%Y',Date_Time)='{Year}'"
                Case Else
                    strDateFilter = $"EXTRACT(YEAR from Date_Time)={Year}"
            End Select

            ' LIKE with a trailing % matches every feature and version of a permit. For example,
            ' "GA0001234" matches both "GA0001234+001-2" and "GA0001234-1". Single quotes are
            ' doubled to keep the literal intact.
            Dim sqlRecords As String = $"SELECT * FROM {ActiveTableName} WHERE Station_ID LIKE '{Replace(Station_ID, "'", "''")}%' AND {strDateFilter} ORDER BY PCode, Date_Time"
            ' Any leftover table from an earlier run is dropped so that the create or select-into
            ' statement below can succeed.
            Await _Project.DB.DropTableAsync(tempTable)
            Dim strQuery As String = ""
            Select Case _Project.DB.DatabaseType
                Case clsDB.enumDBType.Access
                    ' Access uses SELECT ... INTO, so "*" is replaced with "* INTO" followed by
                    ' the table name.
                    strQuery = sqlRecords.Replace("*", $"* INTO {tempTable}")
                Case clsDB.enumDBType.SQLite
                    strQuery = $"CREATE TABLE {tempTable} AS {sqlRecords}"
                Case Else
                    ' Other databases need the table created up front with the data-table layout
                    ' before INSERT ... SELECT.
                    _Project.CreateTable(clsProject.enumTableTypes.Working, tempTable)
                    strQuery = $"INSERT INTO {tempTable} {sqlRecords}"
            End Select

            Await _Project.DB.ExecuteNonQueryAsync(strQuery)

            ' These are inner joins, so a combination with no matching PCodes, CCodes or
            ' Validation entry does not appear in the report.
            Const sqlUnique As String = "SELECT DISTINCT Dta.PCode, PCodes.Anal_Name, PCodes.Units, PCodes.Test_Method, Dta.LCode, Val_LCode.Description as LCode_Name, Dta.CCode, CCodes.Description, Dta.SCode,Val_SCode.Description as SCode_Name FROM {0} Dta, PCodes, CCodes, Validation Val_LCode, Validation Val_SCode WHERE Dta.PCode=PCodes.PCode AND Dta.CCode=CCodes.CCode AND Dta.LCode=Val_LCode.Valid_Value AND Val_LCode.Field_Name='LCode' AND Dta.SCode=Val_SCode.Valid_Value AND Val_SCode.Field_Name='SCode' ORDER BY Dta.PCode, Dta.LCode, Dta.CCode, Dta.SCode"
            Using cnn = _Project.DB.CreateConnection
                Await cnn.OpenAsync
                Using dbr As Common.DbDataReader = Await _Project.DB.ExecuteReaderAsync(String.Format(sqlUnique, tempTable), cnn)
                    While dbr IsNot Nothing AndAlso dbr.Read
                        Dim cols(dbr.FieldCount - 1) As Object
                        dbr.GetValues(cols)
                        report.Rows.Add(cols)
                    End While
                End Using
            End Using

            'Load data
            Using wrdbTable As clsWRDBTable = Await clsWRDBTable.CreateAsync(_Project, tempTable)
                ' Every record in the temporary table is loaded once, and each report row then
                ' scans the whole list for every month.
                Dim dgvsAnnual = Await wrdbTable.SelectRecordsAsync()
                For Each row As DataRow In report.Rows
                    Dim avgSum As Double = 0.0#
                    Dim avgCount As Integer = 0
                    Dim month As Integer = 0
                    ' Runs months 0 to 11, filling the matching month column from records that
                    ' share the row's four codes.
                    Do
                        For Each dgv In dgvsAnnual
                            If row("PCode") = dgv.PCode AndAlso
                                row("CCode") = dgv.CCode AndAlso
                                row("LCode") = dgv.LCode AndAlso
                                row("SCode") = dgv.SCode Then
                                Dim dtime As Date = dgv.DateTime
                                If dtime.Month = month + 1 Then
                                    ' The cell holds the RCode followed by the result rounded to 2
                                    ' places. When several records fall in the same month, the
                                    ' last one read replaces the earlier ones. Values equal to
                                    ' clsDataRecord.MinValue are treated as absent.
                                    row(months(month)) = dgv.RCode
                                    If dgv.Result <> clsDataRecord.MinValue Then
                                        row(months(month)) &= Math.Round(Val(dgv.Result), 2)
                                    End If
                                    If dgv.LEWPct <> clsDataRecord.MinValue Then
                                        row(months(month) & "_Lmt") = dgv.LEWPct
                                    End If
                                    ' The stored Test_Method is converted to an integer; 1 and 2
                                    ' choose the stricter thresholds below, and a blank value
                                    ' gives 0.
                                    Dim sType As Integer = TestNull(row("Test_Method"), 0)
                                    Dim viol As String = ""
                                    ' The ratio is result divided by limit, and only positive
                                    ' limits are checked. When the SCode description contains
                                    ' MINIMUM, a ratio below 1 gives "V"; otherwise a ratio above
                                    ' 1 gives "V". Example: result 14 and limit 10 give 1.4, which
                                    ' is "T" for type 1 or 2 and "V" for any other type.
                                    If dgv.Result <> clsDataRecord.MinValue AndAlso dgv.LEWPct <> clsDataRecord.MinValue Then
                                        If dgv.LEWPct > 0 Then
                                            Dim ratio As Double = dgv.Result / dgv.LEWPct
                                            If CStr(TestNull(row("SCode_Name"), "")).ToUpper.Contains("MINIMUM") Then
                                                If ratio < 1 Then
                                                    viol = "V"
                                                End If
                                            Else
                                                If ratio > 1 Then
                                                    viol = "V"
                                                End If
                                                ' The two listed parameter codes keep only the
                                                ' simple "V" test and never receive "T".
                                                If Not (dgv.PCode = "00300" Or dgv.PCode = "00400") Then
                                                    Select Case sType
                                                        Case 1
                                                            If ratio >= 1.4 Then
                                                                viol = "T"
                                                            End If
                                                        Case 2
                                                            If ratio >= 1.2 Then
                                                                viol = "T"
                                                            End If
                                                    End Select
                                                End If
                                            End If
                                        End If
                                    End If
                                    row(months(month) & "_Viol") = viol
                                End If
                            End If
                        Next

                        ' Val reads only a leading number, so a cell beginning with an RCode
                        ' letter adds 0 but still counts toward the average.
                        If Not IsDBNull(row(months(month))) Then
                            avgSum += Val(TestNull(row(months(month)), 0))
                            avgCount += 1
                        End If
                        month += 1
                    Loop Until month >= 12
                    row("Total") = Math.Round(avgSum, 2)
                    ' Months that are still DBNull are not counted. Example: January 10 and
                    ' February 20 with the other months empty give a Total of 30 and an Avg of 15;
                    ' with no months at all, the divisor 1 gives 0.
                    row("Avg") = Math.Round(avgSum / IIf(avgCount = 0, 1, avgCount), 2)
                Next
            End Using

            ' The report is stored under a fixed temporary name, and False is returned if the save
            ' fails.
            If Not Await _Project.DB.SaveTableAsync($"{clsProject.TempPrefix}RptAnnual", report, Nothing, Threading.CancellationToken.None) Then Return False
        End Using

        ' The working copy of the filtered records is dropped after the report table has been
        ' saved.
        _Project.DB.DropTable(tempTable)
        Return True
    End Function
#End Region

End Class
