' Sets up the browser's grid for either the stored query selection or an ordinary table, then
' fills it in virtual mode from a page cache. FillGridAsync first lays out the form and reports
' progress. It then sets grid behaviour by AllowEditing, confirms the table or view exists and
' initializes PageCache. Next it builds one column per PageCache.TableTemplate column, applying
' captions, formats, hidden columns, drop-down lists from support tables and blob buttons. After
' that it refreshes record counts, sets RowCount and sizes the form. Last, it offers ownership
' choices when a shared table shows no rows.
Imports WRDB.Controls
Imports WRDB.Data

Partial Public Class frmBrowser
    Inherits Form
    ''' <summary>
    ''' Returns False when there is no grid or when neither a table nor a view named MyTableName
    ''' exists, and True once setup is done. Each ThrowIfCancellationRequested throws instead of
    ''' returning when the token is cancelled.
    ''' </summary>
    Friend Async Function FillGridAsync() As Task(Of Boolean)
        If dgBrowser Is Nothing Then Return False
        ' The Using block disposes cts on every exit, including the early Return False and a
        ' thrown cancellation.
        Using cts As New CancellationTokenSourceEx(Cancellation)
            cts.Token.ThrowIfCancellationRequested()

            If MyTableType = clsProject.enumTableTypes.Selected Then
                Text = "Opening selected data table..."
                MyFileName = MyTableName
                txtSQLString.Visible = True
                ' Leaves a gap below the grid equal to its top margin, e.g. grid Top 10 and SQL
                ' box Top 400 give Height 380.
                dgBrowser.Height = txtSQLString.Top - dgBrowser.Top * 2
                Dim SQL As String = FormatSQL(ApplicationSettings.GetKey(modSettings.enumKey.LastQuerySQL, "No Prior SQL String!"), True)
                ' IndexOf is case-sensitive. The default "No Prior SQL String!" contains no WHERE,
                ' so it also shows "All Data Selected".
                Dim WherePos As Integer = SQL.IndexOf("WHERE")
                txtSQLString.Text = If(WherePos = -1, "All Data Selected", SQL.ToFmt.Replace(vbCr, vbCrLf))
                ' When no view or table of selected data exists, the caption and SQL box are
                ' overwritten with a plain message.
                If Not MyProject.DB.ViewExists(clsProject.SelectedData) And Not MyProject.DB.TableExists(clsProject.SelectedData) Then
                    Text = "Selected Data"
                    txtSQLString.Text = "No data have been selected yet."
                End If
            Else
                ' Layout is suspended so the height, visibility and caption changes apply in one
                ' pass.
                SuspendLayout()
                txtSQLString.Visible = False
                dgBrowser.Height = btnClose.Top - dgBrowser.Top * 2
                Text = String.Format("Loading table: {0}...", TableName)
                MyFileName = MyTableName
                ResumeLayout()
            End If
            ' Progress is reported with whatever caption was set above.
            Prog.Report(New clsProgress(Text, False))

            ' Set Column Properties
            With dgBrowser
                ' The grid stays hidden with layout suspended until the column rebuild finishes;
                ' it is shown again before RowCount is set and layout resumes after the columns
                ' are auto-sized.
                .Visible = False
                .SuspendLayout()
                .AllowUserToOrderColumns = False
                .AllowUserToResizeColumns = True
                .AllowUserToResizeRows = False
                ' Row headers are shown only when editing, for row selection and deletion; adding
                ' rows is off in both modes.
                If AllowEditing Then
                    .AllowUserToDeleteRows = True
                    .AllowUserToAddRows = False
                    .RowHeadersVisible = True
                    .ReadOnly = False
                    .SelectionMode = DataGridViewSelectionMode.RowHeaderSelect
                Else
                    .AllowUserToDeleteRows = False
                    .AllowUserToAddRows = False
                    .RowHeadersVisible = False
                    .ReadOnly = True
                    .SelectionMode = DataGridViewSelectionMode.FullRowSelect
                End If
                .ColumnHeadersBorderStyle = DataGridViewHeaderBorderStyle.Single
                .StandardTab = False
                ' In virtual mode the grid stores no rows; cell values are requested as cells are
                ' displayed, and RowCount set further down decides how many rows exist.
                .VirtualMode = True

                ' Check for the existence of the requested table.
                If Not Await MyProject.TableExistsAsync(MyTableType, MyTableName) AndAlso Not Await MyProject.DB.ViewExistsAsync(MyTableName) Then Return False

                ' PageCache must be initialized before the column loop, because the grid's columns
                ' are built from its TableTemplate.
                PageCache = New Cache(Me, PageSize)
                Await PageCache.InitializeAsync(cts.Token)
                cts.Token.ThrowIfCancellationRequested()

                ' The working-table template is used only to look up column captions.
                Dim tlt As DataTable = MyProject.GetTableTemplate(clsProject.enumTableTypes.Working)
                ' Names are compared in upper case against gc.Name. The DTA-prefixed entries are
                ' listed because the prefix is not stripped for this check.
                Dim HiddenColumns As New List(Of String)({"RECID", "CREATE_UPDATE", "DTA.RECID", "DTA.CREATE_UPDATE"})
                If Not MyProject.WRDB8Visible Then
                    HiddenColumns.AddRange({"PQUAL", "UNITS", "SAMPLE_ID", "SAMPLE_TYPE", "TEST_TYPE", "COMMENT"})
                End If

                ' Columns are added in template order, so grid column i matches template column i,
                ' which the format checks rely on.
                .Columns.Clear()
                For Each C As DataColumn In PageCache.TableTemplate.Columns
                    If C.DataType Is GetType(Boolean) Then
                        dgBrowser.Columns.Add(New DataGridViewCheckBoxColumn With {.Name = C.ColumnName, .ValueType = C.DataType})
                    Else
                        dgBrowser.Columns.Add(New DataGridViewTextBoxColumn With {.Name = C.ColumnName, .ValueType = C.DataType})
                    End If
                Next

                For i As Integer = 0 To .ColumnCount - 1

                    Dim gc As DataGridViewColumn = .Columns(i)
                    Dim ColName As String = dgBrowser.Columns(i).Name
                    ' For example, "dta.Station_ID" becomes "STATION_ID" for the caption lookup;
                    ' names missing from the template get a Proper-cased header.
                    ColName = ColName.ToUpper.Replace("DTA.", "") ' Remove possible table reference for validation tests.

                    If tlt.Columns.Contains(ColName) Then
                        gc.HeaderText = tlt.Columns(ColName).Caption
                    Else
                        gc.HeaderText = Proper(ColName)
                    End If
                    ' Sorting by header click is disabled.
                    gc.SortMode = DataGridViewColumnSortMode.NotSortable

                    ' Format column style according to the PageCache.TableTemplate data type.
                    If PageCache.TableTemplate.Columns(i).DataType Is GetType(String) Then
                        gc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    ElseIf PageCache.TableTemplate.Columns(i).DataType Is GetType(Boolean) Then
                        gc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                    ElseIf PageCache.TableTemplate.Columns(i).DataType Is GetType(DateTime) Then
                        gc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                        gc.DefaultCellStyle.Format = MyDateTimeFormat
                    Else
                        gc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        ' Number formats are applied only in read-only mode. When editing, values
                        ' show unformatted.
                        If Not AllowEditing Then
                            ' Like "*Result" matches any header ending in Result, so 1234.5 shows
                            ' as "1,234.500" under N3.
                            If gc.HeaderText Like "*Result" Or gc.HeaderText = "DetLmt" Then
                                gc.DefaultCellStyle.Format = "N3"
                            ElseIf gc.HeaderText = "Trk ID" Or gc.HeaderText = "Val" Then
                                gc.DefaultCellStyle.Format = "N0"
                            ElseIf gc.HeaderText = "Lew" Or gc.HeaderText = "Dep" Then
                                gc.DefaultCellStyle.Format = "N2"
                            Else
                                ' Numeric columns not named above are shown as whole numbers.
                                gc.DefaultCellStyle.Format = "N0"
                            End If
                        End If
                    End If
                    ' This is checked before the support-table step, so a hidden column never gets
                    ' a drop-down list.
                    If HiddenColumns.Contains(gc.Name.ToUpper) Then gc.Visible = False

                    Dim SupportTable As String = ""
                    Dim SupportField As String = ""
                    ' Maps a column to the support table and field that supply its valid values.
                    ' VALIDATED and TRACK_ID only get their read-only state set.
                    Select Case gc.Name.ToUpper
                        Case "STATION_ID"
                            SupportTable = "Stations"
                            SupportField = "Station_ID"
                        Case "PCODE"
                            SupportTable = "PCodes"
                            SupportField = "PCode"
                        Case "AGENCY"
                            SupportTable = "Agencies"
                            SupportField = "Agency"
                        Case "CCODE"
                            SupportTable = "CCodes"
                            SupportField = "CCode"
                        Case "LCODE"
                            SupportTable = "Validation"
                            SupportField = "LCode"
                        Case "SCODE"
                            SupportTable = "Validation"
                            SupportField = "SCode"
                        Case "QCODE"
                            SupportTable = "QCodes"
                            SupportField = "QCode"
                        Case "RCODE"
                            SupportTable = "RCodes"
                            SupportField = "RCode"
                        Case "PQUAL"
                            SupportTable = "Validation"
                            SupportField = "PQual"
                        Case "UNITS"
                            SupportTable = "Validation"
                            SupportField = "Units"
                        Case "SAMPLE_TYPE"
                            SupportTable = "Validation"
                            SupportField = "Sample_Type"
                        Case "TEST_TYPE"
                            SupportTable = "Validation"
                            SupportField = "Test_Type"
                        Case "VALIDATED"
                            gc.ReadOnly = False
                        Case "TRACK_ID"
                            gc.ReadOnly = True
                    End Select

                    If AllowEditing Then
                        ' A drop-down is built only for visible support columns while the
                        ' drop-down menu option is checked.
                        If gc.Visible AndAlso SupportTable <> "" AndAlso mnuOptionsDropdowns.Checked Then
                            ' Build drop down arrays for any relevent columns that contain support table information.
                            Dim l As List(Of String) = Await MyProject.DB.GetRecordListAsync(SupportTable, SupportField, "", Nothing)
                            ' Large support lists or very large tables keep the plain text column,
                            ' which avoids loading long lists.
                            If l.Count < 5000 AndAlso MyRecordCount < 1000000 Then
                                ' A blank entry lets these fields be cleared from the list.
                                If ItemIn(gc.Name.ToUpper, {"AGENCY", "CCODE", "LCODE", "SCODE", "QCODE", "RCODE", "PQUAL", "UNITS", "SAMPLE_TYPE", "TEST_TYPE"}) Then l.Add("") ' Allow blanks in selected fields.
                                ' Values that are already in the table but absent from the support
                                ' list follow one marker entry. For example, support {A,B} and
                                ' table values {A,C,D} give {A,B,"(Not in Support Table:)",C,D}.
                                Dim FullList As List(Of String) = Await MyProject.DB.GetRecordListAsync(FullTableName, SupportField, "", Nothing)
                                Dim NonSupportedFlag As Boolean = False
                                For Each v As String In FullList
                                    If Not l.Contains(v) Then
                                        If Not NonSupportedFlag Then l.Add("(Not in Support Table:)") : NonSupportedFlag = True
                                        l.Add(v)
                                    End If
                                Next
                                ' The column at index i becomes an editable combo box whose items
                                ' are the list l.
                                dgvBrowser.SetColumnFormat(DGVEditor.enumColumnTypes.ComboBoxEditable, i, l)
                            End If
                        End If
                    Else
                        ' In read-only mode, support columns are reset to text only when the grid
                        ' already has rows.
                        If SupportTable <> "" And dgBrowser.Rows.Count > 0 Then
                            dgvBrowser.SetColumnFormat(DGVEditor.enumColumnTypes.Text, i, False)
                        End If
                    End If

                    ' Cancellation is checked once per column, since each column may await
                    ' database lists.
                    cts.Token.ThrowIfCancellationRequested()
                Next

                ' Hide OWN and dta.OWNER columns if necessary.
                If .Columns.Contains("OWN") Then .Columns.Item("OWN").Visible = ShowAllOwnerRecords
                ' Owner columns are visible only when records of every owner are shown.
                If .Columns.Contains("dta.OWNER") Then .Columns.Item("dta.OWNER").Visible = ShowAllOwnerRecords

                ' Set up the Blob column.
                Dim BT As Integer = .Columns.Count - 1
                ' Walks the columns from last to first. BLOB_TYPE becomes a button that shows
                ' "<Attach>" for null values, and BLOB is kept as a hidden text column.
                Do Until BT < 0
                    If .Columns(BT).Name.ToUpper = "BLOB_TYPE" Then
                        dgvBrowser.SetColumnFormat(DGVEditor.enumColumnTypes.Button, BT, False)
                        .Columns(BT).DefaultCellStyle.NullValue = "<Attach>"
                        .Columns(BT).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                        .Columns(BT).Visible = MyProject.WRDB8Visible
                    ElseIf .Columns(BT).Name.ToUpper = "BLOB" Then
                        dgvBrowser.SetColumnFormat(DGVEditor.enumColumnTypes.Text, BT, False)
                        .Columns(BT).Visible = False
                    End If
                    BT -= 1
                Loop

                ' Editing starts on a keystroke or F2 rather than on a click.
                .EditMode = DataGridViewEditMode.EditOnKeystrokeOrF2
                dgvBrowser.AutoFillSelectedCells = True

                .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                .ColumnHeadersDefaultCellStyle.WrapMode = DataGridViewTriState.False
            End With

#Region "Setup the Caption"
            ' EditCaption is appended after SetCaption, so editing mode shows in the title.
            SetCaption()
            If AllowEditing Then Text &= EditCaption
#End Region

            dgvBrowser.AutoFillSelectedCells = False
            ' Counts must be refreshed here because RowCount below is derived from MyRecordCount.
            Await ResetMyRecordCounts(Prog)
            cts.Token.ThrowIfCancellationRequested()

            ' Set up the display to show the current screenful of data records.
            With dgBrowser
                .Visible = True
                ' RowCount is clamped to 0..MaxRecords. For example, 250,000 records with
                ' MaxRecords 100,000 give 100,000 rows, and a negative count gives 0.
                .RowCount = Math.Max(0, Math.Min(MyRecordCount, MaxRecords))

                ' Since the Column Width Property has been set to .ColumnHeader,
                ' This command fixes the columns to their best size for the data.
                .AutoResizeColumns(DataGridViewAutoSizeColumnsMode.DisplayedCells)
                .ResumeLayout(True)

                ' Centralize the form
                If MyTableType = clsProject.enumTableTypes.Selected AndAlso mnuOptionsShowExtended.Checked Then
                Else
                    ' Width fits the row headers, visible columns, scroll bar, both margins and 5
                    ' extra pixels. Height is half the main form's free area, e.g. (900 - 30 - 20)
                    ' / 2 = 425.
                    ClientSize = New System.Drawing.Size(
                         IIf(.RowHeadersVisible, .RowHeadersWidth, 0) + .Columns.GetColumnsWidth(DataGridViewElementStates.Visible) + SystemInformation.VerticalScrollBarWidth + .Left * 2 + 5,
                         (MainForm.ClientSize.Height - MainForm.tbMain.Height - MainForm.StatusBar.Height) / 2)
                End If
            End With

            ' Refreshes so the virtual rows pull values through the cache.
            RefreshDisplay()

            ' Show the number of records in the file that were just loaded.
            If MyTableType <> clsProject.enumTableTypes.Selected Then MainForm.StatusText.Text =
                 String.Format("{0:N0} records from {1} are displayed", MyRecordCount, MyFileName)

            MainForm.EnableBrowserMenus()

            ' A total of -1 is read here as an empty browser or a timed-out count, and only warns
            ' when counts are always displayed.
            If _MyRecordCountTotal = -1 AndAlso ApplicationSettings.DisplayRecordCount = clsApplicationSettings.enumDisplayRecordCount.Always Then
                WarningMsg(
                     $"It appears that the browser for {MyTableName} is empty or the record count could not be completed because a database timeout occurred. Set the database timeout option to a larger number to prevent this problem.",
                     "", Nothing, False, "WRDB Warning")
            End If

            ' If none of the data in this browser to be loaded is owned by this user, then simply give them the option of making them owner,
            ' or looking at the whole thing.
            If dgBrowser.RowCount = 0 AndAlso _MyRecordCountTotal > 0 AndAlso ApplicationSettings.DisplayRecordCount =
                 clsApplicationSettings.enumDisplayRecordCount.Always AndAlso Not ShowAllOwnerRecords AndAlso MyProject.IsMinUserRole(clsProject.enumRoles.Standard) Then
                ' IIf evaluates both branches, so the tracking count query runs before the choice
                ' is made.
                Dim Details As String = IIf(ApplicationSettings.DisplayRecordCount = clsApplicationSettings.enumDisplayRecordCount.Never, "",
                                            $" There are actually a total of {Await MyProject.GetTrackingRecordCountAsync(MyTableName):N0} records owned by other people that are not being displayed.")
                ' Button1 shows all records and Button2 resets the owner, each by clicking the
                ' main form's menu item. Button3 and any other result leave the browser empty.
                Select Case frmSelectOption.SelectOption(Me, "Why is this table empty?", $"This browser for {MyTableName} is empty because you don't own any of the records in the shared table (based on your user name of {ApplicationSettings.UserName}).{Details}",
                    "Always do this action for the remainder of this session", "Temporarily show all records regardless of ownership", "Permanently claim ownership of all the records in the table", "Just display the empty browser")
                    Case frmSelectOption.enumResult.Button1
                        MainForm.mnuEditShowAll.PerformClick()
                    Case frmSelectOption.enumResult.Button2
                        MainForm.mnuEditResetOwner.PerformClick()
                    Case frmSelectOption.enumResult.Button3
                End Select
            End If

            ' Refreshes the display and caption again, because a menu action above may have
            ' changed which records are shown.
            RefreshDisplay()
            SetCaption()
            Return True
        End Using
    End Function


End Class
