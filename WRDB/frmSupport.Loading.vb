' Sets up the support-tables form when it loads and binds its grids to the project's shared data
' set. The Load handler fills the filter combo boxes and creates one grid editor per grid, then
' calls LoadGrids, which binds nine grids to data set tables, builds their columns from table
' templates, adjusts the Stations, PCodes and Tracking layouts, and sets column defaults on RCodes
' and Tracking. Tracking, Journal, Stations and PCodes then get an extra BindingSource whose
' Filter comes from GetFilter. GetFilter reads FilterString, which LoadGrids clears first. Editing
' is blocked unless the user is logged in or has at least the Standard role, and both the caption
' and each grid follow that rule.
Imports WRDB.Controls.modControls
Imports WRDB.Data
Imports System.Xml
Imports System.Configuration
Imports WRDB.Data.modCommon
Imports WRDB.Data.clsProject
Imports WRDB.Data.modSettings
Imports WRDB.Webmap

Partial Public Class frmSupport
    Inherits Form

    ''' <summary>
    ''' The order of steps matters: the filter combos are filled and given a selected index before
    ''' LoadGrids runs, because GetFilter, which LoadGrids calls, reads cboTableName, cboJournalType
    ''' and cboJournalDisplay by index.
    ''' </summary>
    Private Sub frmSupport_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load

        AdjustControlImagesDpiScale(Me)

        'Prevent unwanted updates
        EnableControls(False)

        'Set the checkbox to the previous setting
        chkStationDropdown.Checked = GetSetting("WRDB6", Me.Name, chkStationDropdown.Name, "True") And Project.IsMinUserRole(clsProject.enumRoles.Standard)
        ' As with the station box, the saved setting (default "True") is combined with the role
        ' check. The box starts checked only when the saved value is true and the user has at
        ' least the Standard role.
        chkPCodeDropDown.Checked = GetSetting("WRDB6", Me.Name, chkPCodeDropDown.Name, "True") And Project.IsMinUserRole(clsProject.enumRoles.Standard)
        ' The checked state is still restored above when WQX is hidden; the box is only disabled.
        chkPCodeDropDown.Enabled = Project.WQXVisible
        chkCriteriaDropDown.Checked = GetSetting("WRDB6", Me.Name, chkCriteriaDropDown.Name, "True") And Project.IsMinUserRole(clsProject.enumRoles.Standard)

        With modSettings.ApplicationSettings
            ' Each grid gets its own editor, but all of them share the grid font, colors, report
            ' scaling and PrintDoc from the application settings.
            dgeBranches = New DGVEditor(dgBranches, .GridFont, .GridForeColor, .GridBackColor, .ReportScaling, PrintDoc)
            dgeConvGrp = New DGVEditor(dgConvGrp, .GridFont, .GridForeColor, .GridBackColor, .ReportScaling, PrintDoc)
            dgePCodeGrp = New DGVEditor(dgPCodeGrp, .GridFont, .GridForeColor, .GridBackColor, .ReportScaling, PrintDoc)
            dgePCodes = New DGVEditor(dgPCodes, .GridFont, .GridForeColor, .GridBackColor, .ReportScaling, PrintDoc)
            dgeStaGrp = New DGVEditor(dgStaGrp, .GridFont, .GridForeColor, .GridBackColor, .ReportScaling, PrintDoc)
            dgeStations = New DGVEditor(dgStations, .GridFont, .GridForeColor, .GridBackColor, .ReportScaling, PrintDoc)
            dgeTracking = New DGVEditor(dgTracking, .GridFont, .GridForeColor, .GridBackColor, .ReportScaling, PrintDoc)
            dgeValidation = New DGVEditor(dgValidate, .GridFont, .GridForeColor, .GridBackColor, .ReportScaling, PrintDoc)
            dgeCriteria = New DGVEditor(dgCriteria, .GridFont, .GridForeColor, .GridBackColor, .ReportScaling, PrintDoc)
            dgeJournal = New DGVEditor(dgJournal, .GridFont, .GridForeColor, .GridBackColor, .ReportScaling, PrintDoc)
        End With

        'Fill tables combobox
        With cboTableName
            .Items.Clear()
            .Items.Add("(All Tables)")
            ' Lists the table names recorded in the Journal's Table_Name column after the "(All
            ' Tables)" entry at index 0. GetFilter treats index 0 as no table filter.
            .Items.AddRange(Project.DB.GetRecordList("Journal", "Table_Name").ToArray)
        End With

        'Fill Journal combobox
        With cboJournalType
            .Items.Clear()
            .Items.Add("(All Types)")
            ' GetFilter compares Entry_Type with the selected text, so this filter matches only
            ' entries stored under these enum member names.
            .Items.AddRange([Enum].GetNames(GetType(frmJournal.enumJournalEntry)))
        End With

        'Fill Stations combobox
        With cboStationGrpFilter
            .Items.Clear()
            .Items.Add("(All Groups)")
            ' Index 0, "(All Groups)", comes before the group names read from StaGrp.
            .Items.AddRange(Project.DB.GetRecordList("StaGrp", "StationGroup").ToArray)
        End With

        'Fill PCodes combobox
        With cboPCodeGrpFilter
            .Items.Clear()
            .Items.Add("(All Groups)")
            .Items.AddRange(Project.DB.GetRecordList("PCodeGrp", "PCodeGroup").ToArray)
        End With

        'Blank out tables combobox
        LoadTables(-1)

        'Try to select the browser's table in filter combobox
        If cboTableName.Items.Contains(ActiveTableName) Then
            ' Assigning Text selects the matching item, so the journal opens filtered to the table
            ' the browser is showing.
            cboTableName.Text = ActiveTableName
        Else
            ' Falls back to "(All Tables)" when the browser's table has no journal entries.
            cboTableName.SelectedIndex = 0
        End If

        'Set journal type to first entry
        cboJournalType.SelectedIndex = 0

        'Set journal time to "All"
        cboJournalDisplay.SelectedIndex = 0

        'Set Contct type to first entry
        cboStationGrpFilter.SelectedIndex = 0
        cboPCodeGrpFilter.SelectedIndex = 0

        'Set validate combo
        With cboValidate
            .Items.Clear()
            .Items.AddRange(New String() _
                {"CCodes - Compositing codes associated with data records", "RCodes - Result codes associated with data records",
                 "SCodes - Statistical codes associated with data records", "LCodes - Location codes associated with data records",
                 "QCodes - Quality codes associated with Working tables, imported files, and data records",
                 "Agencies - Valid agencies associated with Station IDs and data records",
                 "FIPS Codes - Standard numeric codes associated with states and counties for Stations",
                 "Station Types - Types of stations", "Basin Names - Names of major basins in which stations reside",
                 "Water Body Types - Types of water bodies at which stations are located",
                 "Eco Regions - Ecological regions in which stations reside", "Plan Regions - Planning regions in which stations reside",
                 "PCode Qualifiers - Additional Qualifying information about parameter code",
                 "Units - Units associated with data record or PCode", "Sample Type - Type of sample collected or tested ",
                 "Test Type - Type of laboratory or field test used", "Site Type - Type of site where station is located"})
            ' The WQX entries are appended after the 17 standard entries, so each standard entry
            ' keeps the same index whether or not WQX is visible.
            If Project.WQXVisible Then .Items.AddRange(New String() {
                "WQX Characteristic Names - EPA Water Quality Exchange parameter names",
                "WQX Result Sample Fractions - EPA Water Quality Exchange sample fractions",
                "WQX Result Units - EPA Water Quality Exchange method identifiers",
                "WQX Methods - EPA Water Quality Exchange method contexts"})
            .SelectedIndex = 0
        End With

        'Fill tables
        LoadGrids()

        'Force updates on combo selects
        LastCombo = cboStationGrp

        'Allow editing 
        If Not (Project.IsLoggedIn OrElse Project.IsMinUserRole(clsProject.enumRoles.Standard)) Then
            ' The suffix uses the same test that LoadGrids uses to make the grids read-only. Text
            ' then becomes the key in WRDBForms, so the suffix is part of that key.
            Me.Text &= " (Read-Only)"
        End If

        'Add form to dictionary
        WRDBForms.Add(Text, Me)

        'Position and size the form
        GetWindowPos("WRDB6", Me, ApplicationSettings.SingleScreen)

    End Sub

    ''' <summary>
    ''' Builds a filter expression for BindingSource.Filter. It starts from FilterString and joins
    ''' further clauses with " AND ". Tracking, Journal and all other table types each get their own
    ''' clauses.
    ''' </summary>
    Private Function GetFilter(TableType As enumTableTypes) As String

        Select Case TableType
            Case enumTableTypes.Tracking
                GetFilter = FilterString
                ' Index 0 means all groups. A disabled combo is ignored even when it has a group
                ' selected.
                If cboTableGroup.SelectedIndex <> 0 AndAlso cboTableGroup.Enabled Then

                    ' A quote would end the quoted literal early. Exit Function then returns only
                    ' the FilterString already assigned, without the group clause.
                    If cboTableGroup.Text.Contains("'") Then
                        WarningMsg("Table groups must not contain the single quote character: '", "", Nothing, False, "WRDB Warning")
                        Exit Function
                    End If
                    ' Example: with FilterString "" and group Lake, the result is
                    ' "TableGroup='Lake'". With FilterString "X=1", the result is "X=1 AND
                    ' TableGroup='Lake'".
                    GetFilter &= IIf(GetFilter = "", "", " AND ") & String.Format("TableGroup='{0}'", cboTableGroup.Text)
                End If

            Case enumTableTypes.Journal
                ' " AND " is appended ahead of time when FilterString is non-empty. Each later
                ' clause checks EndsWith(" AND ") so the joiner is not doubled.
                GetFilter = FilterString & IIf(FilterString = "", "", " AND ")
                Select Case cboTableName.SelectedIndex
                    Case 0 : GetFilter &= ""
                    Case Else : GetFilter &= String.Format("Table_Name='{0}'", cboTableName.Text)
                End Select
                If cboJournalType.SelectedIndex <> 0 Then
                    GetFilter &= IIf(GetFilter = "" Or GetFilter.EndsWith(" AND "), "", " AND " _
                        ) & String.Format("Entry_Type='{0}'", cboJournalType.Text)
                End If
                ' Index 3 means all times. Indices 0, 1 and 2 go through Choose(index + 1) to 1, 7
                ' and 30 days. Example: index 1 gives Time_Stamp>= the date and time seven days
                ' before now, written as text by String.Format.
                If cboJournalDisplay.SelectedIndex <> 3 Then
                    GetFilter &= IIf(GetFilter = "" Or GetFilter.EndsWith(" AND "), "", " AND " _
                        ) & String.Format("Time_Stamp>='{0}'", Now.AddDays(-Choose(cboJournalDisplay.SelectedIndex + 1, 1, 7, 30)))
                End If
            ' All other table types use FilterString unchanged.
            Case Else : GetFilter = FilterString
        End Select

    End Function

    ''' <summary>
    ''' Only sets the flag and never clears it, so a later change that leaves nothing modified keeps
    ''' an earlier pending update.
    ''' </summary>
    Private Sub ListChanged(sender As Object, e As System.ComponentModel.ListChangedEventArgs)
        If Project.DataSet.HasChanges Then
            UpdatePending = True
        End If
    End Sub

    Private Sub lnkConvertLatLong_LinkClicked(sender As System.Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkConvertLatLong.LinkClicked
        Dim LLForm As New frmLatLon
        If LLForm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            ' Writes the dialog's text into the current row of the Stations grid, and only when
            ' the user closes the dialog with OK.
            dgStations.Item("Latitude", dgStations.CurrentCellAddress.Y).Value = LLForm.txtLat.Text
            dgStations.Item("Longitude", dgStations.CurrentCellAddress.Y).Value = LLForm.txtLon.Text
        End If
        ' A form shown with ShowDialog is not disposed on close, so it is disposed here.
        LLForm.Dispose()
        LLForm = Nothing
    End Sub

    ''' <summary>
    ''' Rebuilds every grid from scratch, so it can be called again to reload. Controls are
    ''' re-enabled at the end, after the filters and formatting are in place. The shown code always
    ''' returns True.
    ''' </summary>
    Friend Function LoadGrids() As Boolean

        'Load grids
        For i As Integer = 1 To 9

            'Get unfiltered table from view
            Dim Table As clsProject.enumTableTypes = Choose(i, enumTableTypes.Stations, enumTableTypes.PCodes, enumTableTypes.Branches, _
                                                            enumTableTypes.StaGrp, enumTableTypes.PCodeGrp, enumTableTypes.ConvGrp, _
                                                            enumTableTypes.Criteria, enumTableTypes.Journal, enumTableTypes.Tracking)

            ' The loop index doubles as the progress step, 1 to 9.
            MainForm.WriteProgress("Filling " & Table.ToString & " table...", i, True)

            'Get grid
            Dim GridView As DataGridView = Choose(i, dgStations, dgPCodes, dgBranches, dgStaGrp, dgPCodeGrp, dgConvGrp, dgCriteria, dgJournal, dgTracking)

            With GridView
                ' With auto-generation off, only the template's columns appear. Columns are
                ' cleared and DataSource is reset first so a repeat call does not keep the old
                ' columns or binding.
                .AutoGenerateColumns = False
                .Columns.Clear()
                .SuspendLayout()
                .DataSource = Nothing
                .ReadOnly = False

                .AllowUserToOrderColumns = False
                .AllowUserToResizeRows = False
                .AllowUserToResizeColumns = True
                .AllowUserToDeleteRows = True
                .AllowUserToAddRows = True
                .RowHeadersVisible = True
                .ColumnHeadersBorderStyle = DataGridViewHeaderBorderStyle.Single
                .SelectionMode = DataGridViewSelectionMode.CellSelect
                .StandardTab = False
                .EnableHeadersVisualStyles = False

                'Table template
                Dim dt = Project.GetTableTemplate(Table)
                ' The data set table is looked up by the enum member name, so table names must
                ' equal those names.
                ' Not sorted here: LoadTables reads the rows in order. Under Mono a sorted list lost a row
                ' when the grid's new row was committed (it moved, and Mono cancelled the new item by its old index).
                Dim bsSource As New BindingSource(Project.DataSet, Table.ToString)
                .DataSource = bsSource
                ' Mono's grid takes back its rows without RowsAdded when the list is reset (Apply): the count follows the list, once the grid has them
                ' (the three group grids share one count, which follows the grid that has the focus).
                If Table < enumTableTypes.StaGrp OrElse Table > enumTableTypes.ConvGrp Then AddHandler bsSource.ListChanged, Sub() BeginInvoke(Sub() UpdateNumRec(GridView))

                ' Adds one column per template column. Each column is named and bound by the
                ' template column name and uses the caption as its header.
                For j As Integer = 0 To dt.Columns.Count - 1

                    .Columns.Add(dt.Columns(j).ColumnName, dt.Columns(j).Caption)
                    .Columns.Item(j).DataPropertyName = dt.Columns(j).ColumnName

                    With .Columns(j)

                        .SortMode = DataGridViewColumnSortMode.NotSortable
                        .AutoSizeMode = DataGridViewAutoSizeColumnMode.NotSet

                        If dt.Columns(j).DataType Is GetType(String) Then
                            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                            ' A DataColumn's MaxLength is -1 when unlimited, so only a positive
                            ' length limits typing in the cell.
                            If dt.Columns(j).MaxLength > 0 AndAlso TypeOf GridView.Columns(j) Is DataGridViewTextBoxColumn Then
                                CType(GridView.Columns(j), DataGridViewTextBoxColumn).MaxInputLength = dt.Columns(j).MaxLength
                            End If
                        ElseIf dt.Columns(j).DataType Is GetType(Boolean) Then
                            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                        ElseIf dt.Columns(j).DataType Is GetType(Date) Then
                            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                            .DefaultCellStyle.Format = MyDateTimeFormat
                        Else
                            ' Numbers and other non-text types are right-aligned, and DBNull cells
                            ' show "<Null>".
                            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                            .DefaultCellStyle.NullValue = "<Null>"
                        End If

                        'Resize for criteria grid descriptions
                        If Table = enumTableTypes.Criteria Then
                            ' Criteria columns size to all their cells so long descriptions show
                            ' in full.
                            .AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
                        End If

                    End With

                Next

                .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                .ColumnHeadersDefaultCellStyle.WrapMode = DataGridViewTriState.False

                .AutoResizeRows(DataGridViewAutoSizeRowsMode.DisplayedCells)
                ' Stations measures only the displayed rows; the other grids measure every row.
                .AutoResizeColumns(IIf(Table = enumTableTypes.Stations, _
                                       DataGridViewAutoSizeColumnsMode.DisplayedCells, _
                                       DataGridViewAutoSizeColumnsMode.AllCells))

                'Freeze the first column
                If .ColumnCount > 1 Then .Columns(0).Frozen = True

                'Freeze the second column
                If Table = enumTableTypes.Criteria Then .Columns(1).Frozen = True

                ' Read-only grids also hide the new-row line.
                .ReadOnly = Not (Project.IsLoggedIn OrElse Project.IsMinUserRole(clsProject.enumRoles.Standard))
                .AllowUserToAddRows = Not .ReadOnly

                ' Pairs with SuspendLayout above, so the layout is done once after all columns are
                ' set.
                .ResumeLayout(True)

            End With

        Next


        ''''''''''''''''''''''''''' Set grid columns '''''''''''''''''''''''''''
        '''
        '''Stations
        '''
        With dgStations
            ' The combo column has no DataPropertyName, so it is unbound. It is inserted at
            ' position 18, which needs at least 18 Stations columns or Insert throws. The separate
            ' FIPS, county and state columns are hidden in its favor.
            Dim CodeColumn As New DataGridViewComboBoxColumn()
            With CodeColumn
                .Name = "Fips_Code_String"
                .HeaderText = "FIPS Code, County, and State"
                .Sorted = False
                .ValueType = GetType(String)
            End With
            .Columns.Insert(18, CodeColumn)
            .Columns("FIPS_Code").Visible = False
            .Columns("County_Name").Visible = False
            .Columns("State").Visible = False
            .Columns("Convert_Station_ID").Visible = False
            .Columns("Create_Update").ReadOnly = True
            .Columns("Create_Update").DefaultCellStyle.ForeColor = Color.Gray
        End With

        '''
        '''PCodes
        '''
        With dgPCodes
            Dim CodeColumn As New DataGridViewComboBoxColumn()
            With CodeColumn
                .Name = "WQX_AnalyticalMethod_String"
                .HeaderText = "WQX Analytical Method"
                .ValueType = GetType(String)
            End With
            ' Places the unbound method column just before the last two PCodes columns.
            .Columns.Insert(.Columns.Count - 2, CodeColumn)
            .Columns("WQX_AnalyticalMethod_String").Visible = Project.WQXVisible

            .Columns("WQX_CharacteristicName").Visible = Project.WQXVisible
            .Columns("WQX_ResultSampFraction").Visible = Project.WQXVisible
            .Columns("WQX_ResultMeasureUnit").Visible = Project.WQXVisible

            ' These columns are looked up by the name GetValidObjectName returns. That name must
            ' equal the template column name, or the lookup fails.
            .Columns(Project.DB.GetValidObjectName("WQX_AnalyticalMethodIDContext")).Visible = False
            .Columns(Project.DB.GetValidObjectName("WQX_AnalyticalMethodID")).Visible = False
            .Columns(Project.DB.GetValidObjectName("WQX_AnalyticalMethodName")).Visible = False
            .Columns(Project.DB.GetValidObjectName("WQX_AnalyticalMethodQualifType")).Visible = False
            .Columns(Project.DB.GetValidObjectName("WQX_AnalyticalMethodDesc")).Visible = False

            .Columns("Sig_Figs").Visible = True
            .Columns("Format_Str").Visible = False
            .Columns("Convert_PCode").Visible = False
            .Columns("Convert_Units").Visible = False
            .Columns("Convert_Mult").Visible = False
            .Columns("Create_Update").ReadOnly = True
            .Columns("Create_Update").DefaultCellStyle.ForeColor = Color.Gray

        End With

        '''
        '''Tracking
        '''
        'Freeze the first column
        With dgTracking
            ' Column 0 is frozen here even if the loop skipped it. Column 7 uses N0, so 12345.6
            ' shows as "12,346".
            .Columns(0).Frozen = True
            .Columns(7).DefaultCellStyle.Format = "N0"
        End With

        '''
        ''' Set individual table properties
        '''
        'Get DB and tables
        With Project.DataSet

            'RCodes
            With .Tables("RCodes")

                'Allow changing the primary key
                With .Columns("RCode")
                    .AllowDBNull = True
                    ' The blank default is set only when RCodes already has rows.
                    If .Table.Rows.Count > 0 Then
                        .DefaultValue = ""
                    End If
                End With

                'Set the defaults
                .Columns("Calc_Stats").DefaultValue = True
                ' New RCodes rows start with Calc_Stats True and Detect_Mult 1.0.
                .Columns("Detect_Mult").DefaultValue = 1.0

            End With

            'Tracking
            With .Tables("Tracking")
                ' New tracking rows default to the active browser's table, and only when a browser
                ' is open.
                If Not ActiveBrowser Is Nothing Then _
                    .Columns("Temp_DB_Name").DefaultValue = ActiveBrowser.TableName
                If .Rows.Count > 0 Then
                    ' The master table default is set only when Tracking already has rows.
                    .Columns("Master_DB_Name").DefaultValue = Project.MasterTableName
                End If
            End With
        End With

        'Set up filters
        bsTracking = New BindingSource(dgTracking.DataSource, dgTracking.DataMember)
        ' The new BindingSource wraps the grid's existing one, so filtering stacks on the binding
        ' made in the loop.
        dgTracking.DataSource = bsTracking
        ' FilterString is cleared so that only the combo-based clauses from GetFilter apply at
        ' load.
        FilterString = ""
        bsTracking.Filter = GetFilter(enumTableTypes.Tracking)

        'Fill every combobox on the Tracking table with distinct values
        FillTrackingCombos()

        'Refresh QC validation grid
        RefreshValidateGrid()

        'Set up filters
        bsJournal = New BindingSource(dgJournal.DataSource, dgJournal.DataMember)
        dgJournal.DataSource = bsJournal
        FilterString = ""
        ' Needs the journal combos to have a selected index already, which the Load handler sets
        ' before calling LoadGrids.
        bsJournal.Filter = GetFilter(enumTableTypes.Journal)

        'Set up filters
        bsStations = New BindingSource(dgStations.DataSource, dgStations.DataMember)
        dgStations.DataSource = bsStations
        ' Stations and PCodes start unfiltered.
        bsStations.RemoveFilter()

        'Set up filters
        bsPCodes = New BindingSource(dgPCodes.DataSource, dgPCodes.DataMember)
        dgPCodes.DataSource = bsPCodes
        bsPCodes.RemoveFilter()

        MainForm.WriteProgress()

        ''' 
        ''' Set formatting
        MainForm.WriteProgress("Formatting grids")
        ResetGrids()

        '''
        ''' Finished loading tables
        MainForm.WriteProgress()

        'Allow updates
        EnableControls(True)

        Return True

    End Function

    ''' <summary>
    ''' Fills the four group combos. Each one gets "(All Groups)" at index 0, then the distinct,
    ''' sorted values of one column. The fourth combo reads RegGroup from the Criteria table. The
    ''' column and table names come from fixed Choose lists, and only the first field of each record
    ''' is added.
    ''' </summary>
    Private Sub LoadGroups()

        Dim Grid As ComboBox, Sql As String

        For i As Integer = 1 To 4
            Grid = Choose(i, cboStationGrp, cboPCodeGrp, cboConvGrp, cboRegGroup)
            With Grid
                .Items.Clear()
                .Items.Add("(All Groups)")
                Sql = String.Format("SELECT DISTINCT {0} FROM {1} ORDER BY {0}", _
                                    Choose(i, "StationGroup", "PCodeGroup", "ConvGroup", "RegGroup"), Project.FullTableName(Choose(i, "StaGrp", "PCodeGrp", "ConvGrp", "Criteria")))
                For Each Result As Object() In Project.DB.GetRecordList(Sql)
                    .Items.Add(Result(0))
                Next
                ' Selecting index 0 leaves each group filter set to all groups.
                .SelectedIndex = 0
            End With
        Next

    End Sub

End Class
