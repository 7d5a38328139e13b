' Supplies the ODBC and OLE DB versions of clsDB, each building its own provider's connections,
' commands, data adapters, command builders and typed parameters for the shared base class to use.
' The OLE DB classes share one abstract parent, and each concrete class differs only in the
' connection string it builds for dBase, Excel, tab-delimited text or CSV sources. The text and
' CSV classes also read a file's header line and write a matching section into schema.ini in the
' same folder before the ACE text driver reads the file. DbSqlException builds readable error text
' by putting a timeout warning first and adding the SQL that failed.
Imports System.Data.Common
Imports System.Data.OleDb
Imports System.Data.Odbc
Imports System.Data.Sql
Imports System.Data.SqlClient
Imports System.IO
Imports System.Threading
Imports CsvHelper
Imports CsvHelper.Configuration
Imports Microsoft.VisualBasic.FileIO
Imports Microsoft.Win32
Imports Ookii.Dialogs.WinForms

Partial Public MustInherit Class clsDB
    Implements IDisposable


    Public Enum enumSQLType
        Scalar
        Reader
        NonQuery
    End Enum

    Public Enum enumDateFormat
        MMDDYYYY
        MM01YYYY
        YYYYMM
    End Enum

#Region "Database Providers"


#End Region

End Class

''' <summary>
''' Builds its message from up to three parts: a timeout warning when any exception in the chain
''' looks like a timeout, the caller's message, and the formatted SQL text.
''' </summary>
Public Class DbSqlException
    Inherits Exception

    'Overload for cases where we just have a simple error but no SQL string
    Public Sub New()
        MyBase.New()
    End Sub
    Public Sub New(ErrorMsg As String)
        MyBase.New(ErrorMsg)
    End Sub

    ''' <summary>
    ''' The timeout warning goes before ErrorMsg, and ex is kept as the InnerException so the full
    ''' chain is still there.
    ''' </summary>
    Public Sub New(ErrorMsg As String, ByRef ex As Exception)
        MyBase.New(TimeoutMsg(ex) + ErrorMsg, ex)
    End Sub
    ''' <summary>
    ''' No inner exception is kept here, and so no timeout check is made; the SQL follows the
    ''' message after two blank lines.
    ''' </summary>
    Public Sub New(ErrorMsg As String, SQLString As String)
        MyBase.New($"{ErrorMsg}{vbCrLf}{vbCrLf}The SQL string was:{vbCrLf}{vbCrLf}{FormatSQL(SQLString, True)}")
    End Sub

    ''' <summary>
    ''' When SQLString is empty, IIf yields "", so both the SQL text and the detailed inner message
    ''' are left out, and only the warning and ErrorMsg remain.
    ''' </summary>
    Public Sub New(ErrorMsg As String, SQLString As String, ByRef ex As Exception)
        MyBase.New($"{TimeoutMsg(ex) + ErrorMsg}{vbCrLf}{vbCrLf}" &
                    IIf(SQLString = "", "", $"The SQL string was:{vbCrLf}{vbCrLf}{FormatSQL(SQLString, True)}{vbCrLf}{vbCrLf}" +
                  $"The detailed error was:{vbCrLf}{vbCrLf}{ex.Message}"),
                  ex)
    End Sub

    ''' <summary>
    ''' Walks from ex inward through InnerException and returns at the first message that contains
    ''' "timeout", "timed out" or the Oracle code, matching in any case because the text is lowered
    ''' first. For example, an outer "Query failed" wrapping an inner "Operation timed out" gives
    ''' the warning. The warning ends with two line breaks so callers can put it straight in front
    ''' of their own text; with no match the result is "".
    ''' </summary>
    Public Shared Function TimeoutMsg(ex As Exception) As String
        Do
            Dim msg As String = ex.Message.ToLower
            If msg.Contains("timeout") OrElse msg.Contains("timed out") OrElse msg.Contains("ora-01013") Then             'ora error number for oracle timeout
                Return $"Warning! A database timeout error occurred. You can increase the command timeout setting under Project Preferences to allow longer queries to execute without error. In addition, consider adding indices to your data tables to speed up queries.{vbCrLf}{vbCrLf}"
            End If
            ex = ex.InnerException
        Loop While ex IsNot Nothing
        Return ""
    End Function

End Class

'Class for making DB connections
Public Class clsDBOdbc
    Inherits clsDB

    ''' <summary>
    ''' Makes a fresh ODBC instance and has CloneSelf copy this object's settings into it, so the
    ''' copy keeps the same provider type.
    ''' </summary>
    Public Overrides Function Clone() As clsDB
        Dim newVersion As clsDB = New clsDBOdbc
        CloneSelf(newVersion)
        Return newVersion
    End Function
    Public Overloads Overrides Function CreateCommand(SqlString As String, Connection As DbConnection) As DbCommand
        Return New OdbcCommand(SqlString, Connection)
    End Function
    Public Overrides Function CreateCommandBuilder(da As DbDataAdapter) As DbCommandBuilder
        Return New OdbcCommandBuilder(da)
    End Function
    Public Overloads Overrides Function CreateDataAdapter(SqlString As String, Connection As DbConnection) As DbDataAdapter
        Return New OdbcDataAdapter(SqlString, Connection)
    End Function
    Public Overloads Overrides Function CreateDataAdapter(Command As DbCommand) As DbDataAdapter
        Return New OdbcDataAdapter(Command)
    End Function
    ''' <summary>
    ''' Maps the CLR type to an OdbcType for String, Date, Double, Int32, Boolean and Int16; any
    ''' other type throws. The parameter comes back with its Value set to DBNull and is not added to
    ''' Command.Parameters, so the caller must add it and set its value.
    ''' </summary>
    Public Overrides Function Parameter(ByRef Command As DbCommand, ParameterName As String, DataType As Type, Optional Size As Integer = 0) As DbParameter
        Dim dt As OdbcType
        If DataType Is GetType(String) Then
            dt = OdbcType.VarChar
        ElseIf DataType Is GetType(Date) Then
            dt = OdbcType.DateTime
        ElseIf DataType Is GetType(Double) Then
            dt = OdbcType.Double
        ElseIf DataType Is GetType(Int32) Then
            dt = OdbcType.Int
        ElseIf DataType Is GetType(Boolean) Then
            dt = OdbcType.Bit
        ElseIf DataType Is GetType(Int16) Then
            dt = OdbcType.SmallInt
        Else
            Throw New ApplicationException("Invalid type passed to Parameter.")
        End If

        Dim dp As OdbcParameter
        If Size > 0 Then
            ' DirectCast needs Command to be an OdbcCommand here; any other provider's command
            ' throws InvalidCastException. When Size is 0 the command is never touched.
            dp = DirectCast(Command.CreateParameter, OdbcParameter)
            With dp
                .ParameterName = ParameterName
                .OdbcType = dt
                If Size > 0 Then .Size = Size
                .Value = DBNull.Value
            End With
        Else
            dp = New OdbcParameter(ParameterName, dt)
        End If

        dp.Value = DBNull.Value
        Return dp
    End Function

    Public Overrides Function CreateConnection() As DbConnection
        ' DataSource goes in as a DSN name, not a file path, so it must name a configured ODBC
        ' data source.
        Return New OdbcConnection((New OdbcConnectionStringBuilder With {.Dsn = DataSource}).ConnectionString)
    End Function

End Class

''' <summary>
''' Holds everything the OLE DB providers share; each subclass only says how to build its connection
''' string.
''' </summary>
Public MustInherit Class clsDBOleDB
    Inherits clsDB

    Public Overrides Function Clone() As clsDB
        ' Activator creates the runtime subclass (Excel, Text, Csv and so on), so a clone keeps
        ' its concrete type; each subclass needs a public parameterless constructor for this to
        ' work.
        Dim newVersion As clsDB = CType(Activator.CreateInstance(Me.GetType), clsDB)
        CloneSelf(newVersion)
        Return newVersion
    End Function
    Public Overloads Overrides Function CreateCommand(SqlString As String, Connection As DbConnection) As DbCommand
        Return New OleDbCommand(SqlString, Connection)
    End Function
    Public Overrides Function CreateCommandBuilder(da As DbDataAdapter) As DbCommandBuilder
        Return New OleDbCommandBuilder(da)
    End Function
    Public Overloads Overrides Function CreateDataAdapter(SqlString As String, Connection As DbConnection) As DbDataAdapter
        Return New OleDbDataAdapter(SqlString, Connection)
    End Function
    Public Overloads Overrides Function CreateDataAdapter(Command As DbCommand) As DbDataAdapter
        Return New OleDbDataAdapter(Command)
    End Function
    ''' <summary>
    ''' Uses the same type table as the ODBC version, but maps Date to OleDbType.Date and Boolean to
    ''' OleDbType.Boolean.
    ''' </summary>
    Public Overrides Function Parameter(ByRef Command As DbCommand, ParameterName As String, DataType As Type, Optional Size As Integer = 0) As DbParameter
        Dim dt As OleDbType
        If DataType Is GetType(String) Then
            dt = OleDbType.VarChar
        ElseIf DataType Is GetType(Date) Then
            dt = OleDbType.Date
        ElseIf DataType Is GetType(Double) Then
            dt = OleDbType.Double
        ElseIf DataType Is GetType(Int32) Then
            dt = OleDbType.Integer
        ElseIf DataType Is GetType(Boolean) Then
            dt = OleDbType.Boolean
        ElseIf DataType Is GetType(Int16) Then
            dt = OleDbType.SmallInt
        Else
            Throw New ApplicationException("Invalid type passed to Parameter.")
        End If

        Dim dp As OleDbParameter
        If Size > 0 Then
            ' The cast needs an OleDbCommand; it is only reached when Size is greater than zero.
            dp = DirectCast(Command.CreateParameter, OleDbParameter)
            With dp
                .ParameterName = ParameterName
                .OleDbType = dt
                If Size > 0 Then .Size = Size
                .Value = DBNull.Value
            End With
        Else
            dp = New OleDbParameter(ParameterName, dt)
        End If

        dp.Value = DBNull.Value
        Return dp
    End Function

End Class

Public Class clsDBDBase
    Inherits clsDBOleDB

    ''' <summary>
    ''' Opens dBase tables through the ACE provider, passing DataSource through unchanged.
    ''' </summary>
    Public Overrides Function CreateConnection() As DbConnection
        Dim builder As New OleDbConnectionStringBuilder()
        builder.Provider = "Microsoft.ACE.OLEDB.12.0"
        builder.Item("Extended Properties") = "DBase IV"
        builder.DataSource = DataSource
        Return New OleDbConnection(builder.ConnectionString)
    End Function
End Class

Public Class clsDBExcel
    Inherits clsDBOleDB

    ''' <summary>
    ''' Picks the driver by file extension: a name ending in ".xls" in any case, such as
    ''' "Sites.XLS", uses Jet 4.0 with Excel 8.0, and every other name is treated as .xlsx under
    ''' ACE. HDR=Yes makes the first sheet row supply the column names.
    ''' </summary>
    Public Overrides Function CreateConnection() As DbConnection
        Dim builder As New OleDbConnectionStringBuilder()
        If DataSource.EndsWith(".xls", StringComparison.OrdinalIgnoreCase) Then
            builder.Provider = "Microsoft.Jet.OLEDB.4.0"
            builder.Item("Extended Properties") = "Excel 8.0;HDR=Yes"
        Else
            ' .xlsx files
            builder.Provider = "Microsoft.ACE.OLEDB.12.0"
            builder.Item("Extended Properties") = "Excel 12.0 Xml;HDR=Yes"
        End If
        builder.DataSource = DataSource
        Dim ConnectionString As String = builder.ConnectionString
        Return New OleDbConnection(ConnectionString)

    End Function

    ''' <summary>
    ''' Returns False straight away for a missing workbook, so no connection is tried against a file
    ''' that isn't there.
    ''' </summary>
    Overrides Function TableExists(TableName As String) As Boolean
        If Not My.Computer.FileSystem.FileExists(DataSource) Then Return False
        Return MyBase.TableExists(TableName)
    End Function

    Overrides Function GetTableList() As List(Of String)
        Dim TableList As List(Of String) = MyBase.GetTableList
        For i As Integer = TableList.Count - 1 To 0 Step -1
        Next
        Return TableList
    End Function

    Public Overrides Function GetReservedWords() As List(Of String)
        Return New List(Of String)                                                      'jet doesn't restrict field name with spaces so don't return them here
    End Function

    ''' <summary>
    ''' Async form of the same check; keep the two in step.
    ''' </summary>
    Overrides Async Function TableExistsAsync(TableName As String) As Task(Of Boolean)
        If Not My.Computer.FileSystem.FileExists(DataSource) Then Return False
        Return Await MyBase.TableExistsAsync(TableName)
    End Function

    Overrides Async Function GetTableListAsync() As Task(Of List(Of String))
        Dim TableList As List(Of String) = Await MyBase.GetTableListAsync
        For i As Integer = TableList.Count - 1 To 0 Step -1
        Next
        Return TableList
    End Function

End Class

Public Class clsDBText
    Inherits clsDBOleDB

    ''' <summary>
    ''' Uses the ACE text driver with a header row. DataSource is a folder: GetColumnList joins it
    ''' to the file name with "\".
    ''' </summary>
    Public Overrides Function CreateConnection() As DbConnection
        Dim builder As New OleDbConnectionStringBuilder()
        builder.Provider = "Microsoft.ACE.OLEDB.12.0"
        builder.Item("Extended Properties") = "Text;HDR=YES;FMT=Delimited"
        builder.DataSource = DataSource
        Return New OleDbConnection(builder.ConnectionString)
    End Function

    ''' <summary>
    ''' Turns a table name into a file name by changing "#" to "." and removing brackets, then adds
    ''' ".txt" if it is missing: "[Sites#txt]" and "Sites" both become "Sites.txt". The header line
    ''' sets the column list and is also written to schema.ini, where the text driver looks for the
    ''' delimiter and column types.
    ''' </summary>
    Overrides Function GetColumnList(TableName As String) As List(Of String)
        Dim FileName As String = TableName.Replace("#", ".").Replace("[", "").Replace("]", "")
        If Not FileName.EndsWith(".txt", StringComparison.InvariantCultureIgnoreCase) Then
            FileName &= ".txt"
        End If

        ' StreamReader throws if the file is not in the DataSource folder.
        Using sr As New StreamReader(DataSource & "\" & FileName)

            Dim ColList As New List(Of String)

            ' An empty file returns an empty list and leaves schema.ini unchanged.
            If Not sr.EndOfStream Then

                ' Names are split on tabs and made upper case, so both the returned list and the
                ' schema.ini entries are upper case.
                ColList.AddRange(sr.ReadLine.ToUpper.Split(vbTab))
                Dim ini As New clsIniFile(DataSource & "\schema.ini", True)
                ini.SetKeyText(FileName, "Format", "TabDelimited", "alwayscreate")
                ini.SetKeyText(FileName, "ColNameHeader", "True", "alwayscreate")

                ' Col keys start at 1: header "SITE<tab>DATE_TIME" gives Col1 "SITE Text" and Col2
                ' "DATE_TIME Date".
                For i As Integer = 0 To ColList.Count - 1
                    Dim DataType As String = "Text"
                    If ColList(i).ToUpper.Contains("DATE") Then
                        DataType = "Date"                                                                                       'this isn't reliable, but no other way to catch it
                    End If
                    ini.SetKeyText(FileName, "Col" & i + 1, ColList(i) & " " & DataType, "alwayscreate")
                Next
                ' The file is written once, after every key for this section has been set.
                ini.Save("")

            End If

            Return ColList
        End Using
    End Function

    ''' <summary>
    ''' Async copy of GetColumnList; any change to one should be made to the other.
    ''' </summary>
    Overrides Async Function GetColumnListAsync(TableName As String) As Task(Of List(Of String))
        Dim FileName As String = TableName.Replace("#", ".").Replace("[", "").Replace("]", "")
        If Not FileName.EndsWith(".txt", StringComparison.InvariantCultureIgnoreCase) Then
            FileName &= ".txt"
        End If

        Using sr As New StreamReader(DataSource & "\" & FileName)

            Dim ColList As New List(Of String)

            If Not sr.EndOfStream Then
                Dim firstLine = Await sr.ReadLineAsync()
                ColList.AddRange(firstLine.ToUpper.Split(vbTab))

                Dim ini As New clsIniFile(DataSource & "\schema.ini", True)
                ini.SetKeyText(FileName, "Format", "TabDelimited", "alwayscreate")
                ini.SetKeyText(FileName, "ColNameHeader", "True", "alwayscreate")

                For i As Integer = 0 To ColList.Count - 1
                    Dim DataType As String = "Text"
                    If ColList(i).ToUpper.Contains("DATE") Then
                        DataType = "Date"                                                                                       'this isn't reliable, but no other way to catch it
                    End If
                    ini.SetKeyText(FileName, "Col" & i + 1, ColList(i) & " " & DataType, "alwayscreate")
                Next
                ini.Save("")

            End If

            Return ColList
        End Using
    End Function

End Class

Public Class clsDBCsv
    Inherits clsDBOleDB

    Public Overrides Function CreateConnection() As DbConnection
        Dim builder As New OleDbConnectionStringBuilder()
        builder.Provider = "Microsoft.ACE.OLEDB.12.0"
        builder.Item("Extended Properties") = "Text;HDR=YES;FMT=Delimited"
        builder.DataSource = DataSource
        Return New OleDbConnection(builder.ConnectionString)
    End Function

    'Async open file read
    Overrides Async Function GetColumnListAsync(TableName As String) As Task(Of List(Of String))
        ' Unlike the text class, no extension is added here, so the table name must already carry
        ' one, as in "Data#csv" for "Data.csv".
        Dim FileName As String = TableName.Replace("#", ".").Replace("[", "").Replace("]", "")
        Using SR As New StreamReader(DataSource & "\" & FileName)
            Dim ColList As New List(Of String)
            Dim cols As String = Await SR.ReadLineAsync
            ' ReadLineAsync returns Nothing at end of stream, so an empty file returns an empty
            ' list and schema.ini is not touched.
            If cols IsNot Nothing Then                                       'Header row
                ' Splits on plain commas and upper-cases the names; the section is marked
                ' CSVDelimited to match.
                ColList.AddRange(cols.ToUpper.Split(","))
                Dim ini As New clsIniFile(DataSource & "\schema.ini", True)
                ini.SetKeyText(FileName, "Format", "CSVDelimited", "alwayscreate")
                ini.SetKeyText(FileName, "ColNameHeader", "True", "alwayscreate")

                ' Same typing rule as the text class: a name containing "DATE" becomes a Date
                ' column, and every other name becomes Text.
                For i As Integer = 0 To ColList.Count - 1
                    Dim DataType As String = "Text"
                    If ColList(i).ToUpper.Contains("DATE") Then
                        DataType = "Date"                                                       'this isn't reliable, but no other way to catch it
                    End If
                    ini.SetKeyText(FileName, "Col" & i + 1, ColList(i) & " " & DataType, "alwayscreate")
                Next
                ini.Save("")
            End If

            Return ColList
        End Using
    End Function

End Class

#Region "Oracle Wrapper"
#End Region
