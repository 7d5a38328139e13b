Imports System.Data.Common
Imports System.Diagnostics.CodeAnalysis
Imports WRDB.Utility
Partial Public Class clsProject

    Public Async Function ExportTableAsync(ByVal TableName As String, ByVal ExportFileName As String, ByVal SQLString As String,
                                           prog As IProgress(Of clsProgress), ct As Threading.CancellationToken,
                                           Optional UseCurrentCulture As Boolean = False) As Task(Of Boolean)
        Return Await DB.ExportTableAsync(TableName, ExportFileName, SQLString, prog, ct, UseCurrentCulture)

    End Function

    Public Overridable Async Function FillPickListAsync(ByVal List_ComboBox As Object, ByVal DataTablename As String,
                                          ByVal SupportTableName As String, ByVal KeyFieldName As String,
                                          ByVal DescriptionFieldName As String, Optional ByVal AdditionalItem As String = "", Optional ByVal DefaultKey As String = Nothing,
                                          Optional ByVal WhereClause As String = "", Optional ByVal AllowNull As Boolean = False) As Task(Of Boolean)
        'This function populates a picklist with keys from a database table and adds a description field from a support table
        'DataTableName is the table which contains the records
        'SupportTableName is the table which contains the Descriptions
        'KeyFieldName is the common field between the two
        'DescriptionFieldName is the field from the Support Table that contains the unique values
        'AdditionalItem is just a text field that can be added to the PickList_ComboBox
        Dim result As String = ""
        Dim DropDownMenu As New List(Of String)
        Dim PickList_ComboBox As List(Of String) = DropDownMenu

        If AdditionalItem <> "" Then PickList_ComboBox.Add(AdditionalItem)

        If AllowNull Then
            PickList_ComboBox.Add("<Null>" & NBSP & "-" & NBSP & "Null Value/Empty Field")
        End If

        'This block of code needs to get the descriptions for all items in the table
        Dim AllDescriptions As New Dictionary(Of String, String)
        Dim DescriptionSQL As String = ""

        If DescriptionFieldName <> "" Then
            DescriptionSQL = "SELECT DISTINCT " & KeyFieldName & ", " & DescriptionFieldName & " " & "FROM " & FullTableName(SupportTableName) & " ORDER BY " & KeyFieldName
        Else
            DescriptionSQL = "SELECT DISTINCT " & KeyFieldName & ", NULL FROM " & FullTableName(SupportTableName) & " ORDER BY " & KeyFieldName
        End If

        For Each Record In Await DB.GetRecordListAsync(DescriptionSQL)
            If Not AllDescriptions.ContainsKey(CStr(Record(0))) Then AllDescriptions.Add(CStr(Record(0)), CStr(TestNull(Record(1), "")))
            If AllDescriptions.Count > 2000 Then
                AllDescriptions.Add("Too many items...", "")
                Exit For
            End If
        Next

        If DataTablename = "" Or DataTablename.Equals(SupportTableName, StringComparison.OrdinalIgnoreCase) Then
            'Data Table Name is empty or the same as the support table, just add all descriptions

            If AllDescriptions.Count <> 0 Then
                For Each Pair In AllDescriptions
                    Dim value As String
                    If Pair.Value <> "" Then
                        value = Pair.Key & NBSP & "-" & NBSP & Pair.Value
                    Else
                        value = Pair.Key
                    End If
                    PickList_ComboBox.Add(value)
                    If DefaultKey IsNot Nothing AndAlso Pair.Key.Equals(DefaultKey, StringComparison.OrdinalIgnoreCase) Then
                        result = value
                    End If
                Next
            End If

        Else
            'Data Table Name is different from the support table, only add descriptions that exist in the table
            If LastPickList Is Nothing OrElse KeyFieldName <> LastKeyFieldName OrElse DataTablename <> LastDataTableName OrElse WhereClause <> LastWhereClause Then
                LastPickList = New List(Of String)
                For Each Record In Await DB.GetRecordListAsync("SELECT DISTINCT Dta." & KeyFieldName & " FROM " & FullTableName(DataTablename) & " Dta " & WhereClause & " " & "ORDER BY " & KeyFieldName)
                    If Not IsNothing(Record(0)) And Not IsDBNull(Record(0)) Then
                        If CType(Record(0), String).Trim <> "" Then
                            Dim theKey As String = CType(Record(0), String)
                            Dim Value As String = ""

                            If Not AllDescriptions.TryGetValue(theKey, Value) Then
                                Value = "(Not Found)"
                            End If

                            Dim item As String = theKey & NBSP & "-" & NBSP & Value
                            LastPickList.Add(item)
                            If LastPickList.Count > 2000 Then
                                LastPickList.Add("Too many items...")
                                Exit For
                            End If
                            If DefaultKey IsNot Nothing AndAlso theKey.Equals(DefaultKey, StringComparison.OrdinalIgnoreCase) Then
                                result = item
                            End If
                        End If
                    End If
                Next
                LastKeyFieldName = KeyFieldName
                LastDataTableName = DataTablename
                LastWhereClause = WhereClause
            ElseIf DefaultKey IsNot Nothing Then
                result = LastPickList.FindLast(Function(item) item.StartsWith(DefaultKey & NBSP & "-" & NBSP, StringComparison.OrdinalIgnoreCase))
            End If
            PickList_ComboBox.AddRange(LastPickList)
        End If

        PickList_ComboBox = Nothing
        If TypeOf List_ComboBox Is List(Of String) Then
            CType(List_ComboBox, List(Of String)).AddRange(DropDownMenu)
        Else
            With CType(List_ComboBox, ComboBox)
                .Items.Clear()
                .Items.AddRange(DropDownMenu.ToArray)
                If DefaultKey Is Nothing Then
                    .SelectedIndex = CType(IIf(.Items.Count = 0, -1, 0), Integer)
                Else
                    If result = "" Then
                        If Not DropDownMenu.Contains(DefaultKey) Then
                            .Items.Add(DefaultKey)
                        End If
                        .Text = DefaultKey
                    Else
                        .Text = result
                    End If
                End If
            End With
        End If
        Return True
    End Function

    Public Async Function FillPickListValidationAsync(ByVal List_ComboBox As Object, ByVal ValidationKey As String,
                                                      Optional ByVal AdditionalItem As String = "", Optional ByVal DefaultKey As String = Nothing,
                                                      Optional ByVal DataTableName As String = "",
                                                      Optional ByVal AllowNull As Boolean = False) As Task(Of Boolean)
        Dim PickListString As String = ""
        Dim DropDownMenu As New List(Of String)
        Dim PickList_ComboBox As List(Of String) = DropDownMenu
        PickList_ComboBox.Clear()
        If AdditionalItem <> "" Then PickList_ComboBox.Add(AdditionalItem)

        If AllowNull Then
            PickList_ComboBox.Add("<Null>" & NBSP & "-" & NBSP & "Null Value/Empty Field")
        End If

        Using DbCon As DbConnection = DB.CreateConnection()
            DbCon.Open()
            Using dbReader As DbDataReader = Await DB.ExecuteReaderAsync("SELECT DISTINCT Valid_Value,Description FROM " & FullTableName(enumTableTypes.Validation) & " WHERE Field_Name='" & ValidationKey.ToUpper.Replace("'", "''") & "' " &
                           IIf(DataTableName = "", "", "AND Valid_Value IN (SELECT DISTINCT " & ValidationKey & " FROM " & FullTableName(DataTableName) & ")") &
                           " ORDER BY Valid_Value", DbCon)
                While dbReader IsNot Nothing AndAlso dbReader.Read()
                    If Not dbReader.IsDBNull(0) Then
                        PickList_ComboBox.Add(dbReader.GetString(0) & NBSP & "-" & NBSP & TestNull(dbReader.GetValue(1), ""))
                        If DefaultKey IsNot Nothing AndAlso dbReader.GetString(0).Equals(DefaultKey, StringComparison.OrdinalIgnoreCase) Then PickListString = PickList_ComboBox.Last
                    End If
                End While
            End Using
        End Using
        PickList_ComboBox = Nothing
        If TypeOf List_ComboBox Is List(Of String) Then

            CType(List_ComboBox, List(Of String)).AddRange(DropDownMenu)
        Else
            With CType(List_ComboBox, ComboBox)
                .Items.Clear()
                .Items.AddRange(DropDownMenu.ToArray)
                If DefaultKey Is Nothing Then
                    .SelectedIndex = CType(IIf(.Items.Count = 0, -1, 0), Integer)
                Else
                    If PickListString = "" Then
                        If Not DropDownMenu.Contains(DefaultKey) Then
                            .Items.Add(DefaultKey)
                        End If
                        .Text = DefaultKey
                    Else
                        .Text = PickListString
                    End If
                End If
            End With
        End If
        Return True
    End Function


    Public Overridable Async Function GetRecordCountAsync(ByVal TableName As String, Optional OwnerName As String = "",
                                                     Optional ct As Threading.CancellationToken = Nothing) As Task(Of Integer)
        'With this function, there is the potential for error if the user does not have
        ' permissions to view the table.  Ex: If the user is using an OPERATIONS schema, then they are excluded
        ' from seeing the PLANNING_TASKS table.  If we try to run this function for that table, it will fail
        Dim strCommand As String = ""
        If OwnerName = "" Then
            strCommand = ""
        Else
            strCommand = "WHERE "
        End If
        If OwnerName <> "" Then
            strCommand = strCommand & "(Owner = '" & OwnerName.Replace("'", "''") & "' OR Owner IS NULL)"
        End If
        Try
            Dim ret = Await DB.ExecuteScalarAsync("SELECT COUNT(*) FROM " & FullTableName(TableName) & " Dta " & strCommand, ct)
            Return CInt(ret)
        Catch ex As DbException
            Return -1
        End Try
    End Function

    Public Async Function GetRecordCountBlobAsync(ByVal TableName As String, Optional OwnerName As String = "") As Task(Of Integer)
        'With this function, there is the potential for error if the user does not have
        ' permissions to view the table.  Ex: If the user is using an OPERATIONS schema, then they are excluded
        ' from seeing the PLANNING_TASKS table.  If we try to run this function for that table, it will fail
        Dim strCommand As String
        If SchemaVersion <> enumSchemaVersion.WRDB_8 Then
            Return 0
        Else
            strCommand = "WHERE Dta.Blob_Type IS NOT NULL"
            If OwnerName <> "" Then
                strCommand = strCommand & " AND (Owner = '" & OwnerName.Replace("'", "''") & "' OR Owner IS NULL)"
            End If
        End If

        Try
            Using DbCon As DbConnection = DB.CreateConnection()
                DbCon.Open()
                Dim ret = Await DB.ExecuteScalarAsync("SELECT COUNT(*) FROM " & FullTableName(TableName) & " Dta " & strCommand, DbCon)
                Return CInt(ret)
            End Using
        Catch ex As DbException
            Return -1
        End Try
    End Function

End Class
