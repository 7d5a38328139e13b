' Builds the parameter (PCode) table and the branch list for a table, picking the source by
' _TableType: BMD or BMD2 files, a WRDB data set, the Calibration object, or SQL against the WRDB
' project database. GetPCodeTable keeps no cache. GetBranchList stores its result in
' dictSeriesLists under TableName() and returns that stored list on later calls whenever it holds
' at least one branch.
Imports ZedGraph
Imports System.Threading.Tasks
Imports WRDB.Data
Imports WRDB.Controls

Partial Public Class clsTable
    Implements IDisposable

#Region "Public Functions"

    ''' <summary>
    ''' Returns PCode and name columns, plus Units for project queries. It returns Nothing when no
    ''' table type matches and no project is set.
    ''' </summary>
    Public Async Function GetPCodeTable(ByVal lstStationID As List(Of String)) As Task(Of DataTable)
        If Me._TableType = enumTableType.BMD Then
            Return Me._dsBMD.GetVariableTable
        ElseIf Me._TableType = enumTableType.BMD2 Then
            With Me._dsBMD2
                ' GetBranchList closes _dsBMD2 when it finishes, so the data set is reopened here
                ' before its variables are read.
                .Reopen()
                Return .GetVariableTable
            End With
        ElseIf Me._TableType = enumTableType.WRDBData Then
            Return Me._dsData.GetPCodeTable
        ElseIf Me._TableType = enumTableType.Calibration Then
            Dim lstParameters As New List(Of String)
            Dim dtParameters = New DataTable
            dtParameters.Columns.Add("PCode", GetType(String))
            dtParameters.Columns.Add("Anal_Name", GetType(String))

            ' An empty station ID matches every station. lstParameters keeps each PCode once,
            ' taking the name from the first station where it appears. With an empty lstStationID
            ' this loop never runs, so the table comes back empty.
            For Each StationID In lstStationID
                For Each Branch In Calibration.dictBranches.Values
                    For Each Station In Branch.dictStations.Values
                        If Station.Name = StationID Or StationID = "" Then
                            For Each pCode In Station.dictParameters.Keys
                                If Not lstParameters.Contains(pCode) Then
                                    lstParameters.Add(pCode)
                                    dtParameters.Rows.Add(pCode, Station.dictParameters(pCode).Name)
                                End If
                            Next
                        End If
                    Next
                Next
            Next
            Return dtParameters
        ElseIf Not Me.WRDBProject Is Nothing Then
            Dim dtParameters = New DataTable
            dtParameters.Columns.Add("PCode", GetType(String))
            dtParameters.Columns.Add("Anal_Name", GetType(String))
            dtParameters.Columns.Add("Units", GetType(String))

            Dim Query As String = ""
            ' Unlike the Calibration case, an empty station list here means no station filter at
            ' all.
            If lstStationID.Count = 0 Then
                Dim q As String = "SELECT DISTINCT Dta.PCode,Anal_Name,PCodes.Units FROM {0} Dta, PCodes " &
                                  "WHERE Dta.PCode=PCodes.PCode " &
                                  "ORDER BY Dta.PCode"
                Query = String.Format(q, Me._WRDBProject.FullTableName(Me._TableName))
            Else
                Dim strStations As String = ""
                For Each stationID In lstStationID
                    ' Each ID has its quotes doubled and is then wrapped in quotes, so A and O'B
                    ' become 'A','O''B'.
                    strStations = strStations & IIf(strStations = "", "", ",") & String.Format("'{0}'", Replace(stationID, "'", "''"))
                Next
                Dim q As String = "SELECT DISTINCT Dta.PCode,Anal_Name,PCodes.Units FROM {0} Dta, PCodes WHERE Dta.PCode = PCodes.PCode And Station_ID IN ({1}) ORDER BY Dta.PCode"
                Query = String.Format(q, Me._WRDBProject.FullTableName(Me._TableName), strStations)
            End If

            Using connection = Me._WRDBProject.DB.CreateConnection
                Await connection.OpenAsync
                Using DataReader = Await Me._WRDBProject.DB.ExecuteReaderAsync(Query, connection)
                    ' A null reader ends the loop at once. Rows with a null PCode are skipped,
                    ' while Anal_Name and Units are stored as raw values and may be DBNull.
                    Do While DataReader IsNot Nothing AndAlso Await DataReader.ReadAsync
                        If Not DataReader.IsDBNull(0) Then
                            dtParameters.Rows.Add(DataReader.GetString(0), DataReader.GetValue(1), DataReader.GetValue(2))
                        End If
                    Loop
                End Using
            End Using
            Return dtParameters
        End If
        Return Nothing
    End Function

    Public Async Function GetBranchList() As Task(Of List(Of String))

        Dim seriesList As clsSeriesLists = Nothing
        ' A cached entry whose Branches list is empty or Nothing falls through, and the list is
        ' rebuilt.
        If dictSeriesLists.TryGetValue(TableName(), seriesList) Then
            If seriesList.Branches?.Count > 0 Then
                Return seriesList.Branches
            End If
        End If

        Dim lstBranches = New List(Of String)
        If Me._TableType = enumTableType.BMD AndAlso Me.BMDFieldIndex(0) <> -1 Then
            With Me._dsBMD
                ' For each segment, the value of the first BMD field is read and converted to an
                ' integer branch number.
                Me._dsBMD.Initialize(Me._DataSource, False, 1970, False, 0, 0, 0, "GetBranchList")
                For I = 0 To .NumSegments - 1
                    Dim BranchID = CInt(.Conc(Me.BMDFieldIndex(0), I))
                    Dim Branch As String
                    If Me._BranchName.Count = 0 Then
                        Branch = BranchID
                    Else
                        ' Branch IDs are 1-based, so branch 3 is labelled with _BranchName(2)
                        ' after the separator.
                        Branch = $"{BranchID}{DashSeparator}{Me._BranchName(BranchID - 1)}"
                    End If
                    If Not lstBranches.Contains(Branch) Then
                        lstBranches.Add(Branch)
                    End If
                Next
                ' The sort is by string, so "10" comes before "2".
                lstBranches.Sort()
                Me._dsBMD.Close()
            End With
        ElseIf Me._TableType = enumTableType.BMD2 AndAlso Me.BMDFieldIndex(0) <> -1 Then
            With Me._dsBMD2
                .Open(Me._DataSource, False)

                For I = 0 To .NumSegments - 1
                    Dim Branch = ""
                    ' BRANCHNAME metadata is preferred; BRANCH is used when BRANCHNAME is missing
                    ' or empty.
                    If Not .SegmentMetaData(I).TryGetValue("BRANCHNAME", Branch) OrElse Branch = "" Then
                        .SegmentMetaData(I).TryGetValue("BRANCH", Branch)
                    End If
                    Dim Branch2 As String
                    If Me._BranchName.Count = 0 Then
                        Branch2 = Branch.Trim
                    Else
                        ' When _BranchName has entries, every segment maps to its first entry, so
                        ' the list ends up holding one branch.
                        Branch2 = Me._BranchName(0)
                    End If
                    If Not lstBranches.Contains(Branch2) Then
                        lstBranches.Add(Branch2)
                    End If
                Next
                lstBranches.Sort()
                Me._dsBMD2.Close()
            End With
        ElseIf Me._TableType = enumTableType.Calibration Then
            With Calibration
                For Each Branch In .dictBranches.Keys
                    lstBranches.Add(Branch)
                Next
            End With
        ElseIf (Me._TableType = enumTableType.WRDB4 Or Me._TableType = enumTableType.WRDB5 Or
        Me._TableType = enumTableType.WRDB6) Then
            If Not Me.WRDBProject Is Nothing Then
                ' Both the data table and the Stations table must exist; otherwise only "All
                ' Branches" is returned. The branch order comes from the SQL ORDER BY.
                If Me.WRDBProject.DB.TableViewExists(Me._TableName) Then
                    With Me._WRDBProject
                        If .DB.TableViewExists("Stations") Then
                            Dim Query = .DB.GetRecordListAsync(String.Format("SELECT DISTINCT Branch_ID " & vbCrLf & "FROM {0} Stations," & vbCrLf & "{1} Dta " & vbCrLf & "WHERE Dta.Station_ID=Stations.Station_ID " & vbCrLf & "ORDER BY Branch_ID",
                                                           Me.WRDBProject.FullTableName(clsProject.enumTableTypes.Stations),
                                                           Me.WRDBProject.FullTableName(Me._TableName)))
                            For Each Branch In Await Query
                                If Not IsDBNull(Branch(0)) Then
                                    lstBranches.Add(Branch(0))
                                End If
                            Next
                        End If
                    End With
                End If
            End If
        End If
        ' This entry is inserted after sorting, so it stays first in the list.
        lstBranches.Insert(0, "All Branches")

        ' TryAdd leaves an existing entry in place, even one with an empty list. That entry's
        ' Branches are then replaced below.
        dictSeriesLists.TryAdd(TableName(), New clsSeriesLists)

        With dictSeriesLists(TableName())
            .Branches.Clear()
            .Branches.AddRange(lstBranches)
        End With

        ' On a rebuild, the caller gets a separate list from the cached copy filled by AddRange.
        ' On a cache hit, the caller gets the cached list itself.
        Return lstBranches
    End Function

#End Region


End Class
