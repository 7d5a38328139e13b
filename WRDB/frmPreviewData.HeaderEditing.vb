' Shows an import's settings and column mapping for review, lets the user edit them, and hands
' them back to the import object. Settings move both ways: ShowHeader copies the import object
' into the controls and grids, and GetHeaderFromForm copies the controls back. While ShowHeader
' fills controls it sets the shared Initializing flag, and the event handlers check it so they do
' not react to their own changes. On load the pick lists are filled first; outside data-entry mode
' the parsed header is then shown, read again through ReadHeaderAsync and shown once more.
' SaveHeader writes the same INI keys that ReadHeaderAsync reads. Continue copies the form into
' the import and accepts only a mapping with at least one column that is not "Ignore".
Imports System.IO
Imports WRDB.Data
Imports WRDB.Data.modCommon

''' <summary>
''' The preview of an import: the form shows the file's first rows and the mapping of its columns (field, CCode,
''' multiplier, conversion group, filter, depth), with the header's defaults; Continue hands the mapping to the
''' import object. In data-entry mode the data grid is empty and editable.
''' </summary>
Partial Friend Class frmPreviewData

    ''' <summary>
    ''' Set only in the constructor; it chooses an empty editable grid instead of a file preview,
    ''' and it stops the header being kept as the last one on close.
    ''' </summary>
    Private ReadOnly DataEntry As Boolean
    ''' <summary>
    ''' Caps how many source rows ShowHeader reads into the data grid.
    ''' </summary>
    Private Const NumPreviewRows As Integer = 100
    ''' <summary>
    ''' Row order of dgvHeader; row indexes 0 to 5 in ShowHeader and GetHeaderFromForm follow this
    ''' order, and GetHeaderFromForm reads the grid only when it has exactly this many rows.
    ''' </summary>
    Private ReadOnly HeaderRows As String() = {"Field", "CCode", "Multiplier", "Conversion Group", "Filter", "Depth"}

    Friend Sub New(Import As clsWRDBImport, Optional DataEntry As Boolean = False)
        ' Runs the parameterless constructor first, then keeps the import object and the mode for
        ' the rest of the form.
        Me.New()
        WRDBImport = Import
        Me.DataEntry = DataEntry
        ' the fields a column can be mapped to: Ignore, the WRDB fields, the date parts, then the PCodes
        TreeList = String.Join(";", {"Ignore"}.Concat(clsWRDBImport.DataFields).Concat(clsWRDBImport.DateFields)) &
                   ";PCodes;>;" & String.Join(";", Import.ValidCodes(clsWRDBImport.enumTables.tPCodeTable)) & ";<"
    End Sub

    ''' <summary>Value of a key in the header file, of the type of its default.</summary>
    Private Function GetKey(Ini As clsIniFile, Section As String, Key As String, DefaultValue As Object) As Object
        ' The default is passed as text, so a missing key gives text that converts back to the
        ' default's own type.
        Dim s As String = Ini.GetKeyText(Section, Key, CStr(DefaultValue))
        Try
            ' Parsing uses the invariant culture, so "1.5" reads the same under any regional
            ' setting; text that does not convert, such as "abc" for a Boolean default, gives the
            ' default.
            Return System.Convert.ChangeType(s, DefaultValue.GetType, Globalization.CultureInfo.InvariantCulture)
        Catch ex As Exception
            Return DefaultValue
        End Try
    End Function

    ''' <summary>
    ''' Joins the ticked delimiters, e.g. Tab and Comma give a tab followed by ","; nothing ticked
    ''' gives "".
    ''' </summary>
    Private Function Delimiters() As String
        Return If(chkDelimTab.Checked, vbTab, "") & If(chkDelimComma.Checked, ",", "") & If(chkDelimSpaces.Checked, " ", "") & If(chkDelimOther.Checked, txtDelimOther.Text, "")
    End Function

    ''' <summary>Copies the form's settings (delimiters, defaults and the column mapping) into the import object.</summary>
    Private Sub GetHeaderFromForm()
        ' While controls are being filled they hold partial values, so nothing is copied back.
        If Initializing Then Return
        With WRDBImport
            ' With no delimiter ticked, the import keeps the delimiters it already had.
            If Delimiters() <> "" Then .Delimiters = Delimiters()
            .OtherDelimiter = txtDelimOther.Text
            .UseHeadings = chkUseHeadings.Checked
            .Description = txtDescription.Text
            .StationID = CodeOf(cboStationID)
            .PCode = CodeOf(cboPCode)
            .CCode = CodeOf(cboCCode)
            .LCode = CodeOf(cboLCode)
            .SCode = CodeOf(cboSCode)
            .QCode = CodeOf(cboQCode)
            .DataAgency = CodeOf(cboAgency)
            .StationGroup = CodeOf(cboStaGrp)
            .PCodeGroup = CodeOf(cboPCodeGrp)
            ' Val of a blank box is 0, which ShowHeader turns back into a blank.
            .DataYear = Val(txtYear.Text)
            .DataMonth = Val(txtMonth.Text)
            .DataDay = Val(txtDay.Text)
            .DataTime = txtTime.Text
            .LEW_Pct = txtLEW.Text
            .Depth_M = txtDepth.Text
            ' Non-numeric text falls back to a multiplier of 1.
            .Multiplier = If(IsNumeric(txtMult.Text), Val(txtMult.Text), 1)
            .DST = chkDST.Checked
            ' The increment is at least 1: "" or "0" give 1, and "2.7" rounds to 3 through CInt.
            .Increment = Math.Max(1, CInt(Val(txtRowIncr.Text)))
            .IncrementType = If(cboIncrement.SelectedIndex = 1, clsWRDBImport.enumIncrement.incrTime, clsWRDBImport.enumIncrement.incrRow)
            .BackupFirst = chkBackup.Checked
            ' The mapping is copied only from a complete grid; otherwise the import keeps its own
            ' NumCols and column arrays.
            If dgvHeader.Columns.Count > 0 AndAlso dgvHeader.Rows.Count = HeaderRows.Length Then
                .NumCols = dgvHeader.Columns.Count
                For i As Integer = 0 To .NumCols - 1
                    ' Blank cells get the same defaults ShowHeader and ReadHeaderAsync use for a
                    ' fresh column.
                    .Columns(i) = CStr(If(dgvHeader.Rows(0).Cells(i).Value, "Ignore"))
                    .CCodes(i) = CStr(If(dgvHeader.Rows(1).Cells(i).Value, ""))
                    .Multipliers(i) = CStr(If(dgvHeader.Rows(2).Cells(i).Value, "1"))
                    .ConversionGroups(i) = CStr(If(dgvHeader.Rows(3).Cells(i).Value, "(None)"))
                    .Filters(i) = CStr(If(dgvHeader.Rows(4).Cells(i).Value, ""))
                    Dim d As String = CStr(If(dgvHeader.Rows(5).Cells(i).Value, ""))
                    ' A non-numeric depth is stored as NaN, which ShowHeader and SaveHeader write
                    ' back as a blank.
                    .Depths(i) = If(IsNumeric(d), Val(d), Double.NaN)
                Next
            End If
        End With
    End Sub

    ''' <summary>The code of a pick list's item ("CODE - Description", the dash between no-break spaces), or "" for (Create New), &lt;Null&gt; and blanks.</summary>
    Private Shared Function CodeOf(cbo As ComboBox) As String
        ' Non-breaking spaces become plain spaces so that " - " can be found; e.g. "ABC - Station
        ' name" gives "ABC", and text with no dash is returned whole and trimmed.
        Dim s As String = cbo.Text.Trim.Replace(NBSP, " "c)
        If s.StartsWith("(") OrElse s.StartsWith("<Null>") Then Return ""
        Dim i As Integer = s.IndexOf(" - ")
        Return If(i = -1, s, s.Substring(0, i)).Trim
    End Function

    ''' <summary>Shows the import object's header in the form's controls and its mapping and first rows in the grids.</summary>
    Private Sub ShowHeader()
        ' Setting the checkboxes and combo boxes below raises their change events, and the flag
        ' makes those handlers return early instead of rereading the source.
        Initializing = True
        With WRDBImport
            chkDelimTab.Checked = .Delimiters.Contains(vbTab)
            chkDelimComma.Checked = .Delimiters.Contains(",")
            chkDelimSpaces.Checked = .Delimiters.Contains(" ")
            txtDelimOther.Text = .OtherDelimiter
            chkUseHeadings.Checked = .UseHeadings
            txtDescription.Text = .Description
            cboStationID.Text = .StationID : cboPCode.Text = .PCode : cboCCode.Text = .CCode
            cboLCode.Text = .LCode : cboSCode.Text = .SCode : cboQCode.Text = .QCode
            cboAgency.Text = .DataAgency : cboStaGrp.Text = .StationGroup : cboPCodeGrp.Text = .PCodeGroup
            ' A zero year, month or day is shown as a blank box.
            txtYear.Text = If(.DataYear = 0, "", .DataYear)
            txtMonth.Text = If(.DataMonth = 0, "", .DataMonth)
            txtDay.Text = If(.DataDay = 0, "", .DataDay)
            txtTime.Text = .DataTime
            txtLEW.Text = .LEW_Pct : txtDepth.Text = .Depth_M
            txtMult.Text = .Multiplier
            chkDST.Checked = .DST
            txtRowIncr.Text = .Increment
            cboIncrement.SelectedIndex = If(.IncrementType = clsWRDBImport.enumIncrement.incrTime, 1, 0)
            chkBackup.Checked = .BackupFirst
            ' a workbook's sheets (the import reads the one ExcelSheet names), the one read chosen; hidden otherwise
            Dim Sheets As List(Of String) = If(TypeOf .WRDBDataSource.Data Is clsDataExcel, .WRDBDataSource.Data.TableNames, New List(Of String))
            cboImportIndex.Visible = Sheets.Count > 1 : lblImportIndex.Visible = Sheets.Count > 1
            lblImportIndex.Text = "Sheet:"
            cboImportIndex.Items.Clear() : cboImportIndex.Items.AddRange(Sheets.ToArray)
            ' IndexOf gives -1 when the active table is not listed, which leaves the picker with
            ' no selection.
            cboImportIndex.SelectedIndex = Sheets.IndexOf(.WRDBDataSource.Data.ActiveTable)

            ' Both grids are rebuilt with the same column count and order, so header column i
            ' describes data column i; HideIgnoredColumns relies on that.
            dgvHeader.Rows.Clear() : dgvHeader.Columns.Clear()
            dgvData.Rows.Clear() : dgvData.Columns.Clear()
            For i As Integer = 0 To .NumCols - 1
                ' Uses the source's field name when headings are used and one exists, otherwise a
                ' 1-based label, e.g. column 0 is "Column 1".
                Dim Heading As String = If(.UseHeadings AndAlso i < .WRDBDataSource.FieldNames.Count, .WRDBDataSource.FieldNames(i), $"Column {i + 1}")
                dgvHeader.Columns.Add("Col" & i, Heading)
                dgvData.Columns.Add("Col" & i, Heading)
            Next
            ' With no columns the header grid gets no rows, so GetHeaderFromForm later leaves the
            ' mapping alone.
            If .NumCols > 0 Then
                For r As Integer = 0 To HeaderRows.Length - 1
                    dgvHeader.Rows.Add()
                    dgvHeader.Rows(r).HeaderCell.Value = HeaderRows(r)
                Next
                For i As Integer = 0 To .NumCols - 1
                    dgvHeader.Rows(0).Cells(i).Value = .Columns(i)
                    dgvHeader.Rows(1).Cells(i).Value = .CCodes(i)
                    dgvHeader.Rows(2).Cells(i).Value = .Multipliers(i)
                    dgvHeader.Rows(3).Cells(i).Value = .ConversionGroups(i)
                    dgvHeader.Rows(4).Cells(i).Value = .Filters(i)
                    dgvHeader.Rows(5).Cells(i).Value = If(Double.IsNaN(.Depths(i)), "", .Depths(i))
                Next
                If DataEntry Then
                    dgvData.AllowUserToAddRows = True
                    dgvData.AllowUserToDeleteRows = True
                Else
                    ' The source is rewound before and after the preview, so reading up to
                    ' NumPreviewRows rows does not move the position the import later reads from.
                    .WRDBDataSource.Rewind()
                    Do While dgvData.Rows.Count < NumPreviewRows AndAlso .WRDBDataSource.Read()
                        Dim Items(.NumCols - 1) As Object
                        For i As Integer = 0 To .NumCols - 1
                            Items(i) = .WRDBDataSource.Items(i)
                        Next
                        dgvData.Rows.Add(Items)
                    Loop
                    .WRDBDataSource.Rewind()
                End If
            End If
            HideIgnoredColumns()
        End With
        Initializing = False
    End Sub

    Private Sub HideIgnoredColumns()
        ' An empty header grid has no field row to test.
        If dgvHeader.Rows.Count = 0 Then Return
        For i As Integer = 0 To dgvHeader.Columns.Count - 1
            ' A column is hidden only while the box is ticked and its field is "Ignore" in any
            ' case; unticking shows every column again.
            Dim Ignored As Boolean = chkHideIgnore.Checked AndAlso String.Equals(CStr(dgvHeader.Rows(0).Cells(i).Value), "Ignore", StringComparison.OrdinalIgnoreCase)
            dgvHeader.Columns(i).Visible = Not Ignored
            ' The data grid can have fewer columns than the header grid, so its index is checked
            ' first.
            If i < dgvData.Columns.Count Then dgvData.Columns(i).Visible = Not Ignored
        Next
    End Sub

    Private Async Sub frmPreviewData_Load(sender As Object, e As EventArgs) Handles Me.Load
        GetWindowPos(REGAPPIMPORT, Me, modSettings.ApplicationSettings.SingleScreen)
        ' The flag stays set while the pick lists fill, so their change events do nothing.
        Initializing = True
        Try
            Cursor = Cursors.WaitCursor
            With WRDBProject
                Await .FillPickListAsync(cboStationID, "", "Stations", "Station_ID", "Station_Name", "(Create New)", Nothing, "", False)
                Await .FillPickListAsync(cboPCode, "", "PCodes", "PCode", "Anal_Name", "(Create New)", Nothing, "", False)
                Await .FillPickListAsync(cboCCode, "", "CCodes", "CCode", "CCode_Name", "(Create New)", Nothing, "", True)
                Await .FillPickListAsync(cboQCode, "", "QCodes", "QCode", "QCode_Name", "", Nothing, "", True)
                Await .FillPickListAsync(cboAgency, "", "Agencies", "Agency", "Agency_Name", "", Nothing, "", True)
                Await .FillPickListAsync(cboStaGrp, "", "StaGrp", "StationGroup", "StationGroup", "", Nothing, "", True)
                Await .FillPickListAsync(cboPCodeGrp, "", "PCodeGrp", "PCodeGroup", "PCodeGroup", "", Nothing, "", True)
            End With
            ' With no increment type chosen, the row type (index 0) is selected.
            If cboIncrement.SelectedIndex = -1 Then cboIncrement.SelectedIndex = 0
            Initializing = False
            ' Data entry starts as a two-column database layout, Date_Time then Result, each with
            ' default per-column settings.
            If DataEntry Then
                WRDBImport.DataFormat = clsWRDBImport.enumFormat.Database
                WRDBImport.NumCols = 2
                WRDBImport.Columns(0) = "Date_Time" : WRDBImport.Columns(1) = "Result"
                For i As Integer = 0 To 1
                    WRDBImport.CCodes(i) = "" : WRDBImport.Multipliers(i) = "1" : WRDBImport.ConversionGroups(i) = "(None)" : WRDBImport.Filters(i) = "" : WRDBImport.Depths(i) = Double.NaN
                Next
            Else
                ShowHeader()     ' ReadHeaderAsync first reads the form's settings (delimiters, headings) back into the import
                If Not Await ReadHeaderAsync() Then WarningMsg("The header of the import file could not be read; check the delimiters and the file's layout.")
            End If
            ' Shows what ReadHeaderAsync parsed; in data-entry mode it shows the two-column
            ' mapping over an empty editable grid.
            ShowHeader()
        Catch ex As Exception
            ' A load error is kept on the link label and shown only when the link is clicked.
            lnkException.Tag = ex
            lnkException.Visible = True
        Finally
            ' Clears the flag on every path, including an exception or an early False from
            ' ReadHeaderAsync.
            Initializing = False
            Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub frmPreviewData_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        SaveWindowPos(REGAPPIMPORT, Me)
        ' the header in effect is kept as the "last" one (Load Last)
        If DialogResult = DialogResult.OK AndAlso Not DataEntry Then SaveHeader(LastHeaderFile)
    End Sub

    ''' <summary>
    ''' One fixed file in the WRDB folder; it is written on an OK close and read by Load Last.
    ''' </summary>
    Private Shared Function LastHeaderFile() As String
        Return Path.Combine(WRDBPath(), "LastImport.hdr")
    End Function

    Private Sub btnContinue_Click(sender As Object, e As EventArgs) Handles btnContinue.Click
        ' The grid edits are copied first so the check below sees them.
        GetHeaderFromForm()
        If DataEntry Then
            ' the rows typed in become the import file (the reader of the empty one lets it go first)
            WRDBImport.WRDBDataSource?.Data.Close()
            ' The file is overwritten as UTF-8, one line per typed row with its cells joined by
            ' tabs and empty cells written as ""; the grid's blank new row is skipped.
            Using sw As New StreamWriter(WRDBImport.ImportFilename, False, System.Text.Encoding.UTF8)
                For Each r As DataGridViewRow In dgvData.Rows
                    If Not r.IsNewRow Then sw.WriteLine(String.Join(vbTab, r.Cells.Cast(Of DataGridViewCell).Select(Function(c) CStr(If(c.Value, "")))))
                Next
            End Using
            Dim ds As New clsDataText
            ' The written file is opened as tab-delimited text and replaces the import's data
            ' source.
            ds.Initialize(WRDBImport.ImportFilename, vbTab, False, False)
            WRDBImport.SetDataSource(ds)
        End If
        ' A mapping with no column other than "Ignore" is refused; NumCols of 0 gives an empty
        ' range, so it is refused too.
        If Not Enumerable.Range(0, WRDBImport.NumCols).Any(Function(i) Not String.Equals(WRDBImport.Columns(i), "Ignore", StringComparison.OrdinalIgnoreCase)) Then
            WarningMsg("All columns are ignored; map at least one column to a field or PCode.")
            Return
        End If
        ' For a form shown with ShowDialog this closes it, and FormClosed then keeps the header as
        ' the last one.
        DialogResult = DialogResult.OK
    End Sub

    Private Async Sub btnLoad_Click(sender As Object, e As EventArgs) Handles btnLoad.Click
        Using dlg As New OpenFileDialog With {.Filter = "Header files (*.hdr)|*.hdr|All files (*.*)|*.*", .Title = "Load Import Header"}
            ' Cancelling the dialog changes nothing.
            If dlg.ShowDialog(Me) <> DialogResult.OK Then Return
            Await LoadHeaderAsync(dlg.FileName)
        End Using
    End Sub

    Private Async Sub btnLoadLast_Click(sender As Object, e As EventArgs) Handles btnLoadLast.Click
        If File.Exists(LastHeaderFile) Then Await LoadHeaderAsync(LastHeaderFile) Else WarningMsg("No import header has been saved yet.")
    End Sub

    Private Async Function LoadHeaderAsync(FileName As String) As Task
        ' HeaderFile is set before reading, because ReadHeaderAsync lays the saved settings over
        ' the parsed ones; it stays set even when the file does not fit.
        HeaderFile = FileName
        If Await ReadHeaderAsync() Then ShowHeader() Else WarningMsg("The header file does not fit the import file.")
    End Function

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        ' The dialog suggests the current header name; the form is copied into the import only
        ' after OK, and HeaderFile then follows the saved name.
        Using dlg As New SaveFileDialog With {.Filter = "Header files (*.hdr)|*.hdr", .Title = "Save Import Header", .FileName = HeaderFile}
            If dlg.ShowDialog(Me) <> DialogResult.OK Then Return
            GetHeaderFromForm()
            SaveHeader(dlg.FileName)
            HeaderFile = dlg.FileName
        End Using
    End Sub

    ''' <summary>Writes the header in effect with the keys ReadHeaderAsync reads.</summary>
    Private Sub SaveHeader(FileName As String)
        Dim Key As New clsIniFile(FileName, False)
        With WRDBImport
            ' Values become text: enums are stored as integers and Booleans as "True" or "False",
            ' which GetKey converts back from the types of its defaults; a tab is written as
            ' "<TAB>".
            Dim g As New Dictionary(Of String, String) From {
                {"UseHeadings", .UseHeadings}, {"Format", CInt(.DataFormat)}, {"CCode", .CCode}, {"Description", .Description}, {"DST", .DST},
                {"Increment", .Increment}, {"IncrementType", CInt(.IncrementType)}, {"Multiplier", .Multiplier}, {"NumCols", .NumCols},
                {"OtherDelimiter", .OtherDelimiter}, {"PCode", .PCode}, {"LCode", .LCode}, {"SCode", .SCode}, {"QCode", .QCode},
                {"PCodeGroup", .PCodeGroup}, {"StationID", .StationID}, {"StationGroup", .StationGroup}, {"Month", .DataMonth}, {"Day", .DataDay},
                {"Year", .DataYear}, {"Time", .DataTime}, {"Agency", .DataAgency}, {"ValidateSupport", .ValidateSupport}, {"ConvertRCodes", .RCodeConvGroup},
                {"LEW_Pct", .LEW_Pct}, {"Depth_M", .Depth_M}, {"CultureName", .CultureName}, {"ExcelSheet", .ExcelSheet}, {"ExcelTable", .ExcelTable},
                {"Delimiter", .Delimiters.Replace(vbTab, "<TAB>")}}
            For Each kv In g
                Key.SetKeyText("General", kv.Key, kv.Value, "")
            Next
            ' Per-column settings go in one section each, keyed "1" to NumCols.
            For i As Integer = 0 To .NumCols - 1
                Key.SetKeyText("CCodes", CStr(i + 1), .CCodes(i), "")
                Key.SetKeyText("Columns", CStr(i + 1), .Columns(i), "")
                Key.SetKeyText("Multipliers", CStr(i + 1), .Multipliers(i), "")
                Key.SetKeyText("ConversionGroups", CStr(i + 1), .ConversionGroups(i), "")
                Key.SetKeyText("Filters", CStr(i + 1), .Filters(i), "")
                ' A NaN depth is written as a blank.
                Key.SetKeyText("Depths", CStr(i + 1), If(Double.IsNaN(.Depths(i)), "", .Depths(i)), "")
            Next
        End With
        Key.Save()
    End Sub

    Private Sub btnOptions_Click(sender As Object, e As EventArgs) Handles btnOptions.Click
        ' Yes turns validation on and No turns it off, while Cancel leaves it as it was; the
        ' default button shows the current setting.
        Dim r As DialogResult = MessageBox.Show("Validate the imported records against the Support tables (and offer to add the missing Stations, PCodes and codes)?",
                                                "Import Options", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question,
                                                If(WRDBImport.ValidateSupport, MessageBoxDefaultButton.Button1, MessageBoxDefaultButton.Button2))
        If r <> DialogResult.Cancel Then WRDBImport.ValidateSupport = (r = DialogResult.Yes)
    End Sub

    Private Async Sub chkUseHeadings_CheckedChanged(sender As Object, e As EventArgs) Handles chkUseHeadings.CheckedChanged
        If Initializing Then Return
        ' The form is copied first so the other edits survive the reread; the source is reopened,
        ' and the header is reread and shown only when each step succeeds.
        GetHeaderFromForm()
        WRDBImport.UseHeadings = chkUseHeadings.Checked
        If Await WRDBImport.SetDataSourceAsync(Nothing, Nothing) AndAlso Await ReadHeaderAsync() Then ShowHeader()
    End Sub

    ''' <summary>Picking a workbook's sheet makes it the import's and shows the preview of it.</summary>
    Private Async Sub cboImportIndex_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboImportIndex.SelectedIndexChanged
        If Initializing Then Return
        WRDBImport.ExcelSheet = cboImportIndex.Text
        ' SkipExcelInfo keeps a saved header from replacing the sheet just picked.
        If Await WRDBImport.SetDataSourceAsync(Nothing, Nothing) AndAlso Await ReadHeaderAsync(SkipExcelInfo:=True) Then ShowHeader()
    End Sub

    Private Sub chkHideIgnore_CheckedChanged(sender As Object, e As EventArgs) Handles chkHideIgnore.CheckedChanged
        If Not Initializing Then HideIgnoredColumns()
    End Sub

    Private Sub txtRowIncr_GotFocus(sender As Object, e As EventArgs) Handles txtRowIncr.GotFocus
        ' Selecting the whole text lets a typed value replace it.
        DirectCast(sender, TextBox).SelectAll()
    End Sub

    ''' <summary>Double-clicking a column's field opens the list of fields to choose from.</summary>
    Private Sub dgvHeader_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvHeader.CellDoubleClick
        ' Only the field row of a real column opens the list; the row header cells have a column
        ' index of -1.
        If e.RowIndex <> 0 OrElse e.ColumnIndex < 0 Then Return
        ' The tree form is created once and reused, but refilled from TreeList each time.
        If TreeviewForm Is Nothing Then TreeviewForm = New frmTreeView
        FillTreeView(TreeviewForm.TreeView1, TreeList)
        ' Only a leaf node is accepted, so a node with children, such as the PCodes group, cannot
        ' be chosen.
        If TreeviewForm.ShowDialog(Me) = DialogResult.OK AndAlso TreeviewForm.TreeView1.SelectedNode IsNot Nothing AndAlso TreeviewForm.TreeView1.SelectedNode.Nodes.Count = 0 Then
            dgvHeader.Rows(0).Cells(e.ColumnIndex).Value = TreeviewForm.TreeView1.SelectedNode.Text
            ' The new field may be "Ignore", so visibility is checked again.
            HideIgnoredColumns()
        End If
    End Sub

    Private Sub btnView_Click(sender As Object, e As EventArgs) Handles btnView.Click
        StartProcess("notepad.exe", WRDBImport.ImportFilename)
    End Sub

    Private Sub lnkException_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkException.LinkClicked
        ' The Tag holds an exception only after a failed load; otherwise TryCast gives Nothing and
        ' nothing is shown.
        Dim ex As Exception = TryCast(lnkException.Tag, Exception)
        If ex IsNot Nothing Then WarningMsg(ex.Message, "", ex)
    End Sub

End Class
