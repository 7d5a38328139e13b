' Reads the leading rows of the current import file and fills the shared WRDBImport object with
' the description, station, parameter and condition codes, multiplier, and the per-column arrays
' (names, CCodes, multipliers, conversion groups, filters, depths). The parsing layout is chosen
' by DataFormat: four fixed-layout text formats, a USGS layout read line by line from the file,
' and a fallback that maps the database field names. A header settings file, when HeaderFile is
' set, can first supply UseHeadings and DataFormat. After parsing, that same file overrides nearly
' every general and per-column value read from the data. For the fixed layouts, the form's
' station, PCode and CCode pick lists are then filled from the project with the parsed values
' preselected.
Imports System.IO
Imports WRDB.Data
Imports WRDB.Data.modCommon

Partial Friend Class frmPreviewData
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True once the header is read. Returns False when a required row is missing or too
    ''' short, when a USGS file has no tab-delimited column row, when the field count exceeds
    ''' MaxColumns, or when the user cancels the PCode prompt. SkipPreview skips the early
    ''' header-file read, and SkipExcelInfo leaves ExcelSheet and ExcelTable as the caller set them.
    ''' </summary>
    Public Async Function ReadHeaderAsync(Optional SkipPreview As Boolean = False, Optional SkipExcelInfo As Boolean = False) As Task(Of Boolean)
        chkHideIgnore.Checked = False
        Dim w As clsWRDBImport = WRDBImport

        ' Reading must start at the first record whatever earlier previews consumed; each
        ' fixed-layout branch rewinds again before reading.
        w.WRDBDataSource.Rewind()                    'goto first record

        ' Declared outside the If so the override block near the end can reuse the already opened
        ' header file and only opens it itself when this early read was skipped.
        Dim Key As clsIniFile = Nothing   ' 6/15/16

        If Not SkipPreview Then
            GetHeaderFromForm()    ' 4/24/18
            ' Only UseHeadings and DataFormat are taken here, because DataFormat selects the
            ' branch below; all other settings are applied after parsing so they take precedence
            ' over values read from the data.
            If HeaderFile <> "" Then
                ' Open the header file and intialize data
                Key = New clsIniFile(HeaderFile, True)
                w.UseHeadings = GetKey(Key, "General", "UseHeadings", True)
                w.DataFormat = GetKey(Key, "General", "Format", 0)
            End If
        End If

        ' Set for the duration of the load and cleared just before the successful return.
        Initializing = True
        ' Starting defaults for every format; only the Tabular and fallback branches or the header
        ' file change them.
        w.Increment = 1
        w.IncrementType = clsWRDBImport.enumIncrement.incrRow

        ' Each fixed layout expects row 1 to carry the description in its second item and row 2 to
        ' carry the general settings; a row that cannot be read or has too few items makes the
        ' method return False.
        Select Case w.DataFormat
            Case clsWRDBImport.enumFormat.HourDay
                w.WRDBDataSource.Rewind()
                ' Column 0 is the time column and columns 1 to 31 are days, giving the fixed count
                ' of 32.
                w.NumCols = 32
                If Not w.WRDBDataSource.Read() Or w.WRDBDataSource.NumItems < 2 Then Return False
                w.Description = w.WRDBDataSource.Items(1)
                ' Row 2 layout is station, month, year, DST flag, PCode, CCode, multiplier, so
                ' seven items are required.
                If Not w.WRDBDataSource.Read() Or w.WRDBDataSource.NumItems < 7 Then Return False
                w.StationID = w.WRDBDataSource.Items(0)
                w.DataMonth = Val(w.WRDBDataSource.Items(1))
                ' The month may be given as a number or as a name; Val of a name such as "Mar" is
                ' 0, so a zero falls back to looking the text up in MonthList.
                If w.DataMonth = 0 Then w.DataMonth = ListItem(w.WRDBDataSource.Items(1), w.MonthList, False)
                w.DataYear = Val(w.WRDBDataSource.Items(2))
                ' DST is on only when the field's numeric value is exactly 1; blank or any other
                ' number means off.
                w.DST = Val(w.WRDBDataSource.Items(3)) = 1
                w.PCode = w.WRDBDataSource.Items(4).ToUpper
                w.CCode = w.WRDBDataSource.Items(5).ToUpper
                w.Multiplier = Val(w.WRDBDataSource.Items(6))

                ' Row 3 supplies the day labels; its first item is skipped because column 0 is
                ' always named Time, so an item "5" at position 5 becomes column "Day 5".
                If Not w.WRDBDataSource.Read() Then Return False   ' Read next row, which is translation from hours to times
                w.Columns(0) = "Time"
                w.CCodes(0) = ""
                w.Multipliers(0) = ""
                w.ConversionGroups(0) = "(None)"
                w.Filters(0) = ""
                w.Depths(0) = Double.NaN
                For I As Integer = 1 To w.WRDBDataSource.NumItems - 1
                    w.Columns(I) = "Day " & w.WRDBDataSource.Items(I)
                    w.CCodes(I) = ""
                    w.Multipliers(I) = 1
                    w.ConversionGroups(I) = "(None)"
                    w.Filters(I) = ""
                    w.Depths(I) = Double.NaN
                Next
                ' The parsed station, PCode and CCode are passed as the values to preselect, with
                ' "(Create New)" offered as the extra choice.
                Await WRDBProject.FillPickListAsync(cboStationID, "", "Stations", "Station_ID", "Station_Name", "(Create New)", w.StationID, "", False)
                Await WRDBProject.FillPickListAsync(cboPCode, "", "PCodes", "PCode", "Anal_Name", "(Create New)", w.PCode, "", False)
                Await WRDBProject.FillPickListAsync(cboCCode, "", "CCodes", "CCode", "CCode_Name", "(Create New)", w.CCode, "", True)

            ' Row 2 here is station, DST flag, PCode, CCode, multiplier; row 3 holds the hour
            ' labels, and the number of items in it becomes NumCols.
            Case clsWRDBImport.enumFormat.DateHour        ' yyyy-mm-dd followed by 24 hours
                w.WRDBDataSource.Rewind()
                If Not w.WRDBDataSource.Read() Or w.WRDBDataSource.NumItems < 2 Then Return False
                w.Description = w.WRDBDataSource.Items(1)
                If Not w.WRDBDataSource.Read() Or w.WRDBDataSource.NumItems < 5 Then Return False
                w.StationID = w.WRDBDataSource.Items(0).ToUpper()
                w.DST = Val(w.WRDBDataSource.Items(1)) = 1
                w.PCode = UCase(w.WRDBDataSource.Items(2)).ToUpper()
                w.CCode = UCase(w.WRDBDataSource.Items(3))
                w.Multiplier = Val(w.WRDBDataSource.Items(4))
                If Not w.WRDBDataSource.Read() Then Return False
                w.NumCols = w.WRDBDataSource.NumItems
                For I As Integer = 0 To w.NumCols - 1
                    ' Every item in the hour row becomes a column, e.g. items "0","1",…,"23" give
                    ' 24 columns named "Hour 0" to "Hour 23".
                    w.Columns(I) = "Hour " & w.WRDBDataSource.Items(I)
                    w.CCodes(I) = ""
                    w.Multipliers(I) = 1
                    w.ConversionGroups(I) = "(None)"
                    w.Filters(I) = ""
                    w.Depths(I) = Double.NaN
                Next I
                Await WRDBProject.FillPickListAsync(cboStationID, "", "Stations", "Station_ID", "Station_Name", "(Create New)", w.StationID, "", False)
                Await WRDBProject.FillPickListAsync(cboPCode, "", "PCodes", "PCode", "Anal_Name", "(Create New)", w.PCode, "", False)
                Await WRDBProject.FillPickListAsync(cboCCode, "", "CCodes", "CCode", "CCode_Name", "(Create New)", w.CCode, "", True)

            ' Row 2 here is station, time of day, year, PCode, CCode, multiplier; row 3 lists the
            ' months that head the columns.
            Case clsWRDBImport.enumFormat.DayMonth
                w.WRDBDataSource.Rewind()
                If Not w.WRDBDataSource.Read() Or w.WRDBDataSource.NumItems < 2 Then Return False
                w.Description = w.WRDBDataSource.Items(1)
                If Not w.WRDBDataSource.Read() Or w.WRDBDataSource.NumItems < 6 Then Return False
                w.StationID = w.WRDBDataSource.Items(0)
                w.DataTime = w.WRDBDataSource.Items(1)
                w.DataYear = Val(w.WRDBDataSource.Items(2))
                w.PCode = UCase(w.WRDBDataSource.Items(3))
                w.CCode = UCase(w.WRDBDataSource.Items(4))
                w.Multiplier = Val(w.WRDBDataSource.Items(5))
                If Not w.WRDBDataSource.Read() Then Return False
                w.NumCols = w.WRDBDataSource.NumItems
                For I As Integer = 0 To w.NumCols - 1
                    Dim J As Short
                    w.Columns(I) = w.WRDBDataSource.Items(I)
                    ' A label is first matched against MonthList and then taken as a number, so
                    ' both "Jul" and "7" become "Jul"; labels outside 1 to 12 keep their text and
                    ' leave that column's other arrays unchanged.
                    J = ListItem(w.Columns(I), w.MonthList, False)
                    If J = 0 Then J = Val(w.Columns(I))
                    If J >= 1 And J <= 12 Then
                        w.Columns(I) = Choose(J, "Jan", "Feb", "Mar", "Apr", "May", "Jun", "Jul", "Aug", "Sep", "Oct", "Nov", "Dec")
                        w.CCodes(I) = ""
                        w.Multipliers(I) = 1
                        w.ConversionGroups(I) = "(None)"
                        w.Filters(I) = ""
                        w.Depths(I) = Double.NaN
                    End If
                Next
                Await WRDBProject.FillPickListAsync(cboStationID, "", "Stations", "Station_ID", "Station_Name", "(Create New)", w.StationID, "", False)
                Await WRDBProject.FillPickListAsync(cboPCode, "", "PCodes", "PCode", "Anal_Name", "(Create New)", w.PCode, "", False)
                Await WRDBProject.FillPickListAsync(cboCCode, "", "CCodes", "CCode", "CCode_Name", "(Create New)", w.CCode, "", True)

            ' Row 2 here is station, column count, row increment, time increment; three more rows
            ' follow with column names, CCodes and multipliers.
            Case clsWRDBImport.enumFormat.Tabular
                w.WRDBDataSource.Rewind()
                If Not w.WRDBDataSource.Read() Or w.WRDBDataSource.NumItems < 2 Then Return False
                w.Description = w.WRDBDataSource.Items(1)
                If Not w.WRDBDataSource.Read() Or w.WRDBDataSource.NumItems < 4 Then Return False
                w.StationID = w.WRDBDataSource.Items(0).ToUpper
                ' The column count is held to at least 1, so a blank or zero entry still yields
                ' one column.
                w.NumCols = Max(1, Val(w.WRDBDataSource.Items(1)))
                ' A nonzero time increment wins over the row increment and switches IncrementType
                ' to time. For example, items "ST1","4","2","0" give Increment 2 by row, while
                ' "ST1","4","2","15" give Increment 15 by time; both are held to at least 1.
                w.Increment = Max(1, Val(IIf(Val(w.WRDBDataSource.Items(3)) = 0, w.WRDBDataSource.Items(2), w.WRDBDataSource.Items(3))))
                w.IncrementType = IIf(Val(w.WRDBDataSource.Items(3)) = 0, clsWRDBImport.enumIncrement.incrRow, clsWRDBImport.enumIncrement.incrTime)
                w.Multiplier = 1
                ' Pass K=0 reads names, K=1 CCodes and K=2 multipliers, each from its own row.
                ' Conversion groups, filters and depths are not set in this branch, and only the
                ' station pick list is filled.
                For K As Integer = 0 To 2
                    If Not w.WRDBDataSource.Read() Then Return False
                    For I As Integer = 0 To w.NumCols - 1
                        Select Case K
                            Case 0
                                w.Columns(I) = Proper(w.WRDBDataSource.Items(I))
                            Case 1
                                w.CCodes(I) = w.WRDBDataSource.Items(I).ToUpper
                            Case 2
                                w.Multipliers(I) = w.WRDBDataSource.Items(I).ToUpper
                        End Select
                    Next I
                Next K
                Await WRDBProject.FillPickListAsync(cboStationID, "", "Stations", "Station_ID", "Station_Name", "(Create New)", w.StationID, "", False)

            Case clsWRDBImport.enumFormat.USGS
                w.Description = "Data downloaded by BASINS and imported from " & IO.Path.GetFileName(w.ImportFilename)
                ' This layout is read directly from the file as text rather than through
                ' WRDBDataSource, consuming the leading "#" comment lines first.
                Using ImportFile As New StreamReader(WRDBImport.ImportFilename, False)
                    Dim CurLine As String
                    Dim I As Integer
                    Dim Comments As Boolean
                    Dim HeaderLine() As String

                    ' initialize default values
                    Comments = False

                    ' Read through header line looking for stuff
                    Do
                        CurLine = ImportFile.ReadLine
                        ' The exit on end of file comes before the loop condition, which would
                        ' otherwise call StartsWith on Nothing.
                        If CurLine Is Nothing Then Exit Do

                        HeaderLine = CurLine.Split({" "c}, StringSplitOptions.RemoveEmptyEntries)
                        ' Only space-separated lines of the form "# key value…" with at least
                        ' three tokens are inspected, and the first token must be exactly "#".
                        If HeaderLine.Length >= 3 AndAlso HeaderLine(0) = "#" Then
                            Select Case HeaderLine(1)
                                Case "station_nm"
                                    w.StationName = ""
                                    For I = 2 To HeaderLine.Length - 1
                                        ' The station name is rebuilt from every token after the
                                        ' key with single spaces, then trimmed and Proper-cased.
                                        w.StationName = w.StationName & HeaderLine(I) & " "
                                    Next
                                    w.StationName = Proper(w.StationName.Trim)
                                    w.StationType = "USGS FLOW"
                                Case "huc_cd"
                                    w.HUC = HeaderLine(2)
                                Case "dec_lat_va"
                                    w.Latitude = HeaderLine(2)
                                Case "dec_long_va"
                                    w.Longitude = HeaderLine(2)
                                Case "drain_area_va"
                                    w.DrArea = HeaderLine(2)
                                Case "agency_cd"
                                    w.Agency = HeaderLine(2)
                            End Select
                            ' Inside the parameter description block, a line "# A B rest…" stores
                            ' key A with the text of the remaining tokens, each followed by a
                            ' space; a key already present keeps its first text.
                            If Comments And HeaderLine.Length >= 4 Then
                                Dim Cmnt As String = ""
                                For I = 3 To HeaderLine.Length - 1
                                    Cmnt = Cmnt & HeaderLine(I) & " "
                                Next
                                If Not (w.PCodes.ContainsKey(HeaderLine(1))) Then
                                    w.PCodes.Add(HeaderLine(1), Cmnt)
                                End If
                            End If
                        End If
                        ' The end test runs before the start test, so the "# The following
                        ' parameters" line itself is never stored; the block closes at the first
                        ' line that is just "#".
                        If Comments And CurLine.Trim = "#" Then Comments = False        ' End of comments section
                        If CurLine.StartsWith("# The following parameters", StringComparison.OrdinalIgnoreCase) Then Comments = True
                    Loop While CurLine.StartsWith("#")
                    If CurLine Is Nothing Then Return False

                    ' Processes the column definitions
                    Dim FileCols() As String = CurLine.Split({vbTab}, StringSplitOptions.None)
                    w.NumCols = FileCols.Length
                    If w.NumCols = 1 Then Return False
                    ' Read the data header from the first row
                    For I = 0 To w.NumCols - 1
                        ' Recognized column names are mapped to target fields, discharge columns
                        ' become Result, and anything else becomes Ignore.
                        Select Case FileCols(I)
                            Case "site_no"
                                w.Columns(I) = "Station_ID"
                            Case "agency_cd"
                                w.Columns(I) = "Agency"
                            Case "measurement_dt", "datetime"
                                w.Columns(I) = "Date_Time"
                            Case "sample_dt"
                                w.Columns(I) = "Date"
                            Case "sample_tm"
                                w.Columns(I) = "Time"
                            Case "date_time"
                                w.Columns(I) = "Date_Time_Comb"
                            Case "parm_cd"
                                w.Columns(I) = "PCode"
                            Case "remark_cd"
                                w.Columns(I) = "RCode"
                            Case "result_va", "value"
                                w.Columns(I) = "Result"
                            Case "discharge_1"        ' PCode for USGS instantaneous discharge.
                                w.Columns(I) = "Result"
                                ' The PCode comes from SelectedPCode; the user is asked only when
                                ' it is empty and SkipPreview is set. An empty reply, which
                                ' InputBox also returns on Cancel, aborts, and a given answer is
                                ' kept in SelectedPCode so later files reuse it without asking.
                                w.PCode = SelectedPCode
                                If w.PCode = "" And WRDBImport.SkipPreview Then
                                    ' No way to fill this without user intervention
                                    w.PCode = InputBox("Please enter the PCode you wish to assign to the instantaneous discharge:",
                                                                       "Enter Missing PCode", "FLOWCFS")
                                    If w.PCode = "" Then Return False   ' Request to cancel - Abort
                                    SelectedPCode = w.PCode                        ' Store selected PCode for later use
                                End If
                            Case Else
                                ' Matches any column name ending in "_00060_00003", such as
                                ' "12345_00060_00003"; this prompt's answer is upper-cased before
                                ' use.
                                If FileCols(I) Like "*_00060_00003" Then
                                    ' Mean daily discharge collected during station operation
                                    w.Columns(I) = "Result"
                                    ' Assign default PCode
                                    w.PCode = SelectedPCode
                                    If w.PCode = "" And WRDBImport.SkipPreview Then
                                        ' No way to fill this without user intervention
                                        w.PCode = InputBox("Please enter the PCode you wish to assign to the instantaneous discharge:",
                                                           "Enter Missing PCode", "FLOWCFSDA").ToUpper
                                        If w.PCode = "" Then Return False   ' Request to cancel - Abort
                                        SelectedPCode = w.PCode                        ' Store selected PCode for later use
                                    End If
                                Else
                                    w.Columns(I) = "Ignore"
                                End If
                        End Select
                        ' The per-column settings are reset for every column, whether it was
                        ' mapped or ignored.
                        w.CCodes(I) = ""
                        w.Multipliers(I) = 1
                        w.ConversionGroups(I) = "(None)"
                        w.Filters(I) = ""
                        w.Depths(I) = Double.NaN
                    Next I
                End Using

            Case Else       ' Arbitrary database columns
                w.Description = "Data Imported from " & IO.Path.GetFileName(w.ImportFilename)
                ' Values that a previous file or format may have left behind are cleared, because
                ' the fallback has no header rows to supply them.
                w.StationID = "" : w.StationGroup = "" ' 8/2/04
                w.NumCols = w.WRDBDataSource.FieldNames.Count
                ' The warning is shown and False returned before any column array is touched.
                If w.NumCols > w.MaxColumns Then
                    WarningMsg(String.Format("The maximum number of columns ({0}) has been exceeded.", w.MaxColumns), "", Nothing, False, "WRDB Warning")
                    Return False
                End If
                w.Increment = 1
                w.IncrementType = clsWRDBImport.enumIncrement.incrRow
                w.DST = False
                w.PCode = ""
                w.PCodeGroup = ""   ' 8/2/04
                w.CCode = ""
                w.DataAgency = "" : w.LCode = "" : w.SCode = "" : w.QCode = ""
                w.Multiplier = 1
                Dim WRDBTreeCols As New List(Of String)
                ' TreeList is flattened (line breaks removed), upper-cased and split on ";" to
                ' give the accepted field names. Comparing upper-cased names makes the match
                ' case-insensitive, so a field "station_id" matches an entry "Station_ID".
                WRDBTreeCols.AddRange(TreeList.Replace(vbCrLf, "").ToUpper.Split(";"))
                For I As Integer = 0 To w.NumCols - 1
                    If WRDBTreeCols.Contains(w.WRDBDataSource.FieldNames(I).ToUpper) Then
                        w.Columns(I) = Proper(w.WRDBDataSource.FieldNames(I))
                    Else
                        w.Columns(I) = "Ignore"
                    End If
                    w.CCodes(I) = ""
                    w.Multipliers(I) = 1
                    w.ConversionGroups(I) = "(None)"
                    w.Filters(I) = ""
                    w.Depths(I) = Double.NaN
                Next I
        End Select

        ' When SkipPreview prevented the early read, the header file is opened here. Its values
        ' replace whatever was parsed above, including NumCols, which becomes 0 when the file has
        ' no NumCols entry.
        If HeaderFile <> "" Then
            If Key Is Nothing Then Key = New clsIniFile(HeaderFile, True)
            w.CCode = GetKey(Key, "General", "CCode", "")   ' 6/30/04 Import convention was not making it to data preview

            w.Description = GetKey(Key, "General", "Description", "")   ' 6/20/16
            w.DST = CBool(GetKey(Key, "General", "DST", False))
            w.Increment = CInt(GetKey(Key, "General", "Increment", 1))
            w.IncrementType = CInt(GetKey(Key, "General", "IncrementType", clsWRDBImport.enumIncrement.incrRow))
            w.Multiplier = CDbl(GetKey(Key, "General", "Multiplier", 1))
            w.NumCols = CInt(GetKey(Key, "General", "NumCols", 0))
            w.OtherDelimiter = GetKey(Key, "General", "OtherDelimiter", "|")
            w.PCode = GetKey(Key, "General", "PCode", "")
            w.LCode = GetKey(Key, "General", "LCode", "")
            w.SCode = GetKey(Key, "General", "SCode", "")
            w.QCode = GetKey(Key, "General", "QCode", "")
            w.PCodeGroup = GetKey(Key, "General", "PCodeGroup", "") ' 8/2/04
            w.StationID = GetKey(Key, "General", "StationID", "")
            w.StationGroup = GetKey(Key, "General", "StationGroup", "")
            w.DataMonth = CInt(GetKey(Key, "General", "Month", "0"))
            w.DataDay = CInt(GetKey(Key, "General", "Day", "0"))
            w.DataYear = CInt(GetKey(Key, "General", "Year", "0"))
            w.DataTime = GetKey(Key, "General", "Time", "")
            w.DataAgency = GetKey(Key, "General", "Agency", "")
            w.PCodeGroup = GetKey(Key, "General", "PCodeGroup", "")
            w.StationGroup = GetKey(Key, "General", "StationGroup", "")
            w.ValidateSupport = GetKey(Key, "General", "ValidateSupport", True)
            w.RCodeConvGroup = GetKey(Key, "General", "ConvertRCodes", False)
            w.LEW_Pct = GetKey(Key, "General", "LEW_Pct", "")   ' 1/21/10
            w.Depth_M = GetKey(Key, "General", "Depth_M", "")
            w.CultureName = GetKey(Key, "General", "CultureName", "(Current")

            If Not SkipExcelInfo Then           ' 11/12/09
                w.ExcelSheet = GetKey(Key, "General", "ExcelSheet", "")
                w.ExcelTable = GetKey(Key, "General", "ExcelTable", "")
            End If

            ' Per-column sections are keyed from 1, so column 0 reads key "1" and column 3 reads
            ' key "4".
            For I As Short = 0 To w.NumCols - 1
                w.CCodes(I) = GetKey(Key, "CCodes", CStr(I + 1), "")
                w.Columns(I) = GetKey(Key, "Columns", CStr(I + 1), "")
                w.Multipliers(I) = GetKey(Key, "Multipliers", CStr(I + 1), "1")
                w.ConversionGroups(I) = GetKey(Key, "ConversionGroups", CStr(I + 1), "(None)")
                w.Filters(I) = GetKey(Key, "Filters", CStr(I + 1), "")
                Dim Depth As String = GetKey(Key, "Depths", CStr(I + 1), "")
                ' A depth is stored only when the entry is numeric; otherwise the column keeps the
                ' depth it already had.
                If IsNumeric(Depth) Then w.Depths(I) = Val(Depth)
            Next
            ' 6/15/16
            Dim Delim As String = GetKey(Key, "General", "Delimiter", ",")
            ' A delimiter saved as the token "<TAB>" is turned into a real tab character; with no
            ' entry the delimiter defaults to a comma.
            w.Delimiters = Delim.Replace("<TAB>", vbTab)
        End If
        ' Only the local variable is cleared here; the changes made through it stay on WRDBImport.
        w = Nothing
        Initializing = False

        Return True
    End Function

End Class
