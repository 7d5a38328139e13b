' Provides project-level helpers for path placeholders, preferences, pick lists, column headings,
' table names and the tracking table that stores cached record counts. SetTableHeadings copies
' captions and string length limits from a template table onto a loaded DataTable, collects the
' columns whose existing data is too long, and then raises a single error listing them. TableName
' and TableExists turn a table type into a physical name and then check the database for a table
' or view with that name. The tracking methods read the row keyed by the upper-cased working table
' name. GetTrackingRecordCountAsync recounts the rows and stores the result whenever no usable
' cached count exists.
Imports System.Data.Common

Imports System.Runtime.CompilerServices

Imports CsvHelper
Imports CsvHelper.Configuration

Imports Microsoft.VisualBasic.FileIO

Imports System.IO



Partial Public Class clsProject
    Implements IDisposable

    ''' <summary>
    ''' Converts in both directions: a path that starts with the {MyDocs} token is expanded, and a
    ''' path inside My Documents is shortened to the token. For example, if My Documents is C:\Docs,
    ''' then C:\Docs\a.mdb becomes {MyDocs}\a.mdb, and the reverse also holds. If the special folder
    ''' cannot be found, the path is returned unchanged.
    ''' </summary>
    Public Shared Function ReplaceMyDocs(ByVal Path As String) As String

        Dim MyDocumentsPath As String = Nothing
        Try
            MyDocumentsPath = My.Computer.FileSystem.SpecialDirectories.MyDocuments
        Catch de As DirectoryNotFoundException
            Return Path
        End Try
        ' A null input comes back as an empty string rather than Nothing.
        If String.IsNullOrEmpty(Path) Then
            Return ""
        ElseIf Path.StartsWith("{MyDocs}", StringComparison.OrdinalIgnoreCase) Then
            Return Path.Replace("{MyDocs}", MyDocumentsPath)
        ElseIf Path.StartsWith(MyDocumentsPath, StringComparison.OrdinalIgnoreCase) Then
            Return "{MyDocs}" & Path.Substring(MyDocumentsPath.Length)
        Else
            Return Path
        End If
    End Function

    ''' <summary>
    ''' Pushes this project into clsConnections first. When the settings table check fails, the
    ''' function ends without a Return, so the VB default False is returned.
    ''' </summary>
    Public Function SavePreferences() As Boolean
        clsConnections.SetProjectInfo(Me)

        Dim t As New clsProjectSettings(Me)

        If t.CheckSettingsTable() = True Then

            Return t.SetProjectInfo()
        Else
            t = Nothing
        End If

    End Function
    ''' <summary>
    ''' cbo_text is late-bound and must expose items and text. The items are expected to be strings
    ''' shaped "KEY" or "KEY - description", where the separator uses non-breaking spaces
    ''' (ChrW(160)).
    ''' </summary>
    Public Sub SetPickList(ByRef cbo_text As Object, ByVal KeyValue As String)

        If TypeOf cbo_text Is String Then
            Throw New InvalidCastException("SetPickList cannot be called With String Object")
        End If

        KeyValue = KeyValue.Trim

        ' Selects the first item that equals the trimmed key or begins with the key followed by
        ' the separator. The sub exits as soon as it finds a match.
        For Each s As String In cbo_text.items

            If (s.StartsWith(KeyValue & ChrW(160) & "-" & ChrW(160))) Or (s = KeyValue) Then
                cbo_text.text = s
                Exit Sub
            End If

        Next

        'add it (should never occur, but just in case)
        cbo_text.items.add(KeyValue)
        cbo_text.text = KeyValue
    End Sub
    ''' <summary>
    ''' Always uses the Working template, whatever the table holds. Matching is by substring, so a
    ''' template column "STA" would also match a table column "STATION".
    ''' </summary>
    Public Sub SetTableHeadings(ByRef tbl As DataTable)

        Dim s As String = ""
        Dim ltbl As DataTable = GetTableTemplate(enumTableTypes.Working)
        For Each clTemplate As DataColumn In ltbl.Columns
            For i As Integer = 0 To tbl.Columns.Count - 1

                ' Each template column is applied only to the first table column that matches,
                ' because of the Exit For below.
                If tbl.Columns(i).ColumnName.Contains(clTemplate.ColumnName.ToUpper) Or tbl.Columns(i).ColumnName.Contains(clTemplate.ColumnName) Then
                    tbl.Columns(i).Caption = clTemplate.Caption
                    If tbl.Columns(i).DataType Is GetType(System.String) Then
                        Try
                            ' Setting MaxLength below the length of data already in the column
                            ' throws. The caption and limit are then recorded instead of aborting,
                            ' except on Oracle, where the failure is ignored.
                            tbl.Columns(i).MaxLength = clTemplate.MaxLength

                        Catch ex As Exception
                            If Me.DB.DatabaseType <> clsDB.enumDBType.Oracle Then
                                s &= String.Format(vbCrLf & "{0} ({1})", clTemplate.Caption, clTemplate.MaxLength)
                            End If
                        End Try
                    End If

                    Exit For

                End If
            Next i
        Next

        ' Raises the error only after every template column has been processed, so one message
        ' lists all the offending columns.
        If s <> "" Then
            Throw New ApplicationException(String.Format("One or more entries in the following columns of the table '{0}' were had more than the maximum allowable number of characters" & vbCrLf & "{1}" & vbCrLf & vbCrLf & "Please edit the data to conform to the maximum limits. This may also be related to the use of Preferences | Use Extended Fields.", ltbl.TableName, s))
        End If

        ltbl = Nothing

    End Sub

    ''' <summary>
    ''' Same logic as the DataTable overload, but the table is looked up in the project DataSet by
    ''' name and the template is chosen by GetTableType(TableName).
    ''' </summary>
    Public Sub SetTableHeadings(ByVal TableName As String)

        Dim s As String = ""
        Dim tbl As DataTable = Me.DataSet.Tables(TableName)
        Dim TableTemplate As DataTable = GetTableTemplate(GetTableType(TableName))
        For Each clTemplate As DataColumn In TableTemplate.Columns
            For i As Integer = 0 To tbl.Columns.Count - 1

                If tbl.Columns(i).ColumnName.Contains(clTemplate.ColumnName.ToUpper) Or tbl.Columns(i).ColumnName.Contains(clTemplate.ColumnName) Then
                    tbl.Columns(i).Caption = clTemplate.Caption
                    If tbl.Columns(i).DataType Is GetType(System.String) Then
                        Try
                            tbl.Columns(i).MaxLength = clTemplate.MaxLength

                        Catch ex As Exception
                            If Me.DB.DatabaseType <> clsDB.enumDBType.Oracle Then
                                s &= String.Format("\n{0} ({1})", clTemplate.Caption, clTemplate.MaxLength)
                            End If
                        End Try
                    End If

                    Exit For

                End If
            Next i
        Next

        If s <> "" Then
            Throw New ApplicationException(String.Format("One or more entries in the following columns of the table '{0}' were had more than the maximum allowable number of characters\n{1}\n\nPlease edit the data to conform to the maximum limits.", TableTemplate.TableName, s))
        End If

        TableTemplate = Nothing

    End Sub

    ''' <summary>
    ''' Unlike the other overloads, column names must match exactly, ignoring case.
    ''' </summary>
    Public Sub SetTableHeadings(ByVal TableType As enumTableTypes)


        Dim s As String = ""
        Dim tbl As DataTable = Me.DataSet.Tables(Me.TableName(TableType))
        Dim TableTemplate As DataTable = GetTableTemplate(TableType)
        For Each clTemplate As DataColumn In TableTemplate.Columns
            For i As Integer = 0 To tbl.Columns.Count - 1

                If tbl.Columns(i).ColumnName.Equals(clTemplate.ColumnName.ToUpper, StringComparison.InvariantCultureIgnoreCase) Then

                    tbl.Columns(i).Caption = clTemplate.Caption
                    ' The caption is always copied. MaxLength is applied only to string columns
                    ' and only when ExtendedFieldSize is off, so with extended fields no length
                    ' limit is imposed.
                    If Not ((tbl.Columns(i).DataType Is GetType(System.String)) And (Not Me.ExtendedFieldSize)) Then
                        Exit For
                    End If
                    Try

                        tbl.Columns(i).MaxLength = clTemplate.MaxLength
                        Exit For


                    Catch ex As Exception
                        If Me.DB.DatabaseType <> clsDB.enumDBType.Oracle Then
                            s &= String.Format("\n{0} ({1})", clTemplate.Caption, clTemplate.MaxLength)
                        End If
                    End Try
                    Exit For
                End If

            Next i
        Next

        If s <> "" Then
            Throw New ApplicationException(String.Format("One or more entries in the following columns of the table '{0}' had more than the maximum allowable number of characters:\n{1}\n\nPlease edit the data to conform to the maximum limits.\n\nNote: this warning may also be caused by an incorrect Project setting for Extended Field Sizes.", TableTemplate.TableName, s))
        End If

        TableTemplate = Nothing

    End Sub

    ''' <summary>
    ''' Master and Working tables have no fixed name, so the caller must supply one. Every other
    ''' type resolves its name through TableName(TableType).
    ''' </summary>
    Public Function TableExists(ByVal TableType As enumTableTypes, Optional ByVal TableName As String = "") As Boolean

        Dim fn As String
        Select Case TableType
            Case enumTableTypes.Master, enumTableTypes.Working
                If TableName = "" Then
                    Throw New Exception("The data table name must be specified.")

                End If

                ' An empty result from SQLGetValidTableName means the name cannot be used, so the
                ' method reports that the table does not exist instead of querying the database.
                fn = Me.DB.SQLGetValidTableName(TableName)
                If fn = "" Then
                    Return False
                End If

            Case Else
                fn = Me.TableName(TableType)
        End Select

        ' Counts as present when either a table or a view of that name exists.
        Return Me.DB.TableExists(fn) Or Me.DB.ViewExists(fn)


    End Function

    Public Function TableName(ByVal FullTableName As String) As String

        Return Me.DB.TableName(FullTableName)


    End Function

    ''' <summary>
    ''' Working returns an empty string because working tables have no fixed name. Types not listed
    ''' fall back to the enum member's name, for example enumTableTypes.Tracking gives "Tracking".
    ''' </summary>
    Public Function TableName(ByVal Tabletype As enumTableTypes) As String

        Select Case Tabletype
            Case enumTableTypes.Selected
                Return clsProject.SelectedData
            Case enumTableTypes.Working
                Return ""
            Case enumTableTypes.Master
                Return Me.MasterTableName
            Case Else
                Return Tabletype.ToString
        End Select

    End Function


    Public Async Function UpdateBlobFields(ByVal TableName As String) As Task(Of Boolean)

        ' Schemas older than WRDB_8 have no BLOB columns, so there is nothing to update and the
        ' method reports success.
        If Me.SchemaVersion < enumSchemaVersion.WRDB_8 Then
            Return True
        End If
        ' Makes the pair consistent: if either BLOB or BLOB_TYPE is missing, or the type is blank,
        ' both are set to NULL. TableName is inserted unquoted, so it must be a name the database
        ' accepts as is.
        Const SQLFMT = "UPDATE {0} SET BLOB=NULL,BLOB_TYPE=NULL WHERE BLOB IS NULL OR BLOB_TYPE IS NULL OR TRIM(BLOB_TYPE)=''"
        Dim SQL As String = String.Format(SQLFMT, TableName)
        Await Me.DB.ExecuteNonQueryAsync(SQL)
        Return True

    End Function

    ''' <summary>
    ''' Opens its own connection and hands it to the reader, and both are disposed before the tuple
    ''' is returned.
    ''' </summary>
    Public Async Function GetTrackingRecordAsync(ByVal WorkingTable As String) As Task(Of Tuple(Of Integer, Date))
        Dim i As Integer
        Dim dt As Date
        Using cn As DbConnection = Me.DB.CreateConnection

            cn.Open()
            ' The lookup key is the working table name with brackets removed, upper-cased, and
            ' with single quotes doubled. It is compared against the upper-cased Temp_DB_Name.
            Using dr As DbDataReader = Await Me.DB.ExecuteReaderAsync(String.Format("SELECT Record_Count,Create_Update FROM {0} WHERE ({1}(Temp_DB_Name)='{2}')", Me.FullTableName(enumTableTypes.Tracking), Me.DB.SQLUCase, Me.DB.RemoveBrackets(WorkingTable).ToUpper.Replace("'", "''")), cn)
                If dr IsNot Nothing AndAlso dr.Read() Then
                    i = TestNull(dr.GetValue(0), -1)
                    dt = TestNull(dr.GetValue(1), "1/1/1900")
                Else
                    ' Without a tracking row, the method returns -1 and 1/1/1900 as sentinels.
                    i = -1
                    dt = "1/1/1900"
                End If
            End Using
        End Using
        Return New Tuple(Of Integer, Date)(i, dt)

    End Function

    Public Async Function GetTrackingRecordCountAsync(WorkingTable As String) As Task(Of Integer)

        Dim RecordCount As Integer

        ' Returns -1 when there is no tracking table to consult.
        If Not Await Me.TableExistsAsync(clsProject.enumTableTypes.Tracking, "") Then
            Return -1
        End If
        Const LabelPrefix = "("
        RecordCount = 0
        ' Names starting with "(" skip the cached lookup. RecordCount stays 0 for them, which
        ' forces a live count below.
        If WorkingTable.StartsWith(LabelPrefix) = False Then
            ' -1 is the default passed to TestNull when the stored value is null, and that value
            ' leads to the final Return -1.
            RecordCount = TestNull(Await Me.DB.ExecuteScalarAsync(String.Format("SELECT Record_Count FROM {0} WHERE ({1}(Temp_DB_Name)='{2}')", Me.FullTableName(enumTableTypes.Tracking), Me.DB.SQLUCase, Me.DB.RemoveBrackets(WorkingTable).ToUpper.Replace("'", "''"))), -1)
        End If

        ' A zero count is treated as unknown: the rows are counted directly, the result is written
        ' back to the tracking table, and the fresh count is returned.
        If RecordCount = 0 Then
            RecordCount = Await Me.DB.GetRecordCountAsync(WorkingTable)
            Me.UpdateTrackingRecord(WorkingTable, RecordCount, False, Integer.MinValue)
            Return RecordCount
        ElseIf RecordCount > 0 Then
            Return RecordCount
        End If
        Return -1

    End Function

End Class
