' A report window that copies up to MaxRecords rows of a source table into the project's shared
' DataSet under the report table name, binds that copy to a grid and styles it from column types
' and the table's extended properties. Load restores the window position and calls FillGrid, which
' runs GetDataSource and then FinishFillGrid; the record-count combo box changes MaxRecords and
' refills through the same path. Printing, preview and PDF output are built from the grid, while
' Save writes either tab-separated text from the loaded table or an Excel workbook from the grid.
' The Cancellation object is shared by the close check and the Excel export's token source.
Imports System.Runtime.InteropServices
Imports WRDB.Data
Imports WRDB.Controls


Public Class frmReport

#Disable Warning IDE1006 ' Naming Styles
    ''' <summary>
    ''' Shared by FormClosing, which refuses to close while it reports that cancelling is not OK,
    ''' and by the token source used for the Excel export.
    ''' </summary>
    Private Cancellation As clsCancellation = New clsCancellation
#Enable Warning IDE1006 ' Naming Styles

#Disable Warning IDE1006 ' Naming Styles
    ''' <summary>
    ''' Raised at the start of FillGrid and cleared at the end of FinishFillGrid.
    ''' </summary>
    Private IsFillingGrid As Boolean = False
#Enable Warning IDE1006 ' Naming Styles

#Disable Warning IDE1006 ' Naming Styles
    ''' <summary>
    ''' Row limit applied when the source table is copied; it starts at 1000, the same as the first
    ''' step UpdateComboBox offers.
    ''' </summary>
    Private MaxRecords As Integer = 1000
#Enable Warning IDE1006 ' Naming Styles

#Disable Warning IDE1006 ' Naming Styles
    Private MyDataReader As System.Data.Common.DbDataReader
#Enable Warning IDE1006 ' Naming Styles

    Dim _AllowWordWrap As Boolean
    ''' <summary>
    ''' Comma-separated headings in column order; when non-empty it must hold at least one entry per
    ''' grid column, hidden ones included, and "\n" in an entry becomes a line break.
    ''' </summary>
    Dim _ColumnHeadings As String
    Dim _DefaultReportComments As String = ""
    ''' <summary>
    ''' Source table; it is never bound directly, only a row-limited copy of it is.
    ''' </summary>
    Dim _dt As DataTable
    Dim _ForceLandscape As Boolean
    Dim _HighlightEmptyCells As Boolean
    ''' <summary>
    ''' In cross tabs the printer may shrink the font, string columns after a date column are
    ''' right-aligned, NaN values are blanked and trailing asterisks become red text.
    ''' </summary>
    Dim _IsCrossTab As Boolean
    Dim _ReportName As String
    ''' <summary>
    ''' Progress sink for the Excel export; it is Nothing unless the constructor that takes it was
    ''' used.
    ''' </summary>
    Dim Prog As IProgress(Of clsProgress) = Nothing

    Sub New()
        InitializeComponent()
    End Sub

    Sub New(prog As IProgress(Of clsProgress))
        InitializeComponent()
        Me.Prog = prog
    End Sub

    Sub New(dt As DataTable, ReportName As String, ColumnHeadings As String, ForceLandscape As Boolean, AllowWordWrap As Boolean, IsCrossTab As Boolean, HighlightEmptyCells As Boolean, Optional DefaultReportComments As String = "")
        ' Chaining to the parameterless constructor runs InitializeComponent before any field is
        ' set; Prog stays Nothing on this path.
        Me.New()

        _dt = dt
        _ReportName = ReportName
        _ColumnHeadings = ColumnHeadings
        _ForceLandscape = ForceLandscape
        _AllowWordWrap = AllowWordWrap
        _IsCrossTab = IsCrossTab
        _HighlightEmptyCells = HighlightEmptyCells
        _DefaultReportComments = DefaultReportComments
    End Sub

    Friend ReadOnly Property MyNumRecords() As Integer
        Get
            ' RowCount includes rows later hidden by a HiddenRow property, so the status text
            ' counts them too.
            Return dgBrowser.RowCount
        End Get
    End Property

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Close()
    End Sub

    Private Sub btnCopy_Click(sender As Object, e As EventArgs) Handles btnCopy.Click
        With dgBrowser
            ' Auto header text puts the column headings above the copied rows; SelectAll leaves
            ' every row selected afterwards.
            .ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithAutoHeaderText
            .SelectAll()
            My.Computer.Clipboard.SetDataObject(.GetClipboardContent)
        End With
    End Sub

    ''' <summary>
    ''' One handler serves the Print, Preview and PDF buttons, told apart by comparing the sender's
    ''' Name with each button's Name.
    ''' </summary>
    Private Sub btnPrint_Click(sender As Object, e As EventArgs) Handles btnPrint.Click, btnPreview.Click, btnPDF.Click

        Try
            ' Only a warning: printing continues with empty heading lines.
            If modWRDB.Project.ReportHeading1 = "" And modWRDB.Project.ReportHeading2 = "" Then
                modCommon.WarningMsg("You have not yet entered the default report heading text which indicates your organization name and location. This is done using File | Project Preferences.", "", Nothing, False, "WRDB Warning")
            End If

            Dim Comments As String = ""
            Dim doPreview As Boolean
            With New frmReportComments
                .Comments = _DefaultReportComments
                ' Cancelling the comments dialog abandons the whole print, preview or PDF request.
                If .ShowDialog(Me) = DialogResult.Cancel Then Exit Sub
                Comments = .txtComments.Text
            End With
            ' The Print button makes both flags False, which sends the grid straight to the
            ' printer with no preview.
            doPreview = (CType(sender, Control).Name = btnPreview.Name)
            Dim doPDF As Boolean = (CType(sender, Control).Name = btnPDF.Name)

            With New DGVPrinter(dgBrowser, modCommon.PrintDoc)
                ' Printed output never wraps text, whatever word-wrap setting the grid was filled
                ' with.
                .AllowWordWrap = False
                .AutoReduceFont = _IsCrossTab
                .ProportionalColumns = True
                .Title = modWRDB.Project.Name
                .TitleFont = New Font(.TitleFont, FontStyle.Bold)
                .SubTitle = modWRDB.Project.ReportHeading1 & vbCrLf & modWRDB.Project.ReportHeading2
                .SubTitle2 = _ReportName
                .SubTitle2Font = New Font(.SubTitleFont, FontStyle.Underline)
                .PageNumberFont = New Font(.PageNumberFont, FontStyle.Italic)
                .PageNumberAlignment = StringAlignment.Near
                .PageNumberInHeader = False
                .FooterAlignment = StringAlignment.Far
                .FooterFont = New Font(.PageNumberFont, FontStyle.Italic)
                .Footer = Now.ToString("MMMM d, yyyy")
                .EndNoteFont = New Font(.EndNoteFont, FontStyle.Italic)
                .EndNote = Comments
                .RepeatTitles = False
                .ForceLandscape = _ForceLandscape

                If doPDF Then
                    ' The form caption, set to the report name in Load, is passed along with the
                    ' PDF request.
                    .PrintDataGridViewToPDF(True, Text)
                Else
                    .PrintDataGridView(doPreview)
                End If
            End With

        Catch ex As Exception
            frmError.ErrorMsg("", ex, Nothing)
        End Try

    End Sub

    Private Sub cboNumRecords_KeyDown(sender As Object, e As KeyEventArgs) Handles cboNumRecords.KeyDown
        If e.KeyCode = Keys.Enter Then UpdateNumRecords()
    End Sub

    Private Sub cboNumRecords_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboNumRecords.SelectionChangeCommitted
        With cboNumRecords
            .Text = .Items(.SelectedIndex)
        End With
        UpdateNumRecords()
    End Sub

    Private Sub dgBrowser_CellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs) Handles dgBrowser.CellFormatting
        With dgBrowser
            ' Any column whose name contains RESULT in any case takes its number format per row
            ' from that row's Sig_Figs cell; for example Sig_Figs 2 gives "N2", so 1234.567 shows
            ' as 1,234.57, and -3 gives "E3", so the same value shows as 1.235E+003.
            If .Columns(e.ColumnIndex).Name.ToUpper.Contains("RESULT") Then
                If .Columns.Contains("Sig_Figs") Then
                    Dim SigFigs = .Item(.Columns("Sig_Figs").Index, e.RowIndex).Value
                    ' A null or non-numeric Sig_Figs leaves the column's own format in place; the
                    ' format only affects numeric cell values, not strings.
                    If IsNumeric(SigFigs) Then
                        If SigFigs < 0 Then
                            e.CellStyle.Format = "E" & CInt(-SigFigs)
                        Else
                            e.CellStyle.Format = "N" & CInt(SigFigs)
                        End If
                    End If
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' Grid content is always rebuilt from _dt, so changing MaxRecords and calling this again shows
    ''' more or fewer rows.
    ''' </summary>
    Friend Sub FillGrid()
        IsFillingGrid = True

        MainForm.WriteProgress("Loading data...")
        GetDataSource()
        FinishFillGrid()
    End Sub

    ''' <summary>
    ''' Returns False with the grid unbound when the report table is missing from the DataSet;
    ''' otherwise binds it, styles every column and cell, and rebuilds the record-count list.
    ''' </summary>
    Private Function FinishFillGrid() As Boolean
        MainForm.WriteProgress("Filling grid with data...")

        Dim col As DataGridViewColumn
        Dim dt As DataTable
        Dim i As Integer
        Dim j As Integer
        Dim maxval As Object
        Dim minval As Object

        With dgBrowser
            .SuspendLayout()
            ' Unbinding first makes the grid regenerate its columns when the new table is bound
            ' below.
            .DataSource = Nothing

            .ReadOnly = True
            .AllowUserToOrderColumns = False
            .AllowUserToResizeColumns = True
            .AllowUserToResizeRows = False
            .AllowUserToDeleteRows = False
            .AllowUserToAddRows = False
            .RowHeadersVisible = False
            .ColumnHeadersBorderStyle = DataGridViewHeaderBorderStyle.Single
            .SelectionMode = DataGridViewSelectionMode.FullRowSelect
            .StandardTab = False
            .EnableHeadersVisualStyles = False

            With .DefaultCellStyle
                If ApplicationSettings.GridFont Is Nothing Then .Font = New Font("Segoe UI", 9, FontStyle.Regular, GraphicsUnit.Point) Else .Font = ApplicationSettings.GridFont
                .ForeColor = ApplicationSettings.GridForeColor
                .BackColor = ApplicationSettings.GridBackColor
                ' Selection colours equal the normal colours, so full-row selection leaves rows
                ' looking unselected.
                .SelectionForeColor = .ForeColor
                .SelectionBackColor = .BackColor
                .WrapMode = CInt(IIf(_AllowWordWrap, DataGridViewTriState.True, DataGridViewTriState.False))
            End With
            With .ColumnHeadersDefaultCellStyle
                If ApplicationSettings.GridFont Is Nothing Then .Font = New Font("Segoe UI", 9, FontStyle.Bold, GraphicsUnit.Point) Else .Font = New Font(ApplicationSettings.GridFont, FontStyle.Bold)
                .ForeColor = ApplicationSettings.GridForeColor
                .BackColor = ApplicationSettings.GridBackColor
                .SelectionBackColor = .BackColor
                .WrapMode = CInt(IIf(_AllowWordWrap, DataGridViewTriState.True, DataGridViewTriState.False))
            End With

            .AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.None
            .AutoResizeRows(DataGridViewAutoSizeRowsMode.AllCells)

            ' This is the table GetDataSource just placed in the DataSet.
            dt = modWRDB.Project.DataSet.Tables(clsProject.RptData)

            If dt Is Nothing Then
                Return False
            Else
                Dim drow As DataRow

                ' Turns the two-character sequence backslash-n into a real line break in every
                ' string cell of the copy; _dt keeps its own rows because ImportRow created new
                ' ones.
                For Each drow In dt.Rows
                    For i = 0 To dt.Columns.Count - 1
                        If dt.Columns(i).DataType Is GetType(String) Then
                            drow(i) = drow(i).ToString.Replace("\n", vbCrLf)
                        End If
                    Next
                Next

                'Set the datasource
                .DataSource = dt

                ' Header height is fitted here, before the header texts are replaced below, and is
                ' not recalculated afterwards.
                .AutoResizeColumnHeadersHeight()

                Dim IsDateCol As Boolean = False
                Dim Headers As String() = _ColumnHeadings.Split(",")

                'Set the column properties
                For i = 0 To .ColumnCount - 1
                    col = .Columns(i)
                    ' RECID is hidden but still takes its position in the Headers list.
                    If col.Name.ToUpper = "RECID" Then
                        col.Visible = False
                    End If

                    col.DefaultCellStyle.WrapMode = CInt(IIf(_AllowWordWrap, DataGridViewTriState.True, DataGridViewTriState.False))

                    'Set column header based on either custom parameter passed or column caption
                    If _ColumnHeadings <> "" Then
                        col.HeaderText = Headers(i).Replace("\n", vbCrLf)
                    Else
                        col.HeaderText = dt.Columns(i).Caption.Replace("\n", vbCrLf)
                    End If

                    'Set the col header cell style
                    With col.HeaderCell.Style
                        .BackColor = SystemColors.Control
                        .ForeColor = ApplicationSettings.GridForeColor
                        ' Without a leading dot this is the form's BackColor, not the style's.
                        .SelectionBackColor = BackColor
                        .Font = New Font(dgBrowser.DefaultCellStyle.Font, FontStyle.Bold)
                        ' An Alignment extended property sets the header alignment here and the
                        ' cell alignment further down.
                        If dt.Columns(i).ExtendedProperties.ContainsKey("Alignment") Then .Alignment = CInt(dt.Columns(i).ExtendedProperties.Item("Alignment"))
                    End With
                    col.SortMode = DataGridViewColumnSortMode.NotSortable

                    If dt.Columns(i).DataType Is GetType(String) Then
                        'For strings, Alignment will be left unless all the values are numeric
                        col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                        ' Blank and "N/A" values do not count against numeric alignment; for
                        ' example "1.5", "" and "N/A" align right, but one "abc" keeps the column
                        ' left.
                        Dim AllNumeric As Boolean = True
                        If dt.Rows.Count > 0 Then
                            For Each drow In dt.Rows
                                If Not IsNumeric(drow(i)) And drow(i).ToString.Trim <> "" And drow(i).ToString.Trim <> "N/A" Then AllNumeric = False
                            Next
                            If AllNumeric Then col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        End If

                        ' Only the first row is inspected for multi-line cells; lines that are
                        ' numeric, blank, "N/A" or end in "%)" (such as "12.5" over "(40%)") make
                        ' the column right-aligned.
                        If dt.Rows.Count > 0 AndAlso CStr(dt.Rows(0).Item(i)).Contains(vbCr) Then
                            Dim IsMultiNum As Boolean = True
                            For Each s As String In CStr(dt.Rows(0).Item(i)).Split(vbCrLf)
                                If s.Trim <> "" And s <> "N/A" And Not s.EndsWith("%)") And Not IsNumeric(s) Then IsMultiNum = False : Exit For
                            Next
                            If IsMultiNum Then col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        End If

                        ' RESULT and VALUE captions are right-aligned whatever their contents.
                        If dt.Columns(i).Caption = "RESULT" Or dt.Columns(i).Caption = "VALUE" Then
                            col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        End If
                        ' IsDateCol is set by an earlier column and never reset, so in a cross tab
                        ' every string column after the first date column is right-aligned, though
                        ' not a Date_Time column itself.
                        If _IsCrossTab And IsDateCol Then
                            col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        End If
                        If dt.Columns(i).Caption = "Date_Time" Then
                            IsDateCol = True
                        End If
                    ElseIf dt.Columns(i).DataType Is GetType(Boolean) Then
                        'For booleans, Alignment will be center
                        col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                    ElseIf dt.Columns(i).DataType Is GetType(DateTime) Then
                        'Alignment of dates will be center, date column format will be short date, and others full date/time
                        col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                        ' Only a column named exactly "Date" gets the short date format; every
                        ' other DateTime column shows date and time.
                        col.DefaultCellStyle.Format = CStr(IIf(dt.Columns(i).ColumnName = "Date", modCommon.MyDateFormat, modCommon.MyDateTimeFormat))
                        IsDateCol = True
                    ElseIf dt.Columns(i).DataType Is GetType(Double) Or dt.Columns(i).DataType Is GetType(Single) Or dt.Columns(i).DataType Is GetType(Decimal) Then
                        'Alignment of numbers will be right, format 3 decimal places
                        col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        ' For example 1234.5 displays as 1,234.500; RESULT columns can still be
                        ' reformatted per row in CellFormatting.
                        col.DefaultCellStyle.Format = "N3"
                    Else
                        'Alignment of numbers will be right, format no decimal places
                        col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        ' Integers and any other remaining types fall here.
                        col.DefaultCellStyle.Format = "N0"
                    End If
                    ' Format and Alignment extended properties override every type-based choice
                    ' above.
                    If dt.Columns(i).ExtendedProperties.ContainsKey("Alignment") Then col.DefaultCellStyle.Alignment = CInt(dt.Columns(i).ExtendedProperties.Item("Alignment"))
                    If dt.Columns(i).ExtendedProperties.ContainsKey("Format") Then col.DefaultCellStyle.Format = CStr(dt.Columns(i).ExtendedProperties.Item("Format"))
                Next

                If .Columns.Contains("Sig_Figs") Then
                    ' Hidden rather than removed, because CellFormatting still reads its values.
                    .Columns("Sig_Figs").Visible = False
                End If
                .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                ' Widths are fitted to the rows currently on screen, not to every row.
                .AutoResizeColumns(DataGridViewAutoSizeColumnsMode.DisplayedCells)

                If _AllowWordWrap Then .AutoResizeRows(DataGridViewAutoSizeRowsMode.AllCells)

                For Each row As DataGridViewRow In .Rows
                    If .Columns.Count > 1 Then
                        ' A row whose second column starts with "Summary" in any case is shaded
                        ' grey; grids with a single column are skipped.
                        If row.Cells.Item(1).Value.ToString.StartsWith("Summary", StringComparison.OrdinalIgnoreCase) Then
                            row.DefaultCellStyle.BackColor = Color.LightGray
                        End If
                    End If
                Next

                'Highlight values outside the Min/MaxValid range as errors
                For i = 0 To .RowCount - 1
                    For j = 0 To .ColumnCount - 1
                        ' Columns without MinValid or MaxValid get the full Double range, so they
                        ' never flag; only Double columns are tested, for example MinValid 0 and
                        ' MaxValid 14 turn 15.2 red on yellow.
                        minval = TestNull(dt.Columns(j).ExtendedProperties("MinValid"), Double.MinValue)
                        maxval = TestNull(dt.Columns(j).ExtendedProperties("MaxValid"), Double.MaxValue)
                        If Not IsDBNull(.Item(j, i).Value) AndAlso dt.Columns(j).DataType Is GetType(Double) Then
                            If .Item(j, i).Value < minval OrElse .Item(j, i).Value > maxval Then
                                .Item(j, i).Style.ForeColor = Color.Red
                                .Item(j, i).Style.BackColor = Color.Yellow
                            End If
                        End If
                    Next
                Next


                'Clear missing values, highlight empty cells and flagged values
                If _IsCrossTab Then
                    For i = 0 To .RowCount - 1
                        For j = 0 To .ColumnCount - 1
                            ' NaN is cleared before the empty check below, so NaN cells also turn
                            ' cyan when empty cells are highlighted.
                            If dt.Columns(j).DataType Is GetType(Double) AndAlso Not IsDBNull(.Item(j, i).Value) AndAlso Double.IsNaN(.Item(j, i).Value) Then .Item(j, i).Value = DBNull.Value
                            If _HighlightEmptyCells Then
                                If IsDBNull(.Item(j, i).Value) OrElse .Item(j, i).Value.ToString = "" Then .Item(j, i).Style.BackColor = Color.Cyan
                            End If
                            ' A trailing asterisk marks a flagged value; for example "12.3*" is
                            ' shown as "12.3" in red.
                            If TestNull(.Item(j, i).Value, "").ToString.EndsWith("*") Then
                                .Item(j, i).Style.ForeColor = Color.Red
                                .Item(j, i).Value = .Item(j, i).Value.ToString.Replace("*", "")
                            End If
                        Next
                    Next
                End If

                'Set background colors
                For i = 0 To .RowCount - 1
                    For j = 0 To .ColumnCount - 1
                        ' Keys are value tuples of column index, row index and a name, so they
                        ' match by value and rely on grid rows keeping the table's row order.
                        If dt.ExtendedProperties.ContainsKey((j, i, "BackColor")) Then .Item(j, i).Style.BackColor = CType(dt.ExtendedProperties((j, i, "BackColor")), Color)
                        If dt.ExtendedProperties.ContainsKey((j, i, "ForeColor")) Then .Item(j, i).Style.ForeColor = CType(dt.ExtendedProperties((j, i, "ForeColor")), Color)
                    Next
                    ' The current cell is cleared first because the grid will not hide the row or
                    ' column that holds it; a stored True hides, False shows.
                    If dt.ExtendedProperties.ContainsKey((i, "HiddenRow")) Then .CurrentCell = Nothing : .Rows(i).Visible = CBool(Not dt.ExtendedProperties((i, "HiddenRow")))
                Next
                'Set hidden columns
                For j = 0 To .ColumnCount - 1
                    If dt.ExtendedProperties.ContainsKey((j, "HiddenCol")) Then .CurrentCell = Nothing : .Columns(j).Visible = CBool(Not dt.ExtendedProperties((j, "HiddenCol")))
                Next

            End If
        End With
        dgBrowser.ResumeLayout(True)

        MainForm.WriteProgress()
        ' Rebuilt after every fill so the list reflects the current source row count and keeps the
        ' previous choice.
        UpdateComboBox()

        MainForm.StatusText.Text = String.Format("{0:N0} records are displayed", MyNumRecords)
        IsFillingGrid = False
        Return True
    End Function

    Private Sub frmReport_Activated(sender As Object, e As EventArgs) Handles Me.Activated

    End Sub

    Private Sub frmReport_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        modCommon.SaveWindowPos("WRDB6", Me)
    End Sub

    Private Sub frmReport_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Position is restored and the grid filled before the caption is set to the report name,
        ' which later serves as the default save file name.
        modCommon.GetWindowPos("WRDB6", Me, ApplicationSettings.SingleScreen)
        FillGrid()
        Text = _ReportName
        modHighDpiHelper.AdjustControlImagesDpiScale(Me)
    End Sub

    Private Sub frmReport_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Closing is refused whenever Cancellation.IsOKtoCancel returns False.
        e.Cancel = Not Cancellation.IsOKtoCancel
    End Sub

    Private Sub frmReport_ResizeBegin(sender As Object, e As EventArgs) Handles Me.ResizeBegin
        ' The grid stays hidden for the whole drag and is shown again in ResizeEnd, so it is not
        ' redrawn at each intermediate size.
        dgBrowser.Visible = False
    End Sub

    Private Sub frmReport_ResizeEnd(sender As Object, e As EventArgs) Handles Me.ResizeEnd
        dgBrowser.Visible = True
    End Sub

    Private Sub GetDataSource()
        With modWRDB.Project
            ' The report table is removed and replaced on every call, so only one copy exists in
            ' the DataSet.
            If .DataSet Is Nothing Then .DataSet = New DataSet

            If .DataSet.Tables.Contains(clsProject.RptData) Then
                .DataSet.Tables(clsProject.RptData).Dispose()
                .DataSet.Tables.Remove(clsProject.RptData)
            End If

            ' Clone copies the schema, including the extended properties FinishFillGrid reads, but
            ' no rows.
            Dim dt As DataTable = _dt.Clone
            dt.TableName = clsProject.RptData
            ' For example with 5,000 source rows and MaxRecords 1000, rows 0 to 999 are copied; a
            ' MaxRecords of 0 copies none.
            For i = 0 To Math.Min(_dt.Rows.Count, MaxRecords) - 1
                dt.ImportRow(_dt.Rows(i))
            Next

            .DataSet.Tables.Add(dt)
        End With
    End Sub

    ''' <summary>
    ''' Offers steps of 1,000 times powers of five below the total, then "all"; for example 30,000
    ''' rows give first 1,000, first 5,000, first 25,000 and all 30,000, while 300 rows give only
    ''' all 300.
    ''' </summary>
    Private Function UpdateComboBox() As Boolean
        Dim Count As Integer = _dt.Rows.Count

        With cboNumRecords
            ' The previous selection index is kept and clamped to the new list, so a first fill
            ' with index -1 selects the first entry.
            Dim Index = .SelectedIndex
            .Items.Clear()

            Dim Recs As Integer = Min(Count, 1000)

            If Recs >= 1000 Then
                Do
                    Dim part As String = CStr(IIf(Recs = Count, "all", "first"))
                    If Recs <> 0 Then .Items.Add(String.Format("Show {0} {1:N0} records", part, Recs))
                    Recs *= 5
                Loop Until Recs >= Count
            End If

            If Count = 0 Then
                .SelectedIndex = -1
                .Text = "No records selected"
            Else
                .Items.Add(String.Format("Show all {0:N0} records", Count))
                .SelectedIndex = Min(.Items.Count - 1, Max(0, Min(.Items.Count - 1, Index)))
            End If
        End With

        Return True
    End Function

    Private Sub UpdateNumRecords()
        Dim Str As String = cboNumRecords.Text

        ' Typed text starting with a number is used as is, for example "500" becomes "Show first
        ' 500 records" and a limit of 500.
        If CDbl(Val(Str)) <> 0 Then
            cboNumRecords.Text = String.Format("Show first {0:N0} records", Val(Str))
        Else
            ' Text picked from the list, such as "Show first 5,000 records", is stripped down to
            ' its digits, here 5000; text with no number gives 0, which loads no rows.
            Str = CStr(Val(Str.Replace("Show ", "").Replace("first ", "").Replace("all ", "").Replace("records", "").Replace(".", "").Replace(",", "").Replace(" ", "")))
        End If

        MaxRecords = CInt(Val(Str.Replace(",", "").Replace(".", "")))

        If clsProject.RptData IsNot Nothing Then FillGrid()
        dgBrowser.Focus()
    End Sub

    Private Async Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        Dim s As String
        With New SaveFileDialog
            .AddExtension = True
            .CheckPathExists = True
            .InitialDirectory = WRDBPath()
            .FileName = Text
            .SupportMultiDottedExtensions = False
            .Filter = "Tab-separated Text File|*.txt|Excel Workbook|*.xlsx"
            ' The chosen file type is remembered between sessions under the WRDB6 settings key.
            .FilterIndex = CInt(GetSetting("WRDB6", Me.Name, "FilterIndex", CStr(1)))
            .OverwritePrompt = True
            .ValidateNames = True
            If .ShowDialog(Me) <> DialogResult.OK Then Exit Sub

            s = .FileName
            ' Choose is one-based, so a name typed without an extension while the Excel filter is
            ' selected gets ".xlsx"; any other extension the user types is kept and goes down the
            ' Excel branch.
            If System.IO.Path.GetExtension(s) = "" Then s &= Choose(.FilterIndex, ".txt", ".xlsx")
            SaveSetting("WRDB6", Me.Name, "FilterIndex", CStr(.FilterIndex))
        End With

        Dim dt As DataTable = modWRDB.Project.DataSet.Tables(clsProject.RptData)

        'For a text file, make sure all records are loaded before exporting
        If s.EndsWith(".txt", StringComparison.OrdinalIgnoreCase) Then
            MainForm.WriteProgress("Saving report", False)
            'Update to get all rows if needed
            If cboNumRecords.SelectedIndex <> cboNumRecords.Items.Count - 1 Then
                cboNumRecords.SelectedIndex = cboNumRecords.Items.Count - 1
                UpdateNumRecords()
                ' The table is fetched again because GetDataSource replaced it during the refill.
                dt = modWRDB.Project.DataSet.Tables(clsProject.RptData)
            End If
            Using sw As New System.IO.StreamWriter(s, False)
                Dim j As Integer
                For i = 0 To dt.Columns.Count - 1
                    If i > 0 Then Await sw.WriteAsync(vbTab)
                    ' Column names, not the grid's header text, form the first line; hidden
                    ' columns such as RECID and Sig_Figs are written too.
                    Await sw.WriteAsync(dt.Columns(i).ColumnName)
                Next
                Await sw.WriteLineAsync()


                For i = 0 To dt.Rows.Count - 1
                    For j = 0 To dt.Columns.Count - 1
                        If j > 0 Then Await sw.WriteAsync(vbTab)
                        ' Nulls are written as empty fields, and cells whose backslash-n was
                        ' turned into a line break carry that break into the file.
                        Await sw.WriteAsync(modCommon.TestNull(dt.Rows(i).Item(j), ""))
                    Next
                    Await sw.WriteLineAsync()
                    ' Percent of rows written, for example row 250 of 1000 reports 25.
                    MainForm.WriteProgress("Saving report", CInt((i + 1) * 100 / dt.Rows.Count), False)
                Next
            End Using
            MainForm.WriteProgress()
        Else
            ' The token source is tied to the form's Cancellation object, which keeps the form
            ' from closing mid-export.
            Using Cts As CancellationTokenSourceEx = New CancellationTokenSourceEx(Cancellation)
                Dim ex As New clsExcel
                ex.Create()
                ' Exports the grid as displayed, so only the rows currently loaded are written,
                ' unlike the text path.
                Await ex.ExportDataGridViewAsync(dgBrowser, Prog, Cts.Token)
                ex.Save(s)
            End Using
        End If
    End Sub
End Class
