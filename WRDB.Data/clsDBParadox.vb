' Gives the application Paradox tables, stored as .db files in the DataSource folder. Connections
' go through the Jet OLE DB provider, but table lists, columns, record counts, renames and
' existence checks work straight on the files. The shared methods read and write the binary format
' themselves through the modParadox header and record routines. A table is built in two steps:
' CreateParadoxFile writes a header with no records, then ImportFromText opens that file, appends
' rows from tab-delimited text and writes the header back. ExportToText reads any table back out
' to tab-delimited text.
Imports System.Data.Common
Imports System.Data.OleDb
Imports WRDB.Data.modParadox
Imports System.IO
Imports System.IO.Path
Imports System.Threading

''' <summary>
''' Reuses the OLE DB base class and overrides the operations that for Paradox depend on the folder
''' of .db files rather than on SQL.
''' </summary>
Public Class clsDBParadox
    Inherits clsDBOleDB


    Sub New()
        DatabaseType = enumDBType.Paradox
    End Sub
    ''' <summary>
    ''' Returns Nothing when the registry has no Borland Database Engine config file entry, so
    ''' callers must handle a missing connection; otherwise Jet opens the DataSource folder as a
    ''' Paradox 7.x source.
    ''' </summary>
    Public Overrides Function CreateConnection() As DbConnection

        If My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\BORLAND\DATABASE ENGINE", "CONFIGFILE01", "") = "" Then
            'Borland Database Engine not installed
            Return Nothing
        Else
            'Borland Database Engine is installed; use it
            Dim csb As New OleDbConnectionStringBuilder With {.Provider = "Microsoft.Jet.OLEDB.4.0"}
            csb("Extended Properties") = "Paradox 7.x"
            csb.DataSource = DataSource
            Dim ConnectionString As String = csb.ConnectionString
            Return New OleDbConnection(ConnectionString)
        End If


    End Function
    ''' <summary>
    ''' Always returns False and creates nothing, since a Paradox database here is just a folder of
    ''' table files.
    ''' </summary>
    Public Overrides Function CreateDatabase(ByRef DatabaseName As String) As Boolean
        Return False
    End Function
    ''' <summary>
    ''' Each top-level *.db file in DataSource counts as one table, named by Proper; for example
    ''' "WATER_QUAL.DB" is listed as "Water_Qual".
    ''' </summary>
    Public Overrides Function GetTableList() As List(Of String)
        Dim lst As New List(Of String)
        For Each Item In My.Computer.FileSystem.GetFiles(DataSource, FileIO.SearchOption.SearchTopLevelOnly, "*.db")
            lst.Add(Proper(IO.Path.GetFileNameWithoutExtension(Item)))
        Next
        Return lst
    End Function
    ''' <summary>
    ''' Maps each column of dtTemplate to a Paradox field and writes only the header, leaving a
    ''' table with no records; the result is whatever PutHeader returns.
    ''' </summary>
    Public Shared Function CreateParadoxFile(PDoxFileName As String, dtTemplate As DataTable) As Boolean
        Dim Header As New PDoxHeader
        Dim Header2 As New PDoxHeader2
        Dim fs As FileStream = Nothing
        Dim bw As BinaryWriter = Nothing

        Try
            Dim tfld As New List(Of clsParadoxField)
            For Each Fld As DataColumn In dtTemplate.Columns
                Dim pfld As clsParadoxField = Nothing
                With Fld
                    If .DataType Is GetType(String) Then
                        ' MaxLength is -1 unless it was set on the column; unset or past 255 (the
                        ' longest alpha field) it gives 255.
                        pfld = New clsParadoxField(.ColumnName, enumFieldType.pxfAlpha, If(.MaxLength > 0 AndAlso .MaxLength < 255, .MaxLength, 255))
                    ' Every floating or decimal type becomes a Paradox number field, and every
                    ' integer type up to Long becomes a long field, so Long values outside the
                    ' range of that field type are not widened.
                    ElseIf .DataType Is GetType(Double) Or .DataType Is GetType(Single) Or .DataType Is GetType(Decimal) Then
                        pfld = New clsParadoxField(.ColumnName, enumFieldType.pxfNumber, 0)
                    ElseIf .DataType Is GetType(Integer) Or .DataType Is GetType(Long) Or .DataType Is GetType(Short) Or .DataType Is GetType(Byte) Then
                        pfld = New clsParadoxField(.ColumnName, enumFieldType.pxfLong, 0)
                    ElseIf .DataType Is GetType(Boolean) Then
                        pfld = New clsParadoxField(.ColumnName, enumFieldType.pxfLogical, 0)
                    ElseIf .DataType Is GetType(Date) Then
                        pfld = New clsParadoxField(.ColumnName, enumFieldType.pxfTimestamp, 0)
                    Else
                        ' Any other type (a GUID, for example) is kept as its text.
                        pfld = New clsParadoxField(.ColumnName, enumFieldType.pxfAlpha, 255)
                    End If
                    tfld.Add(pfld)
                End With
            Next

            ' The stream below opens with CreateNew, which would throw if the file were still
            ' there, so any older table of that name is removed first.
            modCommon.DeleteFileIfExists(PDoxFileName)

            ' The uppercased file name is handed to the header setup along with the field list
            ' built above.
            InitializeHeader(IO.Path.GetFileName(PDoxFileName.ToUpper), tfld, Header, Header2)

            fs = New IO.FileStream(PDoxFileName, IO.FileMode.CreateNew, IO.FileAccess.Write, IO.FileShare.Write, 1024)
            bw = New BinaryWriter(fs)
            CreateParadoxFile = PutHeader(bw, Header, Header2)

        Catch ex As Exception
            Throw
        Finally
            If bw IsNot Nothing Then bw.Close()
            If fs IsNot Nothing Then
                fs.Close()
                fs.Dispose()
            End If

        End Try
    End Function
    ''' <summary>
    ''' Reads a tab-delimited file whose first line holds column names and appends each following
    ''' line as a record to an existing Paradox table; NumRec returns how many records were written.
    ''' </summary>
    Public Shared Function ImportFromText(PDoxFileName As String, ImportFileName As String, ByRef NumRec As Integer) As Boolean
        Dim fs As FileStream = Nothing
        Dim br As BinaryReader = Nothing
        Dim bw As BinaryWriter = Nothing
        Dim sr As StreamReader = Nothing

        Dim Head As New PDoxHeader
        Dim Head2 As New PDoxHeader2
        Dim i As Integer

        NumRec = 0

        Try
            fs = New FileStream(PDoxFileName, FileMode.Open, FileAccess.ReadWrite, FileShare.Write, 1024)
            br = New BinaryReader(fs)
            bw = New BinaryWriter(fs)
            sr = New StreamReader(ImportFileName)
            If GetHeader(br, Head, Head2) = False Then Return False

            Dim Fields() As String, Actual() As Integer, DataBlock As New PDoxDataBlock, RecNum As Integer, Input() As String
            Fields = sr.ReadLine.Split(vbTab)
            ' Both sides are uppercased so that matching text headings to stored field names
            ' ignores case.
            For i = 0 To Head2.fieldName.Length - 1
                Head2.fieldName(i) = Head2.fieldName(i).ToUpper
            Next
            For i = 0 To Fields.Length - 1
                ' Only the first 25 characters of a heading take part in the match.
                If Fields(i).Length > 25 Then Fields(i) = Fields(i).Substring(0, 25)
                Fields(i) = Fields(i).ToUpper  'had to add this !!!
            Next

            ' Actual(i) holds the index of the Paradox field for text column i, or -1 when no
            ' field has that name; headings "STATION", "XYZ", "DATE" against fields STATION, DATE,
            ' VALUE give {0, -1, 1}.
            ReDim Actual(Fields.Length - 1)
            For i = 0 To Actual.Length - 1
                Actual(i) = Array.IndexOf(Head2.fieldName, Fields(i))
            Next

            RecNum = 0
            ReDim Input(Head2.fieldName.Length - 1)

            NumRec = 0

            Do While sr.Peek >= 0
                ' Clearing the array keeps values from the previous line from leaking into fields
                ' the current line leaves out; those fields stay Nothing.
                Array.Clear(Input, 0, Input.Length)
                Fields = sr.ReadLine.Split(vbTab)
                For i = 0 To Fields.Length - 1
                    ' Values past the last heading, and values under an unmatched heading, are
                    ' dropped.
                    If i <= Actual.Length - 1 AndAlso Actual(i) <> -1 Then
                        Input(Actual(i)) = Fields(i)
                    End If
                Next

                ' A False from PutNextRecord ends the import early, yet the method still returns
                ' True, with NumRec counting only the records written before it.
                If PutNextRecord(bw, Head, Head2, DataBlock, RecNum, Input) = False Then Exit Do
                NumRec += 1
            Loop

            ' A non-empty DataBlock is a partly filled block still in memory; it is written as the
            ' next block after the current count and flagged as the last one.
            If DataBlock.fileData IsNot Nothing Then
                WriteBlock(bw, Head, DataBlock, Head.fileBlocks + 1, True)
            End If
            ' The header is rewritten after the data so that any changes the record writes made to
            ' Head are stored in the file.
            PutHeader(bw, Head, Head2)

            Return True

        Catch ex As Exception
            ' Any failure, even one in the text file, is reported as a corrupted Paradox import.
            Throw New DbSqlExceptionPDox($"Unable to import to Paradox file ({ImportFileName}); the file may be corrupted.", ex)

        Finally
            If sr IsNot Nothing Then
                sr.Close()
                sr.Dispose()
                br.Close()
                bw.Close()
                fs.Close()
                fs.Dispose()
            End If
            Head = Nothing
            Head2 = Nothing
        End Try

    End Function
    ''' <summary>
    ''' When ExportFileName is empty a temporary file is used, and its name is passed back to the
    ''' caller through the ByRef argument.
    ''' </summary>
    Public Shared Function ExportToText(PDoxFileName As String, ByRef ExportFileName As String) As Boolean
        Dim fs As FileStream = Nothing
        Dim br As BinaryReader = Nothing
        Dim sw As StreamWriter = Nothing

        Dim Head As New PDoxHeader
        Dim Head2 As New PDoxHeader2

        Try
            If Not My.Computer.FileSystem.FileExists(PDoxFileName) Then
                Throw New IO.FileNotFoundException("File Not found", PDoxFileName)
            End If

            fs = New FileStream(PDoxFileName, FileMode.Open, FileAccess.Read, FileShare.Read, 1024)
            br = New BinaryReader(fs)
            If ExportFileName = "" Then
                ExportFileName = My.Computer.FileSystem.GetTempFileName
            End If
            sw = New StreamWriter(ExportFileName, False)

            If GetHeader(br, Head, Head2) = False Then Return False

            ' The first output line lists the field names from the header, separated by tabs.
            For i As Integer = 0 To Head.numFields - 1
                If i > 0 Then sw.Write(vbTab)
                sw.Write(Head2.fieldName(i))
            Next
            sw.WriteLine()

            Dim DataBlock As New PDoxDataBlock, RecIndex As Integer, RecNum As Integer
            ' A table with no data blocks produces only the heading line; otherwise each
            ' GetNextRecord call leaves the current record's values in mItems.
            Do While Head.fileBlocks > 0 AndAlso GetNextRecord(br, Head, Head2, DataBlock, RecIndex)
                For i As Integer = 0 To mItems.Count - 1
                    If i > 0 Then sw.Write(vbTab)
                    ' Dates are written as month/day/year and 24-hour time, so 3:05 PM on 7 March
                    ' 2021 becomes "03/07/2021 15:05"; booleans become 1 or 0.
                    If TypeOf mItems(i) Is Date Then
                        sw.Write($"{mItems(i):MM/dd/yyyy HH:mm}")
                    ElseIf TypeOf mItems(i) Is Boolean Then
                        sw.Write(IIf(mItems(i), "1", "0"))
                    Else
                        sw.Write(mItems(i))
                    End If
                Next
                sw.WriteLine()
                RecNum += 1
            Loop
            Return True

        Catch ex As Exception
            Throw New ApplicationException($"Unable to export from Paradox file ({PDoxFileName}); the file may be corrupted.", ex)

        Finally
            If sw IsNot Nothing Then
                sw.Close()
                sw.Dispose()
                br.Close()
                fs.Close()
                fs.Dispose()
            End If

            Head = Nothing
            Head2 = Nothing

        End Try

    End Function
    ''' <summary>
    ''' Reads only the header of &lt;DataSource&gt;\&lt;table&gt;.db and returns the field names in
    ''' upper case, or Nothing when the header cannot be read.
    ''' </summary>
    Public Overrides Function GetColumnList(TableName As String) As List(Of String)
        Dim Header As New PDoxHeader
        Dim Header2 As New PDoxHeader2
        Dim PDOX As String = DataSource & "\" & RemoveBrackets(TableName) & ".db"
        Dim lst As New List(Of String)

        Try


            If Not My.Computer.FileSystem.FileExists(PDOX) Then
                Throw New FileNotFoundException("File not found", PDOX)
            End If
            Using fs As New FileStream(PDOX, FileMode.Open, FileAccess.Read, FileShare.Read, 1024)
                Using br As New BinaryReader(fs)
                    If Not GetHeader(br, Header, Header2) Then Return Nothing

                    For i As Integer = 0 To Header.numFields - 1
                        lst.Add(Header2.fieldName(i).ToUpper)
                    Next
                    Return lst
                End Using
            End Using

        Catch ex As Exception
            Throw New ApplicationException($"Unable to open Paradox file ({PDOX}); the file may be in use by another application or is corrupted.", ex)

        End Try

    End Function

    ''' <summary>
    ''' Lowercases the text, then capitalizes the first character and every character that follows a
    ''' space, |, \, ;, _ or (; "MY_TABLE(A)" becomes "My_Table(A)".
    ''' </summary>
    Public Function Proper(s As String) As String
        Dim str() As Char = s.ToLower.ToCharArray
        For c As Integer = 0 To str.Length - 1
            If (c = 0 OrElse " |\;_(".Contains(str(c - 1))) Then
                str(c) = Char.ToUpper(str(c))
            End If
        Next
        Return New String(str)
    End Function
    ''' <summary>
    ''' Counts records from the .db file itself on a thread-pool thread, adding a trailing backslash
    ''' to the folder when it lacks one.
    ''' </summary>
    Public Overrides Async Function GetRecordCountAsync(TableName As String, CommandTimeout As Integer, Optional ct As CancellationToken = Nothing) As Task(Of Integer)
        Dim Folder As String = DataSource
        If Not Folder.EndsWith("\") Then Folder &= "\"
        Dim cnt As Integer = Await Task.Run(Function() As Integer
                                                Return NumRecords($"{Folder}{RemoveBrackets(TableName)}.db")
                                            End Function)
        Return cnt

    End Function
    ''' <summary>
    ''' A table exists exactly when its .db file is present in DataSource.
    ''' </summary>
    Public Overrides Async Function TableExistsAsync(TableName As String) As Task(Of Boolean)
        Dim ret As Boolean = Await Task.Run(Function() As Boolean
                                                Return My.Computer.FileSystem.FileExists($"{DataSource}\{RemoveBrackets(TableName)}.db")
                                            End Function)
        Return ret

    End Function
    ''' <summary>
    ''' Renames every file whose base name is the old table name, whatever its extension, and
    ''' returns False without changes if the old table is missing or the new name is already taken.
    ''' </summary>
    Public Overrides Async Function RenameTableAsync(OldName As String, NewName As String) As Task(Of Boolean)
        Dim ret As Boolean = Await Task.Run(Async Function() As Task(Of Boolean)
            If Not (Await TableExistsAsync(OldName)) OrElse (Await TableExistsAsync(NewName)) Then Return False
            For Each i As String In My.Computer.FileSystem.GetFiles(DataSource, FileIO.SearchOption.SearchTopLevelOnly, $"{RemoveBrackets(OldName)}.*")
                ' The path is uppercased before the old name is swapped for the new one, and only
                ' the file name is kept because RenameFile takes just a name; "C:\DATA\Sites.px"
                ' renamed to "Stations" becomes "Stations.PX".
                Dim newfile As String = GetFileName(i.ToUpper.Replace(RemoveBrackets(OldName.ToUpper), RemoveBrackets(NewName)))
                My.Computer.FileSystem.RenameFile(i, newfile)
            Next
            Return True
        End Function)
        Return ret

    End Function
    ''' <summary>
    ''' Runs Pdxrbld.exe from the folder of this assembly, so the process-wide current directory is
    ''' changed first to let the relative name resolve.
    ''' </summary>
    Public Overrides Async Function RepairDatabaseAsync(prog As IProgress(Of clsProgress), ct As CancellationToken, Optional Interactive As Boolean = False) As Task(Of Boolean)
        Dim ret As Boolean = Await Task.Run(Function() As Boolean
                                                Environment.CurrentDirectory = GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly.Location)
                                                Dim sProg As String = "Pdxrbld.exe"

                                                If Not My.Computer.FileSystem.FileExists(sProg) Then
                                                    Throw New ApplicationException($"The required utility could Not be found: {sProg}")
                                                End If


                                                ' Interactive mode only launches the utility and
                                                ' does not wait; otherwise it runs hidden against
                                                ' the short path of DataSource and waits with no
                                                ' time limit.
                                                If Interactive Then
                                                    Shell(sProg, AppWinStyle.NormalFocus, False, -1)
                                                Else
                                                    Shell($"{sProg} /F{GetShortName(DataSource)} -R1 -L+ -Q+", AppWinStyle.NormalNoFocus, True, -1)
                                                End If
                                                Return True
                                            End Function)
        Return ret

    End Function
    ''' <summary>
    ''' Moves the folder scan of GetTableList onto a thread-pool thread.
    ''' </summary>
    Public Overrides Async Function GetTableListAsync() As Task(Of List(Of String))
        Dim ret = Await Task.Run(Function() As List(Of String)
                                     Return GetTableList()
                                 End Function)
        Return ret

    End Function
End Class
