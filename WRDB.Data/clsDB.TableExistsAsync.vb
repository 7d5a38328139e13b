Imports System.Data.Common
Imports System.Text.RegularExpressions

Partial Public MustInherit Class clsDB
  Implements IDisposable


  ''' <summary> Returns True if the specified SQL table exists, </summary> 
  Public Overridable Async Function TableExistsAsync(TblName As String) As Task(Of Boolean)
    LastException = Nothing
    ' Names starting with "(" count as existing without a lookup.
    If TblName.StartsWith("(") Then Return True
    ' LastException is cleared first, so any exception recorded while the list is fetched forces
    ' False.
    Return (Await GetTableListAsync()).Contains(Proper(TableName(TblName))) And LastException Is Nothing
  End Function

  ''' <summary> Returns True if the specified Table or View exists. </summary>
  ''' <param name="TableViewName">Name of the Table or View that is being searched for.</param>
  ''' <returns>TRUE or FALSE based on whether the requested table exists.</returns>
  Public Async Function TableViewExistsAsync(TableViewName As String) As Task(Of Boolean)
    If (Await TableExistsAsync(TableViewName)) Then Return True
    Return (Await ViewExistsAsync(TableViewName))
  End Function

  ''' <summary>
  ''' Returns True if <b><i>all</i></b> of the specified list of Tables and/or Views exist.
  ''' If SupportsViews() returns False this function ignores any Views present in the TableViewNames array.
  ''' </summary>
  ''' <param name="TableViewNames">A String Array of Table or View names that are being searched for.</param>
  ''' <returns>TRUE or FALSE if <b><i>all</i></b> the requested Tables and/or Views exist</returns>
  Public Async Function TableViewExistsAsync(TableViewNames() As String) As Task(Of Boolean)
    Dim Tables As List(Of String)
    ' Without view support, every name is looked up as a table only.
    If Not SupportsViews() Then Return Await TableExistsAsync(TableViewNames)
    Tables = Await GetTableListAsync()
    Tables.AddRange(Await GetViewListAsync())
    For Each NextName As String In TableViewNames
      If Not Tables.Contains(Proper(RemoveBrackets(NextName))) Then Return False
    Next
    ' An empty array returns True.
    Return True
  End Function

  ''' <summary>
  ''' Checks for the existance of a Create_Update Tracking Columnn. If Present updates the time handed in, otherwise creates it. Additional criteria can be specified by adding a WHERE statement.
  ''' </summary>
  ''' <param name="TableName">Name of the table to be checked.</param>
  ''' <param name="WhereClause">(Optional) Criteria wanted for the WHERE statement when updating the table.</param>
  Public Async Function UpdateRecordTimeStampAsync(TableName As String, Optional WhereClause As String = "") As Task(Of Boolean)
    ' TRACKING is never stamped, in any letter case. Tables without CREATE_UPDATE are left
    ' untouched and still return True.
    If (Await GetColumnListAsync(TableName)).Contains("CREATE_UPDATE") And TableName.ToUpper <> "TRACKING" Then
      Using Conn As DbConnection = CreateConnection
        Dim SQL As String
        Await Conn.OpenAsync
        ' Only rows whose CREATE_UPDATE is null are set, so existing stamps are kept.
        SQL = $"UPDATE {FullTableName(TableName)} SET CREATE_UPDATE={ParameterName("Create_Update")} WHERE CREATE_UPDATE IS NULL"
        ' A leading "WHERE " in any letter case is removed so the rest can be joined with AND.
        If WhereClause <> "" Then SQL &= " AND " & Regex.Replace(WhereClause, "^\s*WHERE\s+", "", RegexOptions.IgnoreCase)
        Using Cmd As DbCommand = Conn.CreateCommand
          With Cmd
            ' Zero removes the command time limit.
            .CommandTimeout = 0
            .CommandText = SQL
            .Parameters.Add(Parameter(Cmd, "Create_Update", GetType(Date), 0))
            ' All updated rows get the same local time from one Now call.
            .Parameters("Create_Update").Value = Now
            .Prepare()
            Await .ExecuteNonQueryAsync()
          End With
        End Using
      End Using
    End If
    Return True
  End Function

End Class
