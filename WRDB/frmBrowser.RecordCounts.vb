#Region " Imports "

Imports WRDB.Data

#End Region ' Imports

Partial Public Class frmBrowser
  Inherits Form

#Region " Async Members "

  ''' <summary>
  '''   Returns the number of records in the table or view for the current filter expression.
  ''' </summary>
  ''' <returns>The number of records in the table or view for the current filter expression.</returns>
  Public Async Function GetRecordCountAsync() As Task(Of Integer)

    ' Custom SQL is wrapped in parentheses so it can be counted as a derived table. When
    ' ShowAllOwnerRecords is set, an empty string is passed instead of the user name.
    Return Await MyProject.GetRecordCountAsync(CStr(IIf(SqlString = "", MyTableName, $"({SqlString})")), CStr(IIf(ShowAllOwnerRecords, "", ApplicationSettings.UserName)))

  End Function

  ''' <summary>
  '''   Returns the number of records currently selected.
  ''' </summary>
  ''' <returns>The number of records currently selected.</returns>
  Public Async Function GetSelectedRecordCountAsync() As Task(Of Integer)

    Return Await MyProject.GetRecordCountAsync(clsProject.SelectedData, CStr(IIf(ShowAllOwnerRecords, "", ApplicationSettings.UserName)))

  End Function

  ''' <summary>
  '''   Resets the <see cref="MyRecordCount" /> and <see cref="MyTotalRecordCount" /> properties to retrieve the current values from the database.
  ''' </summary>
  ''' <param name="prog">The object that will report the progress of the operation.</param>
  Friend Async Function ResetMyRecordCounts(prog As IProgress(Of clsProgress)) As Task(Of Boolean)

    ' -1 marks both counts as not yet retrieved, so stale values are never reused.
    _MyRecordCount = -1
    _MyRecordCountTotal = -1

    ' This occurs automatically when the MyRecordCount is accessed, but we will manage its value here to avoid multiple retrievals from the database.
    _MyRecordCountTotal = Await MyProject.GetTrackingRecordCountAsync(MyTableName)

    If MyRecordCount = -1 Then

      Select Case ApplicationSettings.DisplayRecordCount

        Case clsApplicationSettings.enumDisplayRecordCount.Always

          prog.Report(New clsProgress("Filling browser", False))
          lblRecord.Text = "Filling browser..."

          Dim Timer As New Stopwatch

          Timer.Start()

          _MyRecordCount = Await GetRecordCountAsync() ' For full count status, this will force a retrieval of the record count from the database.

          ' Only a count query that takes 10 seconds or more triggers the warning.
          If Timer.Elapsed.TotalSeconds >= 10 Then MainForm.CheckRecordCountWarning(MyProject)

          ' Spatial tables do not get their tracking record updated.
          If MyTableType <> clsProject.enumTableTypes.Othr_ Then

            MyProject.UpdateTrackingRecord(MyTableName, MyRecordCount, False, Integer.MinValue)

          End If

        Case Else

          Dim strTable As String = MyTableName

          ' Unlike the full count, SqlString is passed here without parentheses.
          If SqlString <> "" Then strTable = SqlString

          ' Force a retrieval of the records into the cache to set the record count.
          _MyRecordCount = (Await MyProject.CreateDataTableTopAsync(strTable, MaxRecords, CStr(IIf(ShowAllOwnerRecords, "", ApplicationSettings.UserName)))).Rows.Count

      End Select

    End If

    ' The whole-table count, with no owner filter, is a fallback only in Full mode. Otherwise it
    ' stays -1.
    If _MyRecordCountTotal = -1 AndAlso ApplicationSettings.DisplayRecordCount = clsApplicationSettings.enumDisplayRecordCount.Always Then _MyRecordCountTotal = Await MyProject.GetRecordCountAsync(MyTableName, "")

    lblRecord.Text = ""

    prog.Report(Nothing)

    Return True

  End Function

  ''' <summary>
  '''   Fills the <see cref="DataTable" /> starting at the lower page boundary with "rowsPerPage" rows or fewer (if at the end of the dataset).
  '''   Rows already in the <see cref="DataTable" /> (based on primary key) are ignored. When done, each row is marked as "unchanged"
  '''   (<see cref="DataRow.AcceptChanges" />) so a fresh page can be retrieved.
  ''' </summary>
  Friend Async Function DataPageFillAsync(lowerPageBoundary As Integer,
                                          rowsPerPage As Integer,
                                          table As DataTable,
                                          ct As Threading.CancellationToken) As Task(Of Boolean)

    ' Base query on the table name or a custom SQL clause (if applicable).

    Await MyProject.DB.CreateDataTableAsync(table, DataPageSQL(lowerPageBoundary, rowsPerPage), ct)

    ' Marks the fetched rows as unchanged so they are not treated as pending edits.
    table.AcceptChanges()

    ' MaxCacheRow only grows. For example, boundary 200 with 50 rows in the table gives 250.
    MaxCacheRow = Math.Max(MaxCacheRow, lowerPageBoundary + table.Rows.Count)

    Return True

  End Function

#End Region ' Async Members

End Class
