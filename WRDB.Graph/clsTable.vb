' Holds one data table opened in the graph window and turns its source into lookup dictionaries of
' parameter codes and stations. Each Create method finds the file through FindFile, searching from
' the group file's folder. It then sets the data source, table file, table type and project name,
' fills PCodeSupport and StationSupport from the source, and sets TableIsValid. BMD and BMD2
' readers are open only while the dictionaries are filled, and a Finally block closes them.
' Database and text files instead get a temporary WRDB project whose table must have the five
' import columns. Failures are shown in a dialog and return False rather than raising.
Imports WRDB.Controls

Partial Public Class clsTable
    Implements IDisposable

#Region "Support Fields"

    ''' <summary>
    ''' Keyed by station ID, holding the branch, river mile and label each Create method builds. The
    ''' Create methods add to this and PCodeSupport without creating them, so both dictionaries must
    ''' exist before any Create call. Only the first entry for a key is kept; later duplicates are
    ''' skipped.
    ''' </summary>
    Friend StationSupport As Dictionary(Of String, structStationSupport)
    Friend PCodeSupport As Dictionary(Of String, structPCodeSupport)
    ''' <summary>
    ''' Set to True only as the last step of a successful Create method; a failed call leaves it
    ''' unchanged.
    ''' </summary>
    Friend TableIsValid As Boolean
    Private _BranchName As List(Of String)
    Private _DataSource As String
    Private WithEvents _dsBMD As WRDB.Data.clsBMD
    Private WithEvents _dsBMD2 As BMD2Net.clsBMD2

#End Region

#Region "Public Properties"

    ''' <summary>
    ''' The setter also passes the value on to dsBMD when that reader exists, so changing it after a
    ''' BMD table is created reaches the reader too.
    ''' </summary>
    Friend Property KeepFileOpen() As Boolean
        Get
            Return _KeepFileOpen
        End Get
        Set(ByVal Value As Boolean)
            _KeepFileOpen = Value
            If dsBMD IsNot Nothing Then
                dsBMD.KeepFileOpen = _KeepFileOpen
            End If
        End Set
    End Property
    Private _KeepFileOpen As Boolean
    Private _dsData As WRDB.Data.clsData
    Private _ProjectName As String
    Private _TableFile As String
    ''' <summary>
    ''' Holds the bracketed folder table name, the database table name, or the data file name,
    ''' depending on which Create method ran.
    ''' </summary>
    Private _TableName As Object
    Private _TableType As enumTableType
    Private _WRDBProject As WRDB.Data.clsProject
    Private _IsConvertedDB As Boolean

    Public Property IsConvertedDB As Boolean
        Get
            Return _IsConvertedDB
        End Get
        Set(ByVal Value As Boolean)
            _IsConvertedDB = Value
        End Set
    End Property

    ''' <summary>
    ''' True for both BMD formats, so callers can treat them alike.
    ''' </summary>
    Public Function IsBMD() As Boolean
        Return TableType = enumTableType.BMD OrElse TableType = enumTableType.BMD2
    End Function

    Public ReadOnly Property OriginalDBName() As String
        Get
            ' Swaps only the upper-case ".TXT" for ".DB", because String.Replace is
            ' case-sensitive; "SITE.TXT" becomes "SITE.DB" under DataSourceDB, but "site.txt" is
            ' left as it is.
            Return IO.Path.Combine(DataSourceDB, TableFile.Replace(".TXT", ".DB"))
        End Get
    End Property

    Private Property DataSourceDB() As Object
        Get
            Return _DataSourceDB
        End Get
        Set(ByVal Value As Object)
            _DataSourceDB = Value
        End Set
    End Property
    Private _DataSourceDB As Object

    Friend Property Calibration() As clsCalibration
        Get
            Return _Calibration
        End Get
        Set(ByVal Value As clsCalibration)
            _Calibration = Value
        End Set
    End Property
    Private _Calibration As clsCalibration

    Private WithEvents _ExternalData As WRDB.Controls.clsExternalData

    Friend Property ExternalData() As WRDB.Controls.clsExternalData
        Get
            Return _ExternalData
        End Get
        Set(ByVal Value As WRDB.Controls.clsExternalData)
            _ExternalData = Value
        End Set
    End Property
    ''' <summary>
    ''' A Value of -1 means there is only text to show, so no progress bar values are passed;
    ''' otherwise the value and maximum drive the bar without a cancel option.
    ''' </summary>
    Private Sub _ExternalData_Progress(ByRef DB As WRDB.Data.clsDB, ByVal Value As Integer, ByVal MaxValue As Integer, ByVal ProgressText As String, ByVal CanCancel As Boolean) Handles _ExternalData.Progress
        If Value = -1 Then
            GraphForm.WriteProgress(ProgressText)
        Else
            GraphForm.WriteProgress(ProgressText, Value, MaxValue, False)
        End If
    End Sub

    Friend Property Criteria() As WRDB.Data.clsCriteria
        Get
            Return _Criteria
        End Get
        Set(ByVal Value As WRDB.Data.clsCriteria)
            _Criteria = Value
        End Set
    End Property
    Private _Criteria As WRDB.Data.clsCriteria

    Friend Property NumNonCalc() As Integer
        Get
            Return _NumNonCalc
        End Get
        Set(ByVal Value As Integer)
            _NumNonCalc = Value
        End Set
    End Property
    Private _NumNonCalc As Integer

    Friend Property NumNonDetect() As Integer
        Get
            Return _NumNonDetect
        End Get
        Set(ByVal Value As Integer)
            _NumNonDetect = Value
        End Set
    End Property
    Private _NumNonDetect As Integer

    Friend Property NumExceed() As Integer
        Get
            Return _NumExceed
        End Get
        Set(ByVal Value As Integer)
            _NumExceed = Value
        End Set
    End Property
    Private _NumExceed As Integer

#End Region

    Friend SqlString As Object
    Friend ResultCheckSum As Double

    ''' <summary>
    ''' Its folder is the base that the Create methods pass to FindFile; when it is empty, no base
    ''' folder is given.
    ''' </summary>
    Private _GroupFileName As String

#Region "Creators"

    Private _ExpertMode As Boolean

    ''' <summary>
    ''' Returns False when the file can't be found or read, and True once the PCode and station
    ''' dictionaries hold the file's variables and segments.
    ''' </summary>
    Public Function CreateBMDTable(ByVal BMDFile As String, Optional ByVal RelativePath As String = "") As Boolean
        Try
            ' Try to find the file
            Dim Path As String = ""
            ' The group file's folder lets a stored relative path be resolved against where the
            ' group file lives.
            If _GroupFileName <> "" Then Path = IO.Path.GetDirectoryName(_GroupFileName)
            BMDFile = FindFile(BMDFile, Path, RelativePath)
            ' Nothing has been changed yet, so a file that can't be found leaves the table as it
            ' was.
            If BMDFile = "" Then Return False

            ' Create BMD table
            _DataSource = BMDFile
            _TableFile = IO.Path.GetFileName(_DataSource)
            _TableType = enumTableType.BMD
            ' Prefixing the full path gives each BMD file its own project name.
            _ProjectName = String.Format("BMD_{0}", _DataSource)

            ' Now open the file and fill in supporting information
            Try
                _dsBMD = New WRDB.Data.clsBMD
                ' A read failure is wrapped with a plain message about a possibly corrupt file;
                ' the outer Catch shows it and returns False.
                _dsBMD.Initialize(_DataSource, False, 1970, False, 0, 0, 0)
            Catch ex As Exception
                Throw New ApplicationException("Error occurred while trying to read BMD file; the file may be corrupt.", ex)
            End Try

            For i As enumBMDField = enumBMDField.BranchNum To enumBMDField.RiverMile
                Dim k As Integer = BMDFieldIndex(i)
            Next i

            With _dsBMD
                .BypassBoundsChecking = True

                ' Store PCode data
                For i As Integer = 0 To .NumVars - 1
                    ' Variables flagged by IsReservedField are not offered as parameters; every
                    ' other variable name becomes a PCode key with the file's units and an empty
                    ' name.
                    If Not IsReservedField(.VarName(i)) Then
                        Dim p As New structPCodeSupport
                        p.Name = ""
                        p.Units = _dsBMD.VarUnits(i)
                        Dim pcode As String = .VarName(i)
                        If Not PCodeSupport.ContainsKey(pcode) Then PCodeSupport.Add(pcode, p)
                    End If
                Next i

                ' Store segment (xs) data
                For i As Integer = 0 To .NumSegments - 1
                    Dim xs As New structStationSupport
                    xs.StationID = .SegmentName(i)
                    ' A lookup of -1 means the file has no such variable, which gives BranchID
                    ' "-1" and a NaN river mile. Other code can read the same -1 in BMDFieldIndex
                    ' to tell that the field is absent.
                    BMDFieldIndex(enumBMDField.BranchNum) = .VarIndex(BMDFieldName(enumBMDField.BranchNum))
                    BMDFieldIndex(enumBMDField.RiverMile) = .VarIndex(BMDFieldName(enumBMDField.RiverMile))
                    If BMDFieldIndex(enumBMDField.BranchNum) = -1 Then
                        xs.BranchID = (-1).ToString
                    Else
                        xs.BranchID = .Conc(BMDFieldIndex(enumBMDField.BranchNum), i, 0)
                    End If
                    If BMDFieldIndex(enumBMDField.RiverMile) = -1 Then
                        xs.RiverMile = Double.NaN
                    Else
                        xs.RiverMile = .Conc(BMDFieldIndex(enumBMDField.RiverMile), i, 0)
                    End If
                    ' The label is the 1-based segment number plus the river mile to two decimals
                    ' when one exists; for example, the third segment at mile 12.5 gives "Nd=3;
                    ' RM=12.50".
                    xs.Name = String.Format("Nd={0}", i + 1)
                    If Not Double.IsNaN(xs.RiverMile) Then
                        xs.Name &= String.Format("; RM={0:N2}", xs.RiverMile)
                    End If
                    If Not StationSupport.ContainsKey(xs.StationID) Then
                        StationSupport.Add(xs.StationID, xs)
                    End If
                Next i

                .InRam = True
            End With
            TableIsValid = True
            Return True

        Catch ex As Exception
            frmError.ErrorMsg("", ex, Nothing)
            Return False
        Finally
            ' Runs on success and on failure, so the file is closed on return; from then on the
            ' table's information lives in the dictionaries.
            If _dsBMD IsNot Nothing Then
                _dsBMD.Close()
            End If
        End Try
    End Function

    ''' <summary>
    ''' Reads the same kind of information as CreateBMDTable, but branch and river mile come from
    ''' each segment's metadata rather than from variables.
    ''' </summary>
    Public Function CreateBMD2Table(ByVal BMDFile As String, Optional ByVal RelativePath As String = "") As Boolean
        Try
            ' Try to find the file
            Dim Path As String = ""
            If _GroupFileName <> "" Then Path = IO.Path.GetDirectoryName(_GroupFileName)
            BMDFile = FindFile(BMDFile, Path, RelativePath)
            If BMDFile = "" Then Return False

            ' Create BMD table
            _DataSource = BMDFile
            _TableFile = IO.Path.GetFileName(_DataSource)
            _TableType = enumTableType.BMD2
            _ProjectName = String.Format("BMD2_{0}", _DataSource)

            ' Read BMD2 file to get PCode and xs information
            _dsBMD2 = New BMD2Net.clsBMD2(_DataSource, False)
            With _dsBMD2
                ' Store PCode data
                For i As Integer = 0 To .NumVariables - 1
                    If Not IsReservedField(.VariableName(i)) Then
                        Dim pcode As New structPCodeSupport
                        pcode.Name = ""
                        pcode.Units = _dsBMD2.VariableUnits(i)
                        Dim name As String = .VariableName(i)
                        If Not PCodeSupport.ContainsKey(name) Then PCodeSupport.Add(name, pcode)
                    End If
                Next i

                For i As Integer = 0 To .NumSegments - 1
                    Dim xs As New structStationSupport
                    ' Station IDs are trimmed here, so lookups must use the trimmed form.
                    xs.StationID = .SegmentName(i).Trim()
                    BMDFieldIndex(enumBMDField.BranchNum) = -1
                    xs.BranchID = ""
                    ' A non-empty BRANCHNAME wins; otherwise BRANCH is used even if empty; if
                    ' neither key exists, the branch is "-1". BMDFieldIndex is set to 0 or -1 only
                    ' to record whether a branch was found.
                    If dsBMD2.SegmentMetaData(i).TryGetValue("BRANCHNAME", xs.BranchID) AndAlso xs.BranchID <> "" Then
                        xs.BranchID = xs.BranchID.Trim()
                        BMDFieldIndex(enumBMDField.BranchNum) = 0
                    ElseIf dsBMD2.SegmentMetaData(i).TryGetValue("BRANCH", xs.BranchID) Then
                        xs.BranchID = xs.BranchID.Trim()
                        BMDFieldIndex(enumBMDField.BranchNum) = 0
                    Else
                        xs.BranchID = (-1).ToString
                    End If
                    BMDFieldIndex(enumBMDField.RiverMile) = -1
                    Dim vRM As String = ""
                    ' The river mile is used only if the trimmed metadata value is numeric; for
                    ' example, " 4.25 " gives 4.25. Anything else gives NaN and marks the field as
                    ' absent.
                    If dsBMD2.SegmentMetaData(i).TryGetValue(BMD2FieldName(enumBMDField.RiverMile), vRM) AndAlso IsNumeric(vRM.Trim) Then
                        xs.RiverMile = Val(vRM.Trim)
                        BMDFieldIndex(enumBMDField.RiverMile) = 0
                    Else
                        xs.RiverMile = Double.NaN
                    End If
                    ' Unlike BMD tables, the label has no river mile part.
                    xs.Name = String.Format("Nd={0}", i + 1)
                    If Not StationSupport.ContainsKey(xs.StationID) Then StationSupport.Add(xs.StationID, xs)
                Next i
            End With
            TableIsValid = True
            Return True
        Catch ex As Exception
            frmError.ErrorMsg("", ex, Nothing)
            Return False
        Finally
            If _dsBMD2 IsNot Nothing Then
                _dsBMD2.Close()
            End If
        End Try
    End Function

    ''' <summary>
    ''' DataSource and TableFileName are ByRef, so the caller gets back the folder and file name
    ''' that were actually found.
    ''' </summary>
    Public Function CreateDatabaseFileTable(ByRef DataSource As String, ByRef TableFileName As String, Optional ByVal RelativePath As String = "") As Boolean
        Dim NT2K As Boolean = False
        Try
            ' Try to find the file
            Dim Path As String = ""
            If _GroupFileName <> "" Then Path = IO.Path.GetDirectoryName(_GroupFileName)
            Dim File As String = IO.Path.GetExtension(DataSource)
            ' Single-file databases are located directly. For any other type, DataSource is a
            ' folder, and the joined path is found and then split back; for example, "Data" and
            ' "obs.csv" come back as the found folder and "obs.csv".
            Select Case File.ToUpper
                Case ".MDB", ".SDB", ".XLSX", ".XLSM", ".FDB", ".SDF"
                    DataSource = FindFile(DataSource, Path, RelativePath)
                    If DataSource = "" Then Return False
                Case Else
                    Dim f As String = FindFile(IO.Path.Combine(DataSource, TableFileName), Path, RelativePath)
                    If f = "" Then Return False
                    DataSource = IO.Path.GetDirectoryName(f)
                    TableFileName = IO.Path.GetFileName(f)
            End Select

            ' Create database file table
            _TableFile = TableFileName
            _DataSource = DataSource
            File = IO.Path.GetExtension(DataSource).ToUpper
            ' The table file's extension decides the type when it has one; otherwise the data
            ' source's own extension is used.
            If TableFileName.Contains(".") Then File = IO.Path.GetExtension(TableFileName).ToUpper
            Dim DBType As WRDB.Data.clsDB.enumDBType
            Select Case File
                Case ".DBF"
                    If NT2K And Environment.Is64BitOperatingSystem Then
                        ' 64-bit Windows detected; access driver not supported!
                        WRDB.Data.modCommon.WarningMsg("You are running a 64-bit version of Windows and will not be able to open this file type; import the file to your WRDB project first.", "", Nothing, False, "WRDB Warning")
                        Return False
                    End If
                    ' Folder databases need a trailing backslash on the folder path.
                    If Not _DataSource.EndsWith("\") Then _DataSource &= "\"
                    _TableType = enumTableType.Folder
                    ' dBase tables are named by the bracketed file name without its extension, so
                    ' "obs.dbf" becomes "[obs]".
                    _TableName = "[" & IO.Path.GetFileNameWithoutExtension(_TableFile) & "]"

                    ' *** Folder DB

                    DBType = WRDB.Data.clsDB.enumDBType.DBase
                Case ".TXT", ".CSV"
                    If Not _DataSource.EndsWith("\") Then _DataSource &= "\"
                    _TableType = enumTableType.Folder
                    ' Text tables keep their extension, with "." changed to "#", so "obs.csv"
                    ' becomes "[obs#csv]".
                    _TableName = "[" & _TableFile.Replace(".", "#") & "]"

                    ' *** Folder DB

                    Select Case File
                        Case ".TXT" : DBType = WRDB.Data.clsDB.enumDBType.Text
                        Case ".CSV" : DBType = WRDB.Data.clsDB.enumDBType.CSV
                    End Select
                Case ".MDB", ".XLSX", ".XLSM", ".SDB", ".FDB", ".SDF"
                    _TableType = enumTableType.DatabaseFile
                    _TableName = _TableFile

                    ' *** Database file DB

                    Select Case File
                        Case ".MDB" : DBType = WRDB.Data.clsDB.enumDBType.Access
                        Case ".XLSX", ".XLSM" : DBType = WRDB.Data.clsDB.enumDBType.Excel
                        Case ".SDB" : DBType = WRDB.Data.clsDB.enumDBType.SQLite
                        Case ".FDB" : DBType = WRDB.Data.clsDB.enumDBType.Firebird_Embedded
                    End Select
            End Select
            _ProjectName = String.Format("OTHER_{0}", _DataSource)
            _WRDBProject = New WRDB.Data.clsProject(_ProjectName, True)
            Try
                ' When the temporary project can't be created, this method returns False without a
                ' message of its own.
                If _WRDBProject.CreateTempProject(DBType, _DataSource) Then
                    If _TableName <> "" Then
                        Dim Fields As List(Of String) = _WRDBProject.DB.GetColumnList(_TableName)
                        ' All five import columns must be present. List.Contains compares the
                        ' names exactly as GetColumnList returns them, including case.
                        If Not Fields.Contains("STATION_ID") OrElse Not Fields.Contains("PCODE") OrElse Not Fields.Contains("RESULT") OrElse Not Fields.Contains("RCODE") OrElse Not Fields.Contains("DATE_TIME") Then
                            Dim Temp As String = ""
                            ' Joins the found names with commas, such as "A, B, C", so the warning
                            ' can list them.
                            For Each f As String In Fields
                                Temp &= IIf(Temp = "", "", ", ") & f
                            Next f
                            WRDB.Data.modCommon.WarningMsg(String.Format("The selected table is not a compatible import table; it must contain the following fields: Station_ID, PCode, Result, RCode, and Date_Time. Here are the field names that were found:\n\n{0}", Temp), "", Nothing, False, "WRDB Warning")
                            Return False
                        End If
                    End If
                    TableIsValid = True
                    Return True
                Else
                    Return False
                End If
            Catch ex As Exception
                ' Any exception while creating or reading the project is treated as a missing data
                ' provider library. If the user answers OK, the WRDB web site is opened.
                If WRDB.Data.modCommon.WarningMsg(String.Format("Unable to load and/or initialize the appropriate WRDB data provider library for {0}; you must install WRDB and run it at least once so that the proper data provider libraries can be found.\n\nThe detailed error message was:\n\n{1}\n\nDo you want to browse to the WRDB web site now?", DBType.ToString, ex.Message), "", Nothing, False, "WRDB Warning") = DialogResult.OK Then WRDB.Data.modCommon.StartProcess("http://www.dataproducts.example", Nothing)
                Return False
            End Try
        Catch ex As Exception
            ' Catches failures from finding the file and setting up the table, outside the
            ' provider step.
            frmError.ErrorMsg("", ex, Nothing)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Each field name is read as "PCODE Name (Units)", and the file's station IDs become stations
    ''' with no branch or river mile.
    ''' </summary>
    Public Function CreateWRDBDataTable(ByVal DataFile As String, Optional ByVal RelativePath As String = "") As Boolean
        Try
            ' Try to find the file
            Dim Path As String = ""
            If _GroupFileName <> "" Then Path = IO.Path.GetDirectoryName(_GroupFileName)
            DataFile = FindFile(DataFile, Path, RelativePath)
            If DataFile = "" Then Return False

            ' Create WRDB data table
            _DataSource = DataFile
            TableFile = IO.Path.GetFileName(DataFile)
            _TableName = IO.Path.GetFileName(DataFile)
            _TableType = enumTableType.WRDBData
            _ProjectName = "DATA_" & _DataSource
            ' Instantiate returning Nothing ends with False, before any dictionary entry is added.
            _dsData = WRDB.Data.clsData.Instantiate(DataFile)
            If _dsData Is Nothing Then Return False
            With _dsData

                ' Store PCode data
                For Each f As String In .FieldNames
                    Dim p As New structPCodeSupport
                    ' The first space ends the code, and the last "(" starts the units. For
                    ' example, "DO Dissolved Oxygen (mg/L)" gives code "DO", name "Dissolved
                    ' Oxygen" and units "mg/L"; a field with no space is taken whole as the code.
                    Dim i As Integer = f.IndexOf(" ")
                    Dim j As Integer = f.LastIndexOf("(")
                    Dim pcode As String = ""
                    If i <> -1 Then
                        pcode = f.Substring(0, i).Trim
                        If j <> -1 Then
                            p.Name = f.Substring(i, j - i).Trim
                            p.Units = f.Substring(j + 1).Replace(")", "").Trim
                        Else
                            p.Name = f.Substring(i).Trim
                            p.Units = ""
                        End If
                    Else
                        pcode = f.Trim
                        p.Name = ""
                        p.Units = ""
                    End If
                    If Not PCodeSupport.ContainsKey(pcode) Then PCodeSupport.Add(pcode, p)
                Next f

                ' Store the station IDs
                For Each StationID As String In .StationIDs
                    Dim xs As New structStationSupport
                    xs.StationID = StationID
                    ' These files carry no branch or river mile, so the same "-1" and NaN markers
                    ' as for an absent BMD field are used.
                    xs.BranchID = (-1).ToString
                    xs.RiverMile = Double.NaN
                    xs.Name = ""
                    If Not StationSupport.ContainsKey(xs.StationID) Then StationSupport.Add(xs.StationID, xs)
                Next StationID
            End With
            TableIsValid = True
            Return True
        Catch ex As Exception
            frmError.ErrorMsg("", ex, Nothing)
            Return False
        End Try
    End Function

#End Region

    ''' <summary>
    ''' These arrays are indexed by enumBMDField, and the Create methods write to them without
    ''' allocating them. A BMDFieldIndex entry of -1 means the field is absent from the current
    ''' file.
    ''' </summary>
    Friend BMDFieldName() As String
    Friend BMD2FieldName() As String
    Friend BMDFieldIndex() As Integer

#Region "IDisposable Support"

    Private disposedValue As Boolean ' To detect redundant calls

#End Region

End Class
