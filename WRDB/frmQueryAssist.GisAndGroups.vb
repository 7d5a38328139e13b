' Lets the user pick values for a query. On Shown, AssistType decides between a grid of
' lookup-table rows (stations, codes, agencies or validation values) and a panel for entering
' date, number or string criteria. Lookup tables are cached in the project DataSet, each with an
' extra null row added when it is loaded. Station IDs or PCodes can also be added to lstSelected
' from stored groups, and station IDs from a GIS map dialog; both paths then call UpdateSelected.
' Errors in the handlers are reported through frmError.
Imports System.ComponentModel
Imports System.Data.Common
Imports WRDB.Controls
Imports WRDB.Data

Partial Public Class frmQueryAssist
  Inherits Form

  ''' <summary>
  ''' Member order matters: Shown maps the first seven members to table and field names by position
  ''' through Choose(AssistType + 1, ...), and treats AssistType &lt;= 1 as StationID or PCode.
  ''' </summary>
  Friend Enum enumAssist
    StationID
    PCode
    CCode
    RCode
    QCode
    Agency
    Validate
    DateTimeValue
    RealValue
    StringValue
  End Enum


  ''' <summary>
  ''' Nothing is added unless the map dialog returns OK; otherwise the empty list leaves lstSelected
  ''' unchanged, though UpdateSelected still runs.
  ''' </summary>
  Private Async Sub btnGIS_Click(sender As Object, e As EventArgs) Handles btnGIS.Click
    Try
      Dim iStations As New List(Of String)
      ' GIS data is checked before the map form is built.
      Await modWRDB.MainForm.CheckGisData(Prog)

      Dim iform As New Gis.frmGIS(modWRDB.ActiveProject, modWRDB.ActiveTableName, Data.clsProject.SelectedData, Gis.frmGIS.enumMode.ViewOnly, modWRDB.MainWRDB.WRDBStationTypes, Data.modCommon.TestNull(Project.GisBasemapStations, Project.GISBasemap), Data.clsApplicationSettings.enumGisOutputOption.Pnts)
      If iform.ShowDialog(Me) = DialogResult.OK Then iStations = iform.SelectedStations
      iform.Dispose() : iform = Nothing

      lstSelected.Items.AddRange(iStations.ToArray)
      UpdateSelected()
    Catch ex As Exception
      frmError.ErrorMsg("", ex, Nothing)
    End Try
  End Sub

  ''' <summary>
  ''' Only StationID and PCode set the names, and Shown enables this button only for those two. For
  ''' StationID, group names come from the StaGrp table's StationGroup column, and each chosen group
  ''' then yields its Station_ID values.
  ''' </summary>
  Private Async Sub btnSelectFromGroups_Click(sender As Object, e As EventArgs) Handles btnSelectFromGroups.Click
    Dim iField As String = ""
    Dim iGroups As String = ""
    Dim iSearchField As String = ""
    Select Case AssistType
      Case enumAssist.StationID
        iField = "StaGrp"
        iGroups = "StationGroup"
        iSearchField = "Station_ID"
      Case enumAssist.PCode
        iField = "PCodeGrp"
        iGroups = "PCodeGroup"
        iSearchField = "PCode"
    End Select

    Dim selectForm As New frmSelect(True)
    Try
    selectForm.lstItems.Sorted = True
    With selectForm.lstItems.Items
      ' The chooser is filled with the group names read from the group table and column.
      .AddRange((Await ActiveProject.DB.GetRecordListAsync(iField, iGroups, "", Nothing)).ToArray)
    End With

    If selectForm.ShowDialog(Me) = DialogResult.OK Then
      Dim iTemp As String
      ' One connection is opened and shared by every group query in the loop.
      Using oConnect = ActiveProject.DB.CreateConnection
        Await oConnect.OpenAsync
        For Each iGroup In selectForm.lstItems.SelectedItems
          ' Doubling single quotes keeps a group name that contains an apostrophe inside the SQL
          ' string literal.
          Using oRead As DbDataReader = Await ActiveProject.DB.ExecuteReaderAsync(String.Format("Select {0} FROM {1} WHERE {2}='{3}'", iSearchField, ActiveProject.FullTableName(iField), iGroups, iGroup.ToString.Replace("'", "''")), oConnect)
            Do While oRead IsNot Nothing AndAlso Await oRead.ReadAsync
              iTemp = Data.modCommon.TestNull(oRead.GetValue(0), "")
              ' Empty values and values already listed are skipped, so stations found in several
              ' chosen groups are added once.
              If iTemp <> "" AndAlso Not lstSelected.Items.Contains(iTemp) Then lstSelected.Items.Add(iTemp)
            Loop
          End Using
        Next
      End Using
      UpdateSelected()
    End If
    Catch ex As Exception
      frmError.ErrorMsg("", ex, Nothing)
    Finally
      ' The chooser is disposed even when a query throws.
      selectForm.Dispose() : selectForm = Nothing
    End Try
  End Sub

  Private Async Sub frmQueryAssist_Shown(sender As Object, e As EventArgs) Handles Me.Shown
    Try
      SuspendLayout()
      Select Case AssistType
        Case enumAssist.StationID, enumAssist.PCode, enumAssist.CCode, enumAssist.RCode, enumAssist.QCode, enumAssist.Agency, enumAssist.Validate

          ' True only for StationID (0) and PCode (1), the two types that have groups.
          btnSelectFromGroups.Enabled = (AssistType <= 1)
          ' Choose is 1-based, hence the + 1; for example CCode (2) gives table "CCodes" and field
          ' "CCode".
          Dim sTable As String = CStr(Choose(AssistType + 1, "Stations", "PCodes", "CCodes", "RCodes", "QCodes", "Agencies", "Validation"))
          Dim iField As String = CStr(Choose(AssistType + 1, "Station_ID", "PCode", "CCode", "RCode", "QCode", "Agency", "Validation"))
          With ActiveProject
            If .DataSet Is Nothing Then .DataSet = New DataSet
            ' The table stays cached in the project DataSet. It is loaded, and its null row added,
            ' only the first time, except Validation, whose rows depend on the field and are reloaded.
            If AssistType = enumAssist.Validate AndAlso .DataSet.Tables.IndexOf(sTable) <> -1 Then .DataSet.Tables.Remove(sTable)
            If .DataSet.Tables.IndexOf(sTable) = -1 Then
              If AssistType = enumAssist.Validate Then
                ' Field names are matched case-insensitively by upper-casing both the column in
                ' SQL and FieldName here.
                Await .DB.AddTableAsync(.DataSet, sTable, String.Format("Select Valid_Value,Description from {0} Validation WHERE {1}(Field_Name) = '{2}'", ActiveProject.FullTableName(Data.clsProject.enumTableTypes.Validation), ActiveProject.DB.SQLUCase, FieldName.ToUpper.Replace("'", "''")))
              Else
                Await .DB.AddTableAsync(.DataSet, sTable, String.Format("Select * from {0} ORDER BY {1}", ActiveProject.FullTableName(sTable), iField))
              End If
              Try
                ' A heading failure only raises a warning, so the table is still shown.
                .SetTableHeadings(.GetTableType(sTable))
              Catch ex As Exception
                WarningMsg(ex.Message, "", Nothing, False, "WRDB Warning")
              End Try
              If AssistType = enumAssist.Validate Then
                With .DataSet.Tables(sTable)
                  Dim iRow As DataRow = .NewRow
                  ' "(Is NULL)" is nine characters long; a column whose MaxLength is below nine
                  ' gets "~" instead.
                  iRow("Valid_Value") = IIf(.Columns("Valid_Value").MaxLength >= 9, "(Is NULL)", "~")
                  iRow("Description") = "(Is Null Value)"
                  .Rows.Add(iRow)
                End With
              Else
                With .DataSet.Tables(sTable)
                  Dim iRow As DataRow = .NewRow
                  iRow(iField) = IIf(.Columns(iField).MaxLength >= 9, "(Is NULL)", "~")
                  ' The description goes in the second column, whatever its name.
                  iRow(1) = "(Is Null Value)"
                  .Rows.Add(iRow)
                End With
              End If
            End If

            ' the grid makes its columns from the DataSource only once its panel shows (Mono), before they are set up below
            pnlSupport.Visible = True
            ' This section ensures the fields in the selection database is populated and shows accurate record counts
            dgSupport.DataSource = .DataSet.Tables(sTable)
            lblAvailableValues.Text = lblAvailableValues.Text.Replace(":", " (" & (dgSupport.RowCount - 1) & " records)")
          End With
          With dgSupport
            For Each oColumn As DataGridViewColumn In .Columns
              If oColumn.HeaderText.ToUpper = "RECID" Then
                oColumn.Visible = False
              End If
              oColumn.HeaderText = oColumn.HeaderText.Replace("_", " ")
            Next
            .ReadOnly = True
            .AllowUserToResizeRows = False
            .AllowUserToResizeColumns = True
            ' Up to 1000 rows every cell is measured; above that only the displayed rows are
            ' sized.
            .AutoResizeRows(IIf(.RowCount <= 1000, DataGridViewAutoSizeRowsMode.AllCells, DataGridViewAutoSizeRowsMode.DisplayedCells))
            .AutoResizeColumns(IIf(.RowCount <= 1000, DataGridViewAutoSizeColumnsMode.AllCells, DataGridViewAutoSizeColumnsMode.DisplayedCells))
            .RowHeadersVisible = False
            .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .SelectionMode = DataGridViewSelectionMode.FullRowSelect
            ' Rows are shown sorted ascending on the first column.
            .Sort(.Columns(0), System.ComponentModel.ListSortDirection.Ascending)
          End With

          Dim iSource As New BindingSource(dgSupport.DataSource, dgSupport.DataMember)
          iSource.RemoveFilter()
          AcceptButton = btnAdd
          CancelButton = btnCancel
          lblStandBy.Visible = False
          With pnlSupport
            .Visible = True
            .Dock = DockStyle.Fill
            .BringToFront()
          End With
        ' DateTimeValue, RealValue and StringValue use the criteria panel, which has its own OK
        ' and Cancel buttons.
        Case Else
          Select Case AssistType
            Case enumAssist.DateTimeValue : tblDates.Visible = True : optDate.Checked = True
            Case enumAssist.RealValue : tblValues.Visible = True : optEqual.Checked = True
            Case enumAssist.StringValue : tblStrings.Visible = True : optEqualStr.Checked = True
          End Select
          AcceptButton = btnOK2
          CancelButton = btnCancel2
          lblStandBy.Visible = False
          With pnlValues
            .Visible = True
            .Dock = DockStyle.Fill
            .BringToFront()
          End With
      End Select

      ' The map button is offered only for station IDs, matching what btnGIS_Click returns.
      If AssistType = enumAssist.StationID Then btnGIS.Visible = True

      ' When SelectAvailable is set, chkAvail is checked; otherwise FilterTables is called here
      ' directly.
      If ActiveProject.SelectAvailable Then
        chkAvail.Checked = True
      Else
        FilterTables()
      End If

      ' With no table name there is no data to check availability against, so those options are
      ' disabled.
      If TableName = "" Then
        chkAvail.Enabled = False
        btnDisplayList.Enabled = False
      End If

      ResumeLayout()

      ' The first option is selected after layout resumes, and only if the combo is visible.
      If cboSelectOption.Visible Then cboSelectOption.SelectedIndex = 0
    Catch ex As Exception
      frmError.ErrorMsg("", ex, Nothing)
    Finally
      ' Runs whether loading succeeded or failed.
      modWRDB.MainForm.WriteProgress()
    End Try
  End Sub

End Class
