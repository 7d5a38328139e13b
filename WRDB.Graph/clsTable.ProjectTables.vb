' Sets up a table from one of four sources (a WRDB5 project named in its ini file, a WRDB6
' project, a database given directly, or a calibration) and fills the PCodeSupport and
' StationSupport lookup dictionaries that other members use for names, units, criteria and river
' miles. The database-backed Create functions share one path: record the source and table type,
' get a clsProject whose DB is not Nothing, call GetSupportRecords, then set TableIsValid.
' CreateCalibrationTable does not touch the database and builds both dictionaries from the
' calibration tree instead. AxisLabel reads PCodeSupport, so a label only shows a name and units
' once a Create function has filled it.
Imports WRDB.Data
Imports WRDB.Controls
Imports System.Data.Common

Partial Public Class clsTable
    Implements IDisposable

#Region " Variables and Properties "

    'Support Tables

#End Region

    ''' <summary>
    ''' Reads the PCodes and Stations tables through one open connection. A dictionary is cleared
    ''' only when its table exists, so a missing table leaves the earlier entries in place. Any
    ''' exception is reported in the error form and not rethrown, so the Create callers still go on
    ''' to set TableIsValid.
    ''' </summary>
    Private Sub GetSupportRecords(ByVal WRDBProject As clsProject)
        Try
            Using Conn As DbConnection = WRDBProject.DB.CreateConnection
                Conn.Open()
                If WRDBProject.DB.TableViewExists("PCodes") Then
                    PCodeSupport.Clear()
                    Dim newPCode As New structPCodeSupport
                    Dim PCode As String
                    Using Reader As DbDataReader = WRDBProject.DB.ExecuteReader($"SELECT DISTINCT PCode,Anal_Name,Units,Det_Limit,Min_Criteria,Max_Criteria FROM {WRDBProject.FullTableName(clsProject.enumTableTypes.PCodes)}", Conn)
                        Do While Reader IsNot Nothing AndAlso Reader.Read
                            PCode = ""
                            PCode = TestNull(Reader.GetValue(0), "")
                            newPCode.Name = TestNull(Reader.GetValue(1), "")
                            newPCode.Units = TestNull(Reader.GetValue(2), "")
                            ' Null limits fall back to values that never bound a result: an
                            ' infinite-like detection limit and the widest min and max criteria.
                            newPCode.DetectionLimit = TestNull(Reader.GetValue(3), Double.MaxValue)
                            newPCode.MinCriteria = TestNull(Reader.GetValue(4), Double.MinValue)
                            newPCode.MaxCriteria = TestNull(Reader.GetValue(5), Double.MaxValue)
                            ' Rows with a blank PCode are skipped. A PCode can appear twice
                            ' (possible because DISTINCT spans all six columns), and only the
                            ' first row for each PCode is kept.
                            If PCode <> "" AndAlso Not PCodeSupport.ContainsKey(PCode) Then PCodeSupport.Add(PCode, newPCode)
                        Loop
                    End Using
                End If
                If WRDBProject.DB.TableViewExists("Stations") Then
                    StationSupport.Clear()
                    Dim newStationID As New structStationSupport
                    ' ORDER BY Station_ID makes the first-kept row for a duplicated ID
                    ' predictable. DISTINCT covers all four columns, so one ID can still appear on
                    ' several rows.
                    Dim Reader As DbDataReader = WRDBProject.DB.ExecuteReader($"SELECT DISTINCT Station_ID,Station_Name,Branch_ID,River_Mile FROM {WRDBProject.FullTableName(clsProject.enumTableTypes.Stations)} ORDER BY Station_ID", Conn)
                    Using Reader
                        Do While Reader IsNot Nothing AndAlso Reader.Read
                            ' Rows with a null Station_ID are skipped because the ID is the
                            ' dictionary key.
                            If Reader.IsDBNull(0) Then Continue Do
                            newStationID.StationID = Reader.GetString(0)
                            newStationID.Name = TestNull(Reader.GetValue(1), "")
                            newStationID.BranchID = TestNull(Reader.GetValue(2), "")
                            ' NaN marks an unknown river mile so that it cannot pass for a real
                            ' position such as 0.
                            newStationID.RiverMile = TestNull(Reader.GetValue(3), Double.NaN)
                            If Not StationSupport.ContainsKey(newStationID.StationID) Then StationSupport.Add(newStationID.StationID, newStationID)
                        Loop
                    End Using
                End If
            End Using
        Catch ex As Exception
            frmError.ErrorMsg("", ex, Nothing)
        End Try
    End Sub


#Region " Public Functions "

    Public Function CreateWRDBTable(ByVal WRDBProjectName As String, ByVal WRDBTableType As enumTableType) As Boolean
        ' The type and data source are stored before any check, so they stay changed even when the
        ' function returns False.
        _TableType = WRDBTableType
        _DataSource = WRDBProjectName
        Select Case WRDBTableType
            Case enumTableType.WRDB5
                _ProjectName = WRDBProjectName
                'Need to create a temporary project using specified project name
                _WRDBProject = New clsProject(_ProjectName, True)
                Dim IniFile As New clsWRDB5IniFile
                ' If the ini file does not exist, no connection settings are read, and the DB
                ' check below decides the result.
                If My.Computer.FileSystem.FileExists(IniFile.FileName) Then
                    If Not IniFile.GetProjectNames.Contains(_ProjectName) Then Return False
                    IniFile.SetProjectName(_ProjectName)
                    Dim sDBType As String = IniFile.GetKey(clsWRDB5IniFile.enumSection.Project, clsWRDB5IniFile.enumKey.DatabaseType, "")
                    ' An empty or unknown provider name makes this function return False.
                    Dim DBType As clsDB.enumDBType
                    If Not [Enum].TryParse(sDBType, DBType) Then Return False
                    Dim ServerName As String = clsProject.ReplaceMyDocs(IniFile.GetKey(clsWRDB5IniFile.enumSection.Project, clsWRDB5IniFile.enumKey.DataSource, ""))
                    Dim DatabaseName As String = IniFile.GetKey(clsWRDB5IniFile.enumSection.Project, clsWRDB5IniFile.enumKey.DatabaseName, "")
                    If Not _WRDBProject.CreateTempProject(DBType, ServerName, DatabaseName) Then Return False
                End If
                IniFile = Nothing
            Case enumTableType.WRDB6
                _ProjectName = WRDBProjectName
                'Check if WRDB6 Project exists
                If Not clsConnections.ProjectExists(_ProjectName) Then Return False
                _WRDBProject = New clsProject(_ProjectName, False)
        End Select
        ' Every branch ends here: support records are loaded only when the project has a database
        ' object.
        If _WRDBProject.DB Is Nothing Then Return False

        GetSupportRecords(_WRDBProject)
        TableIsValid = True
        Return True
    End Function

    Public Function CreateWRDB6Table(ByVal WRDBProject As clsProject) As Boolean
        ' The project name serves as both data source and project name, so Equals compares tables
        ' of one project by TableName.
        _DataSource = WRDBProject.Name
        _ProjectName = WRDBProject.Name
        _WRDBProject = WRDBProject
        If _WRDBProject.DB Is Nothing Then Return False
        _TableType = enumTableType.WRDB6

        GetSupportRecords(_WRDBProject)
        TableIsValid = True
        Return True
    End Function

    Public Function CreateDatabaseTable(ByVal ProviderType As clsDB.enumDBType, ByVal ServerName As String, ByVal DatabaseName As String, ByVal TableName As String) As Boolean
        ' The temporary project name joins the three parts with underscores, e.g. server "srv",
        ' database "WQ" and table "Results" give "srv_WQ_Results".
        _WRDBProject = New clsProject($"{ServerName}_{DatabaseName}_{TableName}", True)
        _WRDBProject.CreateTempProject(ProviderType, ServerName, DatabaseName)

        ' Success is judged only by whether DB was created. The Boolean from CreateTempProject is
        ' not checked.
        If _WRDBProject.DB Is Nothing Then Return False
        _TableType = enumTableType.Database

        GetSupportRecords(_WRDBProject)
        TableIsValid = True
        Return True
    End Function

    Public Function CreateCalibrationTable(ByVal Calib As clsCalibration) As Boolean
        Try
            ' The table keeps a clone, so later changes to the caller's calibration do not reach
            ' it.
            _Calibration = Calib.Clone
            _TableName = Calib.Name
            _TableType = enumTableType.Calibration
            With Calibration
                'Load Station and PCode Support
                For Each branch In .dictBranches.Values
                    For Each station In branch.dictStations.Values
                        For Each Param In station.dictParameters.Values
                            For Each MS As String In Param.lstStationsMeas
                                Dim newStationID As New structStationSupport
                                If .tblMeasured.StationSupport.ContainsKey(MS) Then
                                    newStationID = .tblMeasured.StationSupport(MS)
                                Else
                                    newStationID.StationID = station.Name
                                    newStationID.Name = station.Name
                                    newStationID.RiverMile = station.Length
                                    newStationID.BranchID = branch.Name
                                End If
                                ' Entries are keyed by the model station name, not by the measured
                                ' ID MS. When several measured stations map to one model station,
                                ' only the first is kept.
                                If Not StationSupport.ContainsKey(station.Name) Then StationSupport.Add(station.Name, newStationID)
                            Next

                            For Each PC As String In Param.lstParametersMeas
                                Dim newPCode As New structPCodeSupport
                                If .tblMeasured.PCodeSupport.ContainsKey(PC) Then
                                    newPCode = .tblMeasured.PCodeSupport(PC)
                                Else
                                    newPCode.Name = Param.Name
                                    newPCode.Units = ""
                                    newPCode.MinCriteria = Double.MinValue
                                    newPCode.MaxCriteria = Double.MaxValue
                                    ' Unlike the database path, an unknown detection limit is 0
                                    ' here.
                                    newPCode.DetectionLimit = 0
                                End If
                                ' Keyed by the model parameter name, so the first measured code
                                ' under a parameter supplies its units and criteria.
                                If Not PCodeSupport.ContainsKey(Param.Name) Then PCodeSupport.Add(Param.Name, newPCode)
                            Next
                        Next
                    Next
                Next
            End With
            TableIsValid = True
            Return True
        Catch ex As DbSqlException
            WarningMsg(ex.Message, "", Nothing, False, "WRDB Warning")
            Return False
        Catch ex As Exception
            frmError.ErrorMsg("", ex, Nothing)
            Return False
        End Try
    End Function

    Public Overloads Function Equals(ByVal tbl As clsTable) As Boolean
        ' Two tables are equal when data source and table name match. Table type and project
        ' object are not compared.
        Return (_DataSource = tbl.DataSource) And (_TableName = tbl.TableName)
    End Function

#End Region

#Region " Private Functions "

    Private Function AxisLabel(ByVal PCode As String) As String
        If PCodeSupport.ContainsKey(PCode) Then
            Dim pc As structPCodeSupport = PCodeSupport.Item(PCode)
            ' For PCode "DO" with name "Dissolved Oxygen" and units "mg/L" this gives "DO:
            ' Dissolved Oxygen (mg/L)". With blank units the format still adds the separating
            ' space, giving "DO: Dissolved Oxygen ".
            Return String.Format("{0}: {1} {2}", PCode, pc.Name.Trim, IIf(pc.Units.Trim = "", "", $"({pc.Units.Trim})"))
        Else
            ' An unknown code is its own label, so a missing PCodes table still gives readable
            ' axes.
            Return PCode
        End If
    End Function

#End Region

End Class
