' Prepares the LSPC export form when it loads. It opens the LSPC Access database and makes sure
' the WRDB working tables exist, building them with Reset if needed. It then recreates an empty
' point-source timeseries table and loads these tables into dsLSPC. Next it binds each grid to its
' table and fills the comboboxes from the project database. It also refreshes the station/PCode
' summary report, restores the saved settings and sets the date pickers to the date range of the
' selected data. The order matters: tables must be in dsLSPC before any grid binds to them, the
' settings table must be loaded before the settings are read, and the report must be rebuilt
' before its table is loaded.
Imports WRDB.Controls
Imports WRDB.Data

Partial Public Class frmExportLSPC
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Initialize the form for use
    ''' </summary>
    Private Async Sub frmExportLSPC_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            Try
                GetWindowPos("WRDB6", Me, ApplicationSettings.SingleScreen)
                ' Each grid gets its DGVEditor wrapper before binding, so the later
                ' SetColumnFormat calls act on these same wrappers.
                dgvStations = New DGVEditor(dgStations)
                dgvPCodes = New DGVEditor(dgPCodes)
                dgvDefaults = New DGVEditor(dgDefaults)
                dgvSummary = New DGVEditor(dgSummary)
                dgvModelParm = New DGVEditor(dgModelParm)
                dgvStationDefaults = New DGVEditor(dgStationStats)
                dgvCrossTabRaw = New DGVEditor(dgCrosstabRaw)
                dgvCrossTabProc = New DGVEditor(dgCrosstabProc)
                dgvTimeseries = New DGVEditor(dgTimeseries)
                ' The database connection lives only for this Using block; everything the grids
                ' need afterwards must already have been copied into dsLSPC.
                Using db As clsDB = clsDB.GetDataProvider(clsDB.enumDBType.Access, _MDBFile, "", "", "", 30)
                    'Connect to the database
                    With db
                        Using cn As Common.DbConnection = .CreateConnection
                            MainForm.WriteProgress("Opening tables in LSPC database...", False)
                            ' ModelParm feeds the read-only ModelParm grid, and Watershed_Physical
                            ' is loaded alongside it.
                            Await .AddTableAsync(dsLSPC, "ModelParm")

                            Await .AddTableAsync(dsLSPC, "Watershed_Physical")

                            'Make sure the table exists before proceeding
                            If Not .TableExists("WRDB_Stations", "WRDB_PCodes", "WRDB_Defaults", "WRDB_Settings") Then
                                ' If any of the four WRDB tables is missing, Reset is asked to
                                ' build them. A False result closes the form, and the Finally
                                ' block still clears the progress message.
                                If Not Reset() Then
                                    'Couldn't build the database--exit
                                    Me.Close()
                                    Exit Sub
                                End If
                            End If

                            ' A failed drop is taken to mean another program holds the file. The
                            ' error is shown here, then rethrown with a message starting "LSPC" so
                            ' the outer handler exits without a second dialog.
                            Try
                                'If the table exists, delete it
                                db.DropTable("WRDB_PS_Timeseries")
                            Catch ex As Exception
                                frmError.ErrorMsg("Unable to access LSPC database: " & _MDBFile & "; it may already be open by another application.", ex)
                                ' The outer Catch matches this message by its "LSPC" prefix, so
                                ' rewording it would make the error show twice.
                                Throw New ApplicationException("LSPC Database Unavailable")
                            End Try

                            'Rebuild the Timeseries table
                            db.ExecuteNonQuery("CREATE TABLE WRDB_PS_Timeseries (SubBasin INTEGER, Permit VARCHAR(255), Pipe VARCHAR(255), Parm VARCHAR(50), Name VARCHAR(255), Flow DOUBLE, Load DOUBLE, [Date] DATETIME)")

                            ' The returned adapters are kept in form fields. WRDB_PS_Timeseries is
                            ' loaded after being recreated, so its DataTable starts with no rows.
                            daStations = Await .AddTableAsync(dsLSPC, "WRDB_Stations")
                            daPCodes = Await .AddTableAsync(dsLSPC, "WRDB_PCodes")
                            daDefaults = Await .AddTableAsync(dsLSPC, "WRDB_Defaults")
                            daPS_Timeseries = Await .AddTableAsync(dsLSPC, "WRDB_PS_Timeseries")
                            daSettings = Await .AddTableAsync(dsLSPC, "WRDB_Settings")
                        End Using
                    End With
                End Using

                'Stations
                With dgStations
                    'Find and enter the primary key
                    With dsLSPC.Tables("WRDB_Stations")
                        ' With column 0 as the primary key, the DataTable rejects a second row
                        ' with the same station value.
                        .PrimaryKey = {.Columns(0)}
                    End With

                    Dim b As New BindingSource(dsLSPC, "WRDB_Stations")
                    .DataSource = b

                    'Add the list of available stations to be used in the DGVEditor combobox.
                    Dim l As List(Of String) = Project.DB.GetRecordList(clsProject.SelectedData, "Station_ID", "")

                    ' The separator splits station IDs found in the selected data, listed first,
                    ' from the rest of the Stations table. The Contains check skips duplicates.
                    ' For example, selected data A,B and Stations B,C give A, B, separator, C.
                    l.Add("--------------------------")

                    For Each s As String In Project.DB.GetRecordList("Stations", "Station_ID", "")
                        If Not l.Contains(s) Then l.Add(s)
                    Next

                    dgvStations.SetColumnFormat(DGVEditor.enumColumnTypes.ComboBox, 0, l)
                    ' Column 1 offers the SubBasin values of the Watershed_Physical table as its
                    ' choices.
                    dgvStations.SetColumnFormat(DGVEditor.enumColumnTypes.ComboBox, 1, DB.GetRecordList("Watershed_Physical", "SubBasin", ""))
                    .AllowUserToAddRows = True
                    .AllowUserToDeleteRows = True
                    .ShowRowErrors = False

                    ' The station and subbasin columns stay in view while the user scrolls across
                    ' the other columns.
                    .Columns(0).Frozen = True
                    .Columns(1).Frozen = True

                End With

                'PCodes
                With dgPCodes
                    With dsLSPC.Tables("WRDB_PCodes")
                        .PrimaryKey = {.Columns(0)}
                    End With

                    .DataSource = New BindingSource(dsLSPC, "WRDB_PCodes")
                    .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells


                    'Add a combobox with the available PCodes
                    Dim l As List(Of String)

                    ' This builds the same two-part list as for stations, this time from PCodes.
                    ' One list feeds the flow PCode combobox and both combobox columns 1 and 2.
                    l = Project.DB.GetRecordList(clsProject.SelectedData, "PCode", "")
                    l.Add("--------------------------")
                    For Each p As String In Project.DB.GetRecordList("PCodes", "PCode", "")
                        If Not l.Contains(p) Then l.Add(p)
                    Next

                    cboFlowPCode.Items.AddRange(l.ToArray)

                    'Add a combobox to the dgv
                    dgvPCodes.SetColumnFormat(DGVEditor.enumColumnTypes.ComboBox, 1, l)
                    dgvPCodes.SetColumnFormat(DGVEditor.enumColumnTypes.ComboBox, 2, l)

                    .AllowUserToAddRows = True
                    .AllowUserToDeleteRows = True

                    ' Sorting is turned off, so rows stay in table order.
                    For Each c As DataGridViewColumn In .Columns
                        c.SortMode = DataGridViewColumnSortMode.NotSortable
                    Next
                End With

                'Defaults
                With dgDefaults
                    With dsLSPC.Tables("WRDB_Defaults")
                        .PrimaryKey = {.Columns(0)}
                    End With

                    .DataSource = New BindingSource(dsLSPC, "WRDB_Defaults")

                    For Each c As DataGridViewColumn In .Columns
                        c.SortMode = DataGridViewColumnSortMode.NotSortable

                        ' Only the Parm column is a read-only, frozen label. Every other column is
                        ' typed Double, so cell entries must parse as numbers.
                        If c.HeaderText = "Parm" Then
                            c.ReadOnly = True
                            c.Frozen = True
                        Else
                            c.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                            c.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                            c.ValueType = GetType(Double)
                        End If
                    Next

                End With

                'ModelParm
                With dgModelParm
                    ' ModelParm is shown for reference only: no edits, additions or deletions.
                    .DataSource = New BindingSource(dsLSPC, "ModelParm")
                    .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells
                    .AllowUserToAddRows = False
                    .AllowUserToDeleteRows = False
                    .ReadOnly = True
                End With

                'Make sure the report data is up-to-date
                Await MainForm.ShowReportAsync(frmMain.enumReportType.SumStaPCode, True, "", "", Prog)

                'Summary
                Await Project.DB.AddTableAsync(dsLSPC, clsProject.RptData)
                With dgSummary
                    .DataSource = New BindingSource(dsLSPC, clsProject.RptData)
                    .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None

                    .ReadOnly = True
                    .AllowUserToAddRows = False
                    .AllowUserToDeleteRows = False
                    .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

                    ' Formats are chosen by column position and so depend on the report's column
                    ' order. Column 5 uses N0, so 12345.6 shows as 12,346. Columns 6 to 8 use N3,
                    ' so 1.23456 shows as 1.235. Columns 9 and 10 use MyDateFormat.
                    For c As Integer = 0 To .ColumnCount - 1
                        With .Columns(c)
                            .SortMode = DataGridViewColumnSortMode.NotSortable
                            Select Case c
                                Case 5
                                    .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                                    .DefaultCellStyle.Format = "N0"
                                Case 6, 7, 8
                                    .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                                    .DefaultCellStyle.Format = "N3"
                                Case 9, 10
                                    .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                                    .DefaultCellStyle.Format = MyDateFormat
                                Case Else
                                    .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                            End Select
                        End With
                    Next
                End With

                'Timeseries
                With dgTimeseries
                    .DataSource = New BindingSource(dsLSPC, "WRDB_PS_Timeseries")
                    .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
                    ' With automatic sizing off, columns are fitted once to their current contents
                    ' and then keep those widths as rows are added.
                    .AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
                End With

                'Populate the lists with the combo boxes
                lstParm.Clear()
                ' Choose is 1-based, so i from 1 to 7 picks each of the seven nutrient comboboxes
                ' in turn. Each one gets the LABEL values from ModelParm.
                lstParm.AddRange(DB.GetRecordList("ModelParm", "LABEL", "").ToArray)
                For i As Integer = 1 To 7
                    CType(Choose(i, cboNOrgan, cboNH3, cboNOX, cboNTotal, cboPOrgan, cboPOrtho, cboPTotal), ComboBox).Items.AddRange(lstParm.ToArray)
                Next

                With dsLSPC.Tables("WRDB_Settings")
                    ' The settings table is keyed on its first column before any setting is read
                    ' from it.
                    .PrimaryKey = {.Columns(0)}

                    ' An exception here stops the remaining assignments, and those controls keep
                    ' their designer values.
                    Try
                        'Load the settings
                        chkStairstep.Checked = GetSettingTbl("Stairstep", True)
                        chkAddMissing.Checked = GetSettingTbl("AddMissing", True)
                        txtMult.Text = GetSettingTbl("Multiplier", 3.7854)
                        txtFlowMult.Text = GetSettingTbl("FlowMult", 1.5472)
                        txtLoadMult.Text = GetSettingTbl("LoadMult", 0.4087)
                        chkAddMissing.Checked = GetSettingTbl("AddMissing", True)
                        txtMaxMissing.Text = GetSettingTbl("MaxMissing", 3)
                        chkOutlier.Checked = GetSettingTbl("chkOutlier", True)
                        txtOutlier.Text = GetSettingTbl("Outlier", 3)

                        cboNOrgan.Text = GetSettingTbl("NOrganParm", "ORG-N")
                        cboFlowPCode.Text = GetSettingTbl("FlowPCode", "FLOWMGD")
                        cboNH3.Text = GetSettingTbl("NH3Parm", "NH3")
                        cboNOX.Text = GetSettingTbl("NOXParm", "NOX")
                        cboNTotal.Text = GetSettingTbl("NTotalParm", "TN")
                        cboPOrgan.Text = GetSettingTbl("POrganParm", "ORG-P")
                        cboPOrtho.Text = GetSettingTbl("POrthoParm", "SRP")
                        cboPTotal.Text = GetSettingTbl("PTotalParm", "TP")

                        ' The default splits each add up to 100: nitrogen 14 + 14 + 72, and
                        ' phosphorus 25 + 75.
                        txtNOrgan.Text = GetSettingTbl("NOrganPct", 14)
                        txtNH3.Text = GetSettingTbl("NH3Pct", 14)
                        txtNOX.Text = GetSettingTbl("NOXPct", 72)
                        txtPOrgan.Text = GetSettingTbl("POrganPct", 25)
                        txtPOrtho.Text = GetSettingTbl("POrthoPct", 75)
                    Catch ex As Exception
                        'Do nothing
                    End Try
                End With

                'Get the min and max dates
                Using c As Common.DbConnection = Project.DB.CreateConnection
                    ' The reader needs an open connection, so it is opened here rather than left
                    ' to ExecuteReader.
                    c.Open()
                    ' The query returns one row holding the earliest and latest Date_Time in the
                    ' selected data table.
                    Using r As Common.DbDataReader = Project.DB.ExecuteReader($"SELECT MIN(Date_Time) as MinDate,MAX(Date_Time) as MaxDate FROM {clsProject.SelectedData}", c)
                        If r IsNot Nothing And r.Read Then
                            With dtStartDate
                                ' Each picker gets the application date format before its value is
                                ' set from the query result.
                                .CustomFormat = MyDateFormat
                                .Value = r.GetDateTime(0)
                            End With
                            With dtEndDate
                                .CustomFormat = MyDateFormat
                                .Value = r.GetDateTime(1)
                            End With
                        End If
                    End Using
                End Using

            Catch ex As Exception
                ' Errors starting with "LSPC" were already reported when the timeseries table
                ' could not be dropped, so the load ends quietly rather than showing them again;
                ' all other errors get the generic dialog.
                If ex.Message.StartsWith("LSPC") Then
                    Exit Sub
                Else
                    Call frmError.ErrorMsg("", ex)
                End If
            End Try
        Finally
            ' Runs on every exit path, including the early Exit Subs.
            MainForm.WriteProgress()
        End Try

    End Sub

End Class
