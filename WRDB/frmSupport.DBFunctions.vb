' Loads the project's support tables from the database into the shared Project.DataSet, then
' rebuilds the dgValidate grid from whichever table the cboValidate choice selects. LoadTables
' must have filled Project.DataSet first, because RefreshValidateGrid reads each column's
' captions, defaults, types and lengths from the cached table of the same name.
' RefreshValidateGrid then re-reads that table into a separate "Validate" table and binds the grid
' to it through a new BindingSource. ResetFilter narrows any grid to the rows whose column equals
' a chosen group name.
Imports System.ComponentModel
Imports System.Data.Common
Imports WRDB.Data

Partial Public Class frmSupport
    Inherits System.Windows.Forms.Form

#Region "DB Functions"

    ''' <summary>
    ''' Calls LoadGroups before loading any table. Returns True even when cancellation ends the loop
    ''' early. Returns False when any load fails outside SetTableHeadings, and no later tables are
    ''' loaded after that failure.
    ''' </summary>
    Friend Function LoadTables(SingleTableToLoad As clsProject.enumTableTypes) As Boolean
        LoadGroups()
        Try
            With Project
                ' The DataSet is created lazily so that AddTable always has somewhere to put the
                ' tables.
                If .DataSet Is Nothing Then .DataSet = New DataSet
                Dim start As clsProject.enumTableTypes, last As clsProject.enumTableTypes
                ' -1 loads every support table from Stations to Tracking in enum order; any other
                ' value loads just that table.
                If SingleTableToLoad = -1 Then
                    start = clsProject.enumTableTypes.Stations
                    last = clsProject.enumTableTypes.Tracking
                Else
                    start = SingleTableToLoad
                    last = start
                End If
                ' Walks each integer value from start to last, so every enum value in that range
                ' is loaded as a table.
                For TableType As clsProject.enumTableTypes = start To last
                    ' Cancellation only stops the loop. Progress is still cleared afterwards, and
                    ' the function still returns True.
                    If Cancellation.IsCancellationRequested Then Exit For
                    Dim TotalSteps = last - start + 1
                    ' Step is counted from Stations, so the third table in the enum reports
                    ' step 3 of DataTableCount.
                    Dim StepNumber = TableType - clsProject.enumTableTypes.Stations + 1
                    MainForm.WriteProgress($"Loading {TableType.ToString} table...", StepNumber, TotalSteps, True)
                    Dim strOrderClause As String = ""
                    With .GetTableTemplate(TableType)
                        ' Add primary keys as sort order
                        For Each DC As DataColumn In .Columns
                            If Project.DB.IsPrimaryKey(Project.GetTableTemplate(TableType), DC) Then
                                ' Collects the primary-key columns in template order as " ORDER BY
                                ' K1,K2".
                                strOrderClause &= IIf(strOrderClause = "", " ORDER BY ", ",") & Project.DB.GetValidObjectName(DC.ColumnName)
                            End If
                        Next
                        ' The grid's order comes first: the second column when the template has a RecID column, otherwise the first.
                        strOrderClause = " ORDER BY " & Project.DB.GetValidObjectName(.Columns(IIf(.Columns.Contains("RecID"), 1, 0)).ColumnName) & strOrderClause.Replace(" ORDER BY ", ",")
                    End With
                    ' For example, with template columns RecID and Name and RecID as the key, the
                    ' clause becomes " ORDER BY Name,RecID". With no keys it is just " ORDER BY
                    ' Name". The DataSet table is named after the enum member, and
                    ' RefreshValidateGrid looks it up by that name.
                    .DB.AddTable(Project.DataSet, TableType.ToString, $"Select * from {.FullTableName(TableType)}{strOrderClause}")
                    ' A heading failure only warns, and loading goes on with the next table.
                    Try
                        .SetTableHeadings(TableType)
                    Catch ex As Exception
                        ' eat exception
                        WarningMsg(ex.Message)
                    End Try
                Next
            End With
            MainForm.WriteProgress()
            Return True
        Catch ex As Exception
            WarningMsg("Unable to connect to database and access Support table.", "", ex)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Reads a fresh copy of the selected table from the database on every call. If the table was
    ''' never loaded, drView is Nothing and the first use of its columns throws.
    ''' </summary>
    Private Function RefreshValidateGrid() As Boolean
        MainForm.WriteProgress("Refreshing grid...", False)
        Application.DoEvents()
        Dim strTable As String = ""
        Dim drView As DataTable
        ' Indexes 2, 3 and 7 to 19 all use the Validation table. For those, the index doubles as
        ' the enumValidationTypes value further down. An index outside 0 to 20 leaves strTable
        ' empty.
        Select Case cboValidate.SelectedIndex
            Case 0
                strTable = clsProject.enumTableTypes.CCodes.ToString
            Case 1
                strTable = clsProject.enumTableTypes.RCodes.ToString
            Case 2 To 3
                strTable = clsProject.enumTableTypes.Validation.ToString
            Case 4
                strTable = clsProject.enumTableTypes.QCodes.ToString
            Case 5
                strTable = clsProject.enumTableTypes.Agencies.ToString
            Case 6
                strTable = clsProject.enumTableTypes.FIPSCodes.ToString
            Case 7 To 19
                strTable = clsProject.enumTableTypes.Validation.ToString
            Case 20
                strTable = clsProject.enumTableTypes.WQXMethods.ToString
        End Select
        drView = Project.DataSet.Tables(strTable)

        ' The previous "Validate" table is dropped so that AddTable can reuse the name.
        If Project.DataSet.Tables.Contains("Validate") Then Project.DataSet.Tables.Remove("Validate")
        ' Read in the grid's order, not sorted live: under Mono a sorted list moved a stored new row, and the grid lost rows.
        Dim OrderBy = If(Project.GetTableType(strTable) = clsProject.enumTableTypes.Validation, {"Field_Name", "Valid_Value"}, {drView.Columns(IIf(drView.Columns.Contains("RecID"), 1, 0)).ColumnName})
        ' Validation rows sort by Field_Name, then Valid_Value. The adapter returned for
        ' "Validate" is kept in ValidateDataAdapter.
        ValidateDataAdapter = Project.DB.AddTable(Project.DataSet, "Validate", $"SELECT * FROM {Project.FullTableName(strTable)} ORDER BY {String.Join(",", OrderBy.Select(Function(c) Project.DB.GetValidObjectName(c)))}")

        'Set default values
        With Project.DataSet.Tables("Validate")
            ' Defaults are copied by position, so both tables need the same column order.
            For i As Integer = 0 To .Columns.Count - 1
                .Columns(i).DefaultValue = drView.Columns(i).DefaultValue
            Next
        End With
        With dgValidate
            .EndEdit()
            .SuspendLayout()

            ' The old binding is cleared before the columns are reconfigured.
            .DataSource = Nothing
            ' The grid is editable only when logged in or holding at least the Executor role.
            ' Adding rows follows that same setting, but deleting rows is always allowed.
            .ReadOnly = Not (Project.IsLoggedIn OrElse Project.IsMinUserRole(clsProject.enumRoles.Executor))
            .AllowUserToAddRows = Not .ReadOnly
            .AllowUserToOrderColumns = False
            .AllowUserToResizeRows = False
            .AllowUserToResizeColumns = True
            .AllowUserToDeleteRows = True
            .RowHeadersVisible = True
            .ColumnHeadersBorderStyle = DataGridViewHeaderBorderStyle.Single
            .SelectionMode = DataGridViewSelectionMode.CellSelect
            .StandardTab = False ' Set a proper tab sequence on the datagridview

            Dim DatagridBindingsource = New BindingSource(Project.DataSet, "Validate")
            .DataSource = DatagridBindingsource
            ' UpdateNumRec is posted with BeginInvoke, so the record count is read after the list
            ' change has finished.
            AddHandler DatagridBindingsource.ListChanged, Sub() BeginInvoke(Sub() UpdateNumRec(dgValidate))
            For i As Integer = 0 To .Columns.Count - 1
                Dim dg As DataGridViewColumn = .Columns(i)
                dg.HeaderText = drView.Columns(i).Caption
                'these must be turned off to prevent runtime errors when changing a datasource to Nothing
                dg.SortMode = DataGridViewColumnSortMode.NotSortable
                dg.AutoSizeMode = DataGridViewAutoSizeColumnMode.NotSet
                If drView.Columns(i).ColumnName.ToUpper = "RECID" Then dg.Visible = False
                If drView.Columns(i).DataType Is GetType(String) Then
                    dg.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    ' The typed length is capped at the column's MaxLength when a limit is set.
                    If drView.Columns(i).MaxLength > 0 Then _
                        CType(dgValidate.Columns(i), DataGridViewTextBoxColumn).MaxInputLength = drView.Columns(i).MaxLength
                ElseIf drView.Columns(i).DataType Is GetType(Boolean) Then
                    dg.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                ElseIf drView.Columns(i).DataType Is GetType(DateTime) Then
                    dg.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    dg.DefaultCellStyle.Format = MyDateTimeFormat
                Else
                    dg.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    ' Columns that are not string, Boolean or date are right-aligned, and empty
                    ' cells show "<Null>".
                    dg.DefaultCellStyle.NullValue = "<Null>"
                End If
            Next
            .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .ColumnHeadersDefaultCellStyle.WrapMode = DataGridViewTriState.False
            If Project.GetTableType(strTable) = clsProject.enumTableTypes.Validation Then
                ' The combo index is taken as an enumValidationTypes value. That member's name
                ' becomes the column heading and the Field_Name filter, so only that field's valid
                ' values are shown.
                Dim ColName As String = System.Enum.GetName(GetType(clsProject.enumValidationTypes), cboValidate.SelectedIndex)
                .Columns("Field_Name").Visible = False
                .Columns("Valid_Value").HeaderText = ColName
                DatagridBindingsource.Filter = $"Field_Name='{ColName}'"
                ' Columns(1) is sized to fit all its cells.
                .Columns(1).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            Else
                ' The first column stays visible while scrolling, but only when there is more than
                ' one column.
                If .ColumnCount > 1 Then .Columns(0).Frozen = True
                For i As Integer = 0 To .ColumnCount - 1
                    ' Headings are overwritten by position from the template captions.
                    .Columns(i).HeaderText = Project.GetTableTemplate(strTable).Columns(i).Caption
                    .Columns(i).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
                Next
                If Project.GetTableType(strTable) = clsProject.enumTableTypes.CCodes Then
                    ' The last CCodes column is hidden.
                    .Columns(.ColumnCount - 1).Visible = False
                End If
            End If
            .AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
            .AutoResizeRows(DataGridViewAutoSizeRowsMode.AllCells)
            .ResumeLayout(True)
        End With
        MainForm.WriteProgress()
        Return True
    End Function

    ''' <summary>
    ''' A GroupName starting with "(" clears the filter. Any other name becomes an equality filter,
    ''' with its quotes stripped so they cannot end the literal, e.g. "A'B" gives "Col = 'AB'". A
    ''' new BindingSource over the grid's current source and member replaces the DataSource.
    ''' </summary>
    Private Sub ResetFilter(DataGrid As DataGridView, ColName As String, GroupName As String)
        Dim DatagridBindingsource = New BindingSource(DataGrid.DataSource, DataGrid.DataMember)
        Try
            Dim strFilter As String

            If GroupName.StartsWith("(") Then
                strFilter = ""
            Else
                strFilter = $"{ColName} = '{GroupName.Replace("'", "")}'"
            End If

            If strFilter = "" Then
                DatagridBindingsource.RemoveFilter()
            Else
                ' The old filter is removed before the new one is applied, so filters never stack.
                DatagridBindingsource.RemoveFilter()
                DatagridBindingsource.Filter = strFilter
            End If

            DataGrid.DataSource = DatagridBindingsource
        Catch ex As Exception
            ' On a bad expression, such as an unknown ColName, the filter is removed, and the grid
            ' keeps its previous DataSource.
            WarningMsg("An invalid filter expression was encountered:" & vbCrLf & vbCrLf & ex.Message)
            DatagridBindingsource.RemoveFilter()
        End Try
    End Sub


#End Region


End Class
