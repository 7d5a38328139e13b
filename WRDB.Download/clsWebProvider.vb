' Base for providers that query water-data web services: it downloads replies to temporary files
' and turns XML, JSON or tab-delimited RDB text into DataSets, DataTables or strings, which
' subclasses then map into stations, parameters and data records. A caller gets an instance from
' GetWebProvider, calls Initialize (and InitializeWRDB for the WRDB type) to set dates and
' selections, then runs GetStationsAsync, GetParametersAsync and GetResults, which fill the shared
' dictionaries and lstData. Worker code reports through SetProgress and learns of cancellation
' from its return value, while the UI polls GetProgress or gets the shared Progress event through
' RaiseProgress. Every download passes through DownloadWebPage, and the other download helpers
' match its error-message format to tell an empty result from a failure. Option Compare Text makes
' =, <> and Like on strings in this file ignore case, though dictionary keys still use the default
' case-sensitive comparer.
Option Compare Text
Imports System.IO
Imports System.Net.Http
Imports System.Text
Imports System.Threading
Imports System.Xml
Imports Newtonsoft.Json
Imports WRDB.Data

''' <summary>
''' Subclasses supply Description, URL, GetStationsAsync and GetResults, and fill the public
''' dictionaries and lstData; this base holds the selections, progress state and download helpers
''' they share.
''' </summary>
Public MustInherit Class clsWebProvider
    ''' <summary>
    ''' Set by GetWebProvider after construction, so it is still at its default value inside a
    ''' subclass constructor; InitializeWRDB reads it.
    ''' </summary>
    Public ProviderType As enumProviderType
    Enum enumProviderType
        NwisDV
        NwisIV
        WQP
        ECHO
        Icis
        PCS
        Ncdc
        Cuahsi
        WRDB
        Storet
        NwisQW
    End Enum
    ''' <summary>
    ''' Data records collected by the subclass during GetResults.
    ''' </summary>
    Public lstData As New List(Of clsDataRecord)

    ''' <summary>
    ''' Seconds; DownloadWebPage turns it into the HttpClient timeout, so the default 60 allows one
    ''' minute per request.
    ''' </summary>
    Private _Timeout As Integer = 60
    Public Property Timeout() As Integer
        Get
            Return _Timeout
        End Get
        Set(ByVal value As Integer)
            _Timeout = value
        End Set
    End Property
    ''' <summary>
    ''' Class for a Monitoring Location
    ''' </summary>
    Public Class clsStation
        Public StationID, StationName, StationType, AgencyCode, AgencyName, Latitude, Longitude, FIPSCode, HUC,
                Elevation, SiteID, Remarks, DrArea, Other, ReachID, BranchID, BasinName, CountyName, State, EcoRegion As String
        Public MinDate, MaxDate As String
        ''' <summary>
        ''' Every argument except FIPSCode and HUC is trimmed directly, so passing Nothing for any
        ''' of them throws NullReferenceException; FIPSCode and HUC first go through TestNull, which
        ''' turns Nothing, DBNull or "" into "". MinDate and MaxDate are kept exactly as given,
        ''' without trimming.
        ''' </summary>
        Public Sub New(ByVal _SiteID As String, ByVal _StationID As String, ByVal _StationName As String, ByVal _StationType As String,
                       ByVal _AgencyCode As String, ByVal _AgencyName As String, ByVal _Latitude As String, ByVal _Longitude As String,
                       Optional ByVal _FIPSCode As String = "", Optional ByVal _HUC As String = "", Optional ByVal _Elevation As String = "",
                       Optional ByVal _Remarks As String = "", Optional ByVal _DrArea As String = "", Optional ByVal _Other As String = "",
                       Optional ByVal _ReachID As String = "", Optional ByVal _BranchID As String = "",
                       Optional ByVal _BasinName As String = "", Optional ByVal _CountyName As String = "", Optional ByVal _State As String = "",
                       Optional ByVal _MinDate As String = "", Optional ByVal _MaxDate As String = "")

            SiteID = _SiteID.Trim 'previously in USGS original producer version, fn3 and/or agency_cd+site_no, may be different from StationID
            StationID = _StationID.Trim
            StationName = _StationName.Trim
            StationType = _StationType.Trim
            AgencyCode = _AgencyCode.Trim
            AgencyName = _AgencyName.Trim
            Latitude = _Latitude.Trim
            Longitude = _Longitude.Trim
            FIPSCode = TestNull(_FIPSCode, "").Trim
            HUC = TestNull(_HUC, "").Trim
            Elevation = _Elevation.Trim
            Remarks = _Remarks.Trim
            DrArea = _DrArea.Trim
            Other = _Other.Trim
            ReachID = _ReachID.Trim
            BranchID = _BranchID.Trim
            BasinName = _BasinName.Trim
            CountyName = _CountyName.Trim
            State = _State.Trim
            MinDate = _MinDate
            MaxDate = _MaxDate
        End Sub
    End Class
    ''' <summary>
    ''' Stations keyed by a string the subclass chooses; being a SortedDictionary, it enumerates in
    ''' key order rather than in the order stations were added.
    ''' </summary>
    Public dictStations As New SortedDictionary(Of String, clsStation)
    ''' <summary>
    ''' Class for a Sampling parameter.
    ''' </summary>
    Public Class clsParameter
        Public Count As Integer
        Public EndDate, StartDate As DateTime
        Public ParmID, ParmName, PCode, SiteID, Units As String
        Public WQX_CharacteristicName As String 'wqp
        Public WQX_ResultMeasureUnit As String 'wqp
        Public WQX_ResultSampFraction As String 'wqp
        Public Group As String

        ''' <summary>
        ''' Values are stored as given, without trimming; passing Nothing for a Date argument stores
        ''' the default DateTime value.
        ''' </summary>
        Public Sub New(ByVal _SiteID As String, ByVal _ParmID As String, ByVal _PCode As String,
                        ByVal _ParmName As String, ByVal _Units As String, ByVal _Count As Integer,
                        ByVal _StartDate As Date, ByVal _EndDate As Date,
                        Optional ByVal _WQX_CharacteristicName As String = "", Optional ByVal _WQX_ResultSampFraction As String = "",
                        Optional ByVal _WQX_ResultMeasureUnit As String = "", Optional ByVal _Group As String = "")
            SiteID = _SiteID
            ParmID = _ParmID
            PCode = _PCode
            ParmName = _ParmName
            Units = _Units
            Count = _Count
            StartDate = _StartDate
            EndDate = _EndDate
            WQX_CharacteristicName = _WQX_CharacteristicName
            WQX_ResultSampFraction = _WQX_ResultSampFraction
            WQX_ResultMeasureUnit = _WQX_ResultMeasureUnit
            Group = _Group
        End Sub
    End Class
    Public Class clsAgency
        Public AgencyCode As String
        Public AgencyName As String
        Public Color, Letter, Provider As String
        Public Sub New(_AgencyCode As String, _AgencyName As String, Optional _Provider As String = "")
            AgencyCode = _AgencyCode
            AgencyName = _AgencyName
            Provider = _Provider
        End Sub

    End Class

    ''' <summary>
    ''' Agencies keyed by agency code; unlike the sorted dictionaries, enumeration order here is not
    ''' guaranteed.
    ''' </summary>
    Public dictAgencies As New Collections.Generic.Dictionary(Of String, clsAgency)
    ''' <summary>
    ''' Parameters keyed by code; GetParametersAsync only adds to it, so entries from earlier calls
    ''' stay until something clears it.
    ''' </summary>
    Public dictParameters As New SortedDictionary(Of String, clsParameter)
        ''' <summary>
        ''' Class for a specified data value.
        ''' </summary>
    Public Class clsValidate
        Public FieldName, ValidValue As String

        Public Sub New(ByVal _FieldName As String, ByVal _ValidValue As String)
            FieldName = _FieldName
            ValidValue = _ValidValue
        End Sub
    End Class
    ''' <summary>
    ''' Distinct field/value pairs, keyed by the "Field ~ Value" string that AddValidate builds.
    ''' </summary>
    Public dictValidates As New Dictionary(Of String, clsValidate)
    Public lstProviders As New List(Of String)

    ''' <summary>
    ''' Group names mapped to themselves, rebuilt by GetParameterGroups.
    ''' </summary>
    Public dictParameterGroups As New Dictionary(Of String, String)

    Public Class clsServiceInfo
         Property ServiceID As Integer
         Property NetworkName As String
         Property Title As String
         Property Citation As String
         Property [Abstract] As String
         Property Organization As String
         Property OrgWebsite As String
         Property Email As String
         Property Phone As String
         Property ServiceDescriptionURL As String
         Property ServURL As String
         Property ServiceStatus As String
         Property SiteCount As Integer
         Property VariableCount As Integer
         Property ValueCount As Integer

    End Class

    ''' <summary>
    ''' Service descriptions keyed by a string the subclass chooses.
    ''' </summary>
    Public dictNetworks As New Dictionary(Of String, clsServiceInfo)

    Public Class clsSeriesRecord
         Property ServCode As String
         Property ConceptKeyword As String
         Property Location As String
         Property SiteName As String
         Property Latitude As String
         Property Longitude As String
         Property VarCode As String
         Property VarName As String
         Property SampleMedium As String
         Property DataType As String
         Property ValueType As String
         Property ValueCount As Integer
         Property TimeUnits As String
         Property BeginDate As String
         Property EndDate As String
         Property ServURL As String
    End Class
    ''' <summary>
    ''' Series keyed by a string the subclass chooses and enumerated in key order; a caller passes
    ''' chosen series back through Initialize.
    ''' </summary>
    Public dictSeries As New SortedDictionary(Of String, clsSeriesRecord)
    Public WithEvents WRDBProject As clsProject = Nothing
    Public Property WRDBTableName = ""
    ''' <summary>
    ''' Each subclass fills dictStations here and returns whether it succeeded; GetResults likewise
    ''' fills lstData.
    ''' </summary>
    Public MustOverride Function GetStationsAsync(Optional NameFilter As String = "") As Task(Of Boolean)
    Public MustOverride ReadOnly Property Description As String
    Public MustOverride ReadOnly Property URL As String
    Public MustOverride Function GetResults() As Task(Of Boolean)
    ''' <summary>
    ''' Full state name to two-letter code, also covering District of Columbia, Puerto Rico and
    ''' Virgin Islands; GetStateCodes builds a separate dictionary from a resource and does not
    ''' touch this one.
    ''' </summary>
    Public dictStates As New Dictionary(Of String, String) From {
        {"Alabama", "AL"},
        {"Alaska", "AK"},
        {"Arizona", "AZ"},
        {"Arkansas", "AR"},
        {"California", "CA"},
        {"Colorado", "CO"},
        {"Connecticut", "CT"},
        {"Delaware", "DE"},
        {"District of Columbia", "DC"},
        {"Florida", "FL"},
        {"Georgia", "GA"},
        {"Hawaii", "HI"},
        {"Idaho", "ID"},
        {"Illinois", "IL"},
        {"Indiana", "IN"},
        {"Iowa", "IA"},
        {"Kansas", "KS"},
        {"Kentucky", "KY"},
        {"Louisiana", "LA"},
        {"Maine", "ME"},
        {"Maryland", "MD"},
        {"Massachusetts", "MA"},
        {"Michigan", "MI"},
        {"Minnesota", "MN"},
        {"Mississippi", "MS"},
        {"Missouri", "MO"},
        {"Montana", "MT"},
        {"Nebraska", "NE"},
        {"Nevada", "NV"},
        {"New Hampshire", "NH"},
        {"New Jersey", "NJ"},
        {"New Mexico", "NM"},
        {"New York", "NY"},
        {"North Carolina", "NC"},
        {"North Dakota", "ND"},
        {"Ohio", "OH"},
        {"Oklahoma", "OK"},
        {"Oregon", "OR"},
        {"Pennsylvania", "PA"},
        {"Puerto Rico", "PR"},
        {"Rhode Island", "RI"},
        {"South Carolina", "SC"},
        {"South Dakota", "SD"},
        {"Tennessee", "TN"},
        {"Texas", "TX"},
        {"Utah", "UT"},
        {"Vermont", "VT"},
        {"Virginia", "VA"},
        {"Virgin Islands", "VI"},
        {"Washington", "WA"},
        {"West Virginia", "WV"},
        {"Wisconsin", "WI"},
        {"Wyoming", "WY"}
    }
    ''' <summary>
    ''' Bounding box stored by SetAreaOfInterest for subclasses to use in their queries.
    ''' </summary>
    Public Property AreaOfInterest As RectangleF

    ''' <summary>
    ''' Stores the run's dates and selections and clears LastException and Cancelled, so a run
    ''' cancelled earlier starts fresh. The lists are stored by reference, so later changes the
    ''' caller makes to them are seen here.
    ''' </summary>
    Public Sub Initialize(_StartDate As DateTime, _EndDate As DateTime, _SelectedNetworkIDs As List(Of String), _SelectedStations As List(Of String), _SelectedParameters As List(Of String), _SelectedSeries As List(Of clsSeriesRecord))
        StartDate = _StartDate
        EndDate = _EndDate
        SelectedNetworks = _SelectedNetworkIDs
        SelectedStations = _SelectedStations
        SelectedParameters = _SelectedParameters
        SelectedSeries = _SelectedSeries
        LastException = Nothing
        Cancelled = False
    End Sub

    ''' <summary>
    ''' Does nothing unless ProviderType is WRDB, which is why GetWebProvider must have set
    ''' ProviderType first; otherwise WRDBProject stays Nothing.
    ''' </summary>
    Public Sub InitializeWRDB(_WRDBProjectName As String, _WRDBTableName As String)
        If ProviderType = enumProviderType.WRDB Then
            WRDBProject = New clsProject(_WRDBProjectName, False)
            WRDBTableName = _WRDBTableName
        End If
    End Sub

    Public Property StartDate As DateTime
    Public Property EndDate As DateTime
    Public Property SelectedStations As New List(Of String)
    Public Property SelectedParameters As New List(Of String)
    Public Property SelectedParameterGroup As String
    Public Property SelectedSeries As New List(Of clsSeriesRecord)
    Public Property SelectedNetworks As New List(Of String)
    Public Property DataCount As Integer
    Public Property LastException As Exception
    Private ProgressPct As Integer
    Private ProgressText As String
    ''' <summary>
    ''' Raised by SetProgress and cleared by GetProgress, so each update is reported to a poller
    ''' once.
    ''' </summary>
    Private ProgressUpdated As Boolean = False 'when progress variables updated
    Public Delegate Sub delRaiseProgress(ByVal frm As Form, ByVal Count As Integer, ByVal MaxCount As Integer, ByVal Text As String) 'report progress
    Public Shared Event Progress(ByVal Count As Integer, ByVal MaxCount As Integer, ByVal Text As String)
    ''' <summary>
    ''' Stores a percentage for GetProgress to pick up, treating a MaxCount of 0 as 1 to avoid
    ''' division by zero; for example, Count 3 of MaxCount 8 gives 37.5, which CInt rounds to 38.
    ''' Returns False once Cancel has been called, so a download loop can stop.
    ''' </summary>
    Protected Function SetProgress(ByVal Count As Integer, ByVal MaxCount As Integer, ByVal Text As String) As Boolean
        ProgressUpdated = True
        ProgressPct = CInt((Count * 100.0) / IIf(MaxCount = 0, 1, MaxCount))
        ProgressText = Text
        Return Not Cancelled
    End Function
    ''' <summary>
    ''' Text-only update: 0 of 1 gives 0 percent.
    ''' </summary>
    Protected Function SetProgress(ByVal Text As String) As Boolean
        Return SetProgress(0, 1, Text)
    End Function
    ''' <summary>
    ''' Polling side of SetProgress: it returns True and copies the values only when there has been
    ''' a new update since the last call; otherwise Pct and Text are left unchanged.
    ''' </summary>
    Public Function GetProgress(ByRef Pct As Integer, ByRef Text As String) As Boolean
        If ProgressUpdated Then
            Pct = ProgressPct
            Text = ProgressText
            ProgressUpdated = False
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' When called off the UI thread, it marshals itself onto the form's thread with Invoke, where
    ''' InvokeRequired is False and the event is raised. The event is Shared, so handlers receive
    ''' progress from every provider instance.
    ''' </summary>
    Public Shared Sub RaiseProgress(ByVal frm As Form, ByVal Count As Integer, ByVal MaxCount As Integer, ByVal Text As String) 'report progress
        If frm.InvokeRequired AndAlso Not frm.IsDisposed Then
            frm.Invoke(New delRaiseProgress(AddressOf RaiseProgress), frm, Count, MaxCount, Text)
        Else
            RaiseEvent Progress(Count, MaxCount, Text)
        End If
    End Sub


    ''' <summary>
    ''' Set by Cancel and cleared by Initialize and SetAreaOfInterest; worker code sees it through
    ''' the SetProgress return value.
    ''' </summary>
    Public Property Cancelled As Boolean = False
    Public Sub Cancel()
        Cancelled = True
    End Sub

    ''' <summary>
    ''' False for a Nothing dataset, a missing table or a missing column, so callers can test before
    ''' indexing.
    ''' </summary>
    Protected Function ColumnExists(ByRef Dataset As DataSet, ByVal TableName As String, ByVal ColumnName As String) As Boolean
        Return Not (Dataset Is Nothing) AndAlso Dataset.Tables.Contains(TableName) AndAlso Dataset.Tables(TableName).Columns.Contains(ColumnName)
    End Function

    ''' <summary>
    ''' When DefaultValue is numeric, a non-numeric cell returns the default: with default 0, a cell
    ''' holding "n/a" gives 0. Otherwise the cell goes through TestNull, so Nothing, DBNull or ""
    ''' gives the default. A missing column always gives the default.
    ''' </summary>
    Protected Function GetValue(ByVal dr As DataRow, ByVal ColumnName As String, Optional ByVal DefaultValue As Object = "") As Object
        If dr.Table.Columns.Contains(ColumnName) Then
            If IsNumeric(DefaultValue) Then
                If IsNumeric(dr(ColumnName)) Then
                    Return dr(ColumnName)
                Else
                    Return DefaultValue
                End If
            Else
                Return TestNull(dr(ColumnName), DefaultValue)
            End If
        Else
            Return DefaultValue
        End If
    End Function

    ''' <summary>
    ''' Treats Nothing, DBNull, an empty string and a numeric value equal to Single.MinValue as
    ''' missing and returns DefaultValue in their place; any other value is returned unchanged.
    ''' </summary>
    Public Shared Function TestNull(ByVal Value As Object, ByVal DefaultValue As Object) As Object
        If IsNothing(Value) OrElse IsDBNull(Value) OrElse TypeOf Value Is String AndAlso Value = "" OrElse IsNumeric(Value) AndAlso Value = Single.MinValue Then
            Return DefaultValue
        Else
            Return Value
        End If
    End Function

    ''' <summary>
    ''' Empty values are skipped, and a repeated field/value pair is added only once because of the
    ''' composite key.
    ''' </summary>
    Protected Sub AddValidate(ByVal FieldName As String, ByVal ValidValue As String)
        Dim Key As String = FieldName & " ~ " & ValidValue
        If ValidValue <> "" AndAlso Not dictValidates.ContainsKey(Key) Then
            dictValidates.Add(Key, New clsValidate(FieldName, ValidValue))
        End If
    End Sub
    ''' <summary>
    ''' Newtonsoft's DeserializeXmlNode needs a single root property, so the JSON object's outer
    ''' braces are removed and its body is wrapped in "rootNode"; DataSet.ReadXml then infers tables
    ''' from the XML. For example, {"a":1,"b":2} becomes { "rootNode": {"a":1,"b":2} }.
    ''' </summary>
    Private Shared Function ReadDataFromJson(jsonString As String, Optional ByVal mode As XmlReadMode = XmlReadMode.Auto) As DataSet

        ' TrimStart and TrimEnd remove every leading "{" and trailing "}", not just one of each.
        jsonString = $"{{ ""rootNode"": {{{jsonString.Trim().TrimStart("{"c).TrimEnd("}"c)}}} }}"
        Dim xd As XmlDocument = JsonConvert.DeserializeXmlNode(jsonString)
        Dim dataSet = New DataSet()

        dataSet.ReadXml(New XmlNodeReader(xd), mode)
        Return dataSet
    End Function

    ''' <summary>
    ''' The resource holds one "code;name" pair per line. LF characters are removed and lines are
    ''' split on CR, so both CRLF and CR line endings work. Lines that do not have exactly two
    ''' fields, including blank lines, are skipped, and a repeated key makes Dictionary.Add throw.
    ''' </summary>
    Public Shared Function GetCountryCodes() As Dictionary(Of String, String)
        Dim dictCountries As New Dictionary(Of String, String)
        For Each Ln In My.Resources.Country_Codes.Replace(vbLf, "").Split(vbCr)
            Dim vals = Ln.Split(";")
            If vals.Length = 2 Then
                dictCountries.Add(vals(0), vals(1))
            End If
        Next
        Return dictCountries
    End Function
    ''' <summary>
    ''' Same line format and rules as GetCountryCodes, read from the state-code resource.
    ''' </summary>
    Public Shared Function GetStateCodes() As Dictionary(Of String, String)
        Dim dictStates As New Dictionary(Of String, String)
        For Each Ln In My.Resources.StateCodes.Replace(vbLf, "").Split(vbCr)
            Dim vals = Ln.Split(";")
            If vals.Length = 2 Then
                dictStates.Add(vals(0), vals(1))
            End If
        Next
        Return dictStates
    End Function

    ''' <summary>
    ''' Factory with one case for each enumProviderType member; the caller gets a new, uninitialised
    ''' instance.
    ''' </summary>
    Public Shared Function GetWebProvider(ProviderType As enumProviderType) As clsWebProvider
        Dim wp As clsWebProvider = Nothing
        Select Case ProviderType
            Case enumProviderType.Cuahsi
                wp = New clsCuahsi()
            Case enumProviderType.ECHO
                wp = New clsEcho()
            Case enumProviderType.Icis
                wp = New clsIcis()
            Case enumProviderType.PCS
                wp = New clsPCS()
            Case enumProviderType.NwisDV
                wp = New clsNwisDv()
            Case enumProviderType.NwisIV
                wp = New clsNwisIV()
            Case enumProviderType.NwisQW
                wp = New clsNwisQw()
            Case enumProviderType.Ncdc
                wp = New clsNcdc()
            Case enumProviderType.Storet
                wp = New clsStoret()
            Case enumProviderType.WQP
                wp = New clsWQP()
            Case enumProviderType.WRDB
                wp = New clsWRDB()
        End Select
        ' Stored here rather than by each subclass, so InitializeWRDB and subclass code can branch
        ' on it.
        wp.ProviderType = ProviderType
        Return wp
    End Function

    ''' <summary>
    ''' Uses the "parent_child" relation name that DataSet.ReadXml gives nested elements. It
    ''' succeeds only when exactly one child row exists; with zero or several, it returns False and
    ''' leaves drChild unchanged.
    ''' </summary>
    Public Shared Function TryGetChildDataRow(dr As DataRow, parentTable As String, childTable As String, ByRef drChild As DataRow) As Boolean
        Dim rows As DataRow() = dr.GetChildRows(parentTable & "_" & childTable)
        If rows.Count <> 1 Then
            Return False
        Else
            drChild = rows(0)
            Return True
        End If
    End Function

    ''' <summary>
    ''' Chains two single-child lookups, so it fails unless each of the two levels has exactly one
    ''' row.
    ''' </summary>
    Public Shared Function TryGetChildDataRow(dr As DataRow, parentTable As String, childTable As String, grandchildTable As String, ByRef drGrandchild As DataRow) As Boolean
        Dim drChild As DataRow = Nothing
        If Not TryGetChildDataRow(dr, parentTable, childTable, drChild) Then
            Return False
        ElseIf Not TryGetChildDataRow(drChild, childTable, grandchildTable, drGrandchild) Then
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Relation names depend on which table was nested in which, so both orders are tried; if
    ''' neither exists, an exception is thrown rather than returning a flag.
    ''' </summary>
    Public Shared Function GetRelationName(dr As DataRow, table1 As String, table2 As String) As String
        Dim ds As DataSet = dr.Table.DataSet
        Dim RelationName As String = table1 & "_" & table2
        If Not ds.Relations.Contains(RelationName) Then
            RelationName = table2 & "_" & table1
            If Not ds.Relations.Contains(RelationName) Then
                Throw New Exception("No relationship exists")
            End If
        End If
        Return RelationName
    End Function

    ''' <summary>
    ''' False when the relation has no parent rows for dr; a missing relation throws from
    ''' GetRelationName instead.
    ''' </summary>
    Public Shared Function TryGetParentDataRows(dr As DataRow, childTable As String, parentTable As String, ByRef drParents As DataRow()) As Boolean
        drParents = dr.GetParentRows(GetRelationName(dr, childTable, parentTable))
        Return drParents IsNot Nothing AndAlso drParents.Count > 0
    End Function

    ''' <summary>
    ''' Gathers the grandparents of every parent into one array; if any parent has none, the whole
    ''' call returns False. drGrandParents doubles as the scratch output of each inner call until
    ''' the final array replaces it.
    ''' </summary>
    Public Shared Function TryGetParentDataRows(dr As DataRow, childTable As String, parentTable As String, grandparentTable As String, ByRef drGrandParents As DataRow()) As Boolean
        Dim drParents As DataRow() = Nothing
        If TryGetParentDataRows(dr, childTable, parentTable, drParents) Then
            Dim lstRows As New List(Of DataRow)
            For Each drParent In drParents
                If TryGetParentDataRows(drParent, parentTable, grandparentTable, drGrandParents) Then
                    lstRows.AddRange(drGrandParents)
                Else
                    Return False
                End If
            Next
            drGrandParents = lstRows.ToArray
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Relation order is resolved by GetRelationName, so the table arguments work whichever way the
    ''' XML nested them; an empty result gives False.
    ''' </summary>
    Public Shared Function TryGetChildDataRows(dr As DataRow, parentTable As String, childTable As String, ByRef drChild As DataRow()) As Boolean
        drChild = dr.GetChildRows(GetRelationName(dr, childTable, parentTable))
        Return drChild IsNot Nothing And drChild.Count > 0
    End Function

    ''' <summary>
    ''' Flattens the grandchildren of every child into one array and returns False as soon as one
    ''' child has none.
    ''' </summary>
    Public Shared Function TryGetChildDataRows(dr As DataRow, parentTable As String, childTable As String, grandchildTable As String, ByRef drGrandchild As DataRow()) As Boolean
        Dim drChildren As DataRow() = Nothing
        ' Preset so the ByRef output is a one-element array (holding Nothing) rather than Nothing
        ' when the call returns False.
        drGrandchild = New DataRow(0) {}
        If Not TryGetChildDataRows(dr, parentTable, childTable, drChildren) Then
            Return False
        Else
            Dim lstRows As New List(Of DataRow)
            For Each dr In drChildren
                Dim drRows As DataRow() = Nothing
                If Not TryGetChildDataRows(dr, childTable, grandchildTable, drRows) Then
                    Return False
                End If
                lstRows.AddRange(drRows)
            Next
            drGrandchild = lstRows.ToArray
            Return True
        End If
    End Function

    ''' <summary>
    ''' Loads the tab-delimited parameter resource once per instance: the first line gives the
    ''' column names (all String), and each later line fills the columns by position.
    ''' </summary>
    Private Sub ReadParameters()
        If dtParameters Is Nothing Then
            For Each Ln In My.Resources.Parameter_Codes.Replace(vbLf, "").Split(vbCr)
                Dim vals = Ln.Split(vbTab)
                If dtParameters Is Nothing Then
                    dtParameters = New DataTable
                    For Each col In vals
                        dtParameters.Columns.Add(col, GetType(String))
                    Next
                Else
                    ' Skips lines whose first field is empty, including blank lines, and rows
                    ' whose fourth field marks the code as used only by USGS.
                    If vals(0) <> "" AndAlso vals(3) <> "USGS use and no use by EPA" Then
                        dtParameters.Rows.Add(vals)

                    End If

                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Base providers cannot count results in advance; -1 in DataCount means no count is available.
    ''' Subclasses override this.
    ''' </summary>
    Public Overridable Function GetResultCount(QuickCount As Boolean) As Boolean
        DataCount = -1 'no count
        Return True
    End Function

    ''' <summary>
    ''' Resets the error and cancel state as Initialize does, then stores the box; run on the thread
    ''' pool so callers can await it like subclass overrides that make web requests.
    ''' </summary>
    Public Overridable Async Function SetAreaOfInterest(AOI As RectangleF) As Task(Of Boolean)
        Return Await Task.Run(Function()
                                  LastException = Nothing
                                  Cancelled = False
                                  AreaOfInterest = AOI
                                  Return True
                              End Function)
    End Function
    ''' <summary>
    ''' Returns Nothing on a download or parse failure, and an empty DataSet when the service says
    ''' there is no data, so callers can tell the two apart. The reply is read by its first
    ''' characters: XML goes to DataSet.ReadXml, and a leading "{" goes to ReadDataFromJson.
    ''' </summary>
    Protected Async Function DownloadDataset(URL As String) As Threading.Tasks.Task(Of DataSet)
        Using tmp As New clsTempPath()

            Dim FilePath As String = Path.Combine(tmp.Path, "temp.xml")
            Dim ds As New DataSet
            Try
                If Not Await DownloadWebPage(URL, FilePath) Then
                    Return Nothing
                Else
                    Dim data = File.ReadAllText(FilePath)
                    ' A reply whose text begins "Error 400" is treated as an empty result rather
                    ' than a failure.
                    If data.StartsWith("Error 400") Then
                        Return ds
                    ElseIf data.StartsWith("<?xml") Then
                        ds.ReadXml(FilePath)
                        Return ds
                    ElseIf data.StartsWith("{") Then
                        ds = ReadDataFromJson(data)
                        Return ds
                    Else
                        ' Text that is neither XML nor JSON also yields an empty DataSet.
                        Return ds
                    End If
                End If
            Catch ex As XmlException
                ds = Nothing
                Return ds
            Catch ex As Exception
                ' Matches the "(404)" that DownloadWebPage puts into its error message for a
                ' failed status.
                If ex.Message.Contains("(404)") Then ' No data
                    Return ds
                ElseIf ex.Message.Contains("413") Then 'domain too big
                    WarningMsg("Too many stations were selected; try again.", "", Nothing, False, "WRDB Warning")
                Else
                    Return Nothing
                End If
            End Try
        End Using
        Return Nothing
    End Function
    ''' <summary>
    ''' Reads an RDB reply into a table of all-String columns. The first line is only tested for
    ''' "Error 400"; after that, "#" comment lines are skipped, the first other line gives the
    ''' column names, the next line (column formats) is discarded, and every later non-comment line
    ''' becomes a row.
    ''' </summary>
    Protected Async Function DownloadDataTableRDB(ByVal URL As String) As Threading.Tasks.Task(Of DataTable)
        Using tmp As New clsTempPath()
            Dim FilePath As String = Path.Combine(tmp.Path, "temp.txt")
            Dim sr As StreamReader = Nothing
            Dim dt As New DataTable
            Try
                If Not Await DownloadWebPage(URL, FilePath) Then
                    Return Nothing
                End If
                sr = New StreamReader(FilePath)
                Dim ln = Await sr.ReadLineAsync
                ' An empty reply leaves ln as Nothing, so this test throws, and the catch returns
                ' Nothing.
                If ln.StartsWith("Error 400") Then
                    Return dt
                End If
                Do
                    ln = Await sr.ReadLineAsync
                Loop While ln IsNot Nothing AndAlso ln.StartsWith("#")
                ' A reply made only of comments gives an empty table with no columns.
                If ln Is Nothing Then Return dt

                Dim Names As String() = ln.Split(vbTab)
                ln = Await sr.ReadLineAsync
                Dim Frmts() As String = ln.Split(vbTab)
                For Each Name In Names
                    dt.Columns.Add(Name, GetType(String))
                Next
                ln = Await sr.ReadLineAsync
                Do Until ln Is Nothing
                    If Not ln.StartsWith("#") Then
                        ' Fields fill columns by position, so a line with more fields than there
                        ' are header names makes Rows.Add throw, which ends in the catch.
                        dt.Rows.Add(ln.Split(vbTab))
                    End If
                    ln = Await sr.ReadLineAsync
                Loop
                Return dt

            Catch ex As Exception
                If ex.Message.Contains("(404)") Then ' No data
                    Return dt
                Else
                    Return Nothing
                End If
            Finally
                If sr IsNot Nothing Then sr.Close()
            End Try
        End Using
    End Function
    ''' <summary>
    ''' Turns a wide RDB reply, where each value column is followed by its code column, into one row
    ''' per value with fixed columns. dt stays Nothing until the table is built, so an "Error 400"
    ''' reply or a 404 raised during the download returns Nothing, not an empty table.
    ''' </summary>
    Protected Async Function DownloadDataTable(ByVal URL As String) As Threading.Tasks.Task(Of DataTable)
        Using tmp As New clsTempPath()

            Dim TempPath As String = Path.Combine(tmp.Path, "temp.rdb")
            Dim sr As StreamReader = Nothing
            Dim dt As DataTable = Nothing
            Try
                Dim Success As Boolean = Await DownloadWebPage(URL, TempPath)
                If Not Success Then
                    Return Nothing
                End If
                sr = New StreamReader(TempPath, System.Text.Encoding.UTF8)
                Dim ln = Await sr.ReadLineAsync
                If ln IsNot Nothing AndAlso ln.StartsWith("Error 400") Then
                    Return dt
                End If
                dt = New DataTable()
                dt.Columns.Add("Agency", GetType(String))
                dt.Columns.Add("StationID", GetType(String))
                dt.Columns.Add("DateTime", GetType(DateTime))
                dt.Columns.Add("Result", GetType(Single))
                dt.Columns.Add("PCode", GetType(String))
                dt.Columns.Add("SCode", GetType(String))
                dt.Columns.Add("RCode", GetType(String))
                ' The first line was read above only for the error test; this loop starts at the
                ' second line. Each pass skips comments, reads a header and a format line, then
                ' takes data lines until the next "#" line, so several blocks in one reply are
                ' added to the same table.
                Do Until ln Is Nothing
                    ln = sr.ReadLine
                    If ln Is Nothing OrElse ln.StartsWith("#") Then
                        Continue Do
                    End If
                    Dim Names As String() = ln.Split(vbTab)
                    Dim frmts = sr.ReadLine.Split(vbTab) 'formats
                    Dim HasTZ As Boolean = Names.Contains("tz_cd")
                    ln = sr.ReadLine
                    Do While ln IsNot Nothing AndAlso Not ln.StartsWith("#")
                        Dim vals As String() = ln.Split(vbTab)
                        ' Value columns start after agency, station and date (and after tz_cd when
                        ' present), paired with their code column. For example, with no tz_cd and
                        ' 7 fields, i takes 3 and 5, giving two rows, each copying fields 0 to 2
                        ' into Agency, StationID and DateTime.
                        For i = IIf(HasTZ, 4, 3) To vals.Length - 1 Step 2
                            Dim dr = dt.NewRow
                            For I2 = 0 To 2
                                dr(I2) = vals(I2)
                            Next
                            ' A column name such as "x_P1_S1" gives PCode "P1" and, when there is
                            ' no tz_cd column, SCode "S1".
                            Dim NSC = Names(i).Split("_")
                            dr("PCode") = NSC(1)
                            If Not HasTZ Then
                                dr("SCode") = NSC(2)
                            End If
                            ' Non-numeric values leave Result as DBNull, but the row is still
                            ' added with its code.
                            If IsNumeric(vals(i)) Then
                                dr("Result") = vals(i)
                            End If
                            dr("RCode") = vals(i + 1)
                            dt.Rows.Add(dr)
                        Next
                        ln = sr.ReadLine
                    Loop
                Loop
                Return dt

            Catch ex As Exception
                If ex.Message.Contains("(404)") Then ' No data
                    Return dt
                Else
                    Return Nothing
                End If
            Finally
                If sr IsNot Nothing Then sr.Close()
            End Try
        End Using
    End Function

    ''' <summary>
    ''' Returns "" on any failure, so an empty reply and an error look the same to the caller.
    ''' </summary>
    Protected Async Function DownloadString(ByVal URL As String) As Task(Of String)
        Using tmp As New clsTempPath()
            Try
                Dim TempPath As String = Path.Combine(tmp.Path, "temp.txt")
                Dim Success As Boolean = Await DownloadWebPage(URL, TempPath)
                If Not Success Then
                    Return ""
                End If
                Return My.Computer.FileSystem.ReadAllText(TempPath)
            Catch ex As Exception
                Return ""
            End Try
        End Using
    End Function

    ''' <summary>
    ''' Writes the whole reply to FileName as text, overwriting it. Returns False, with LastException
    ''' set, when the request fails; a failed status goes to the caller as WebClient gave it, such as
    ''' "(404) Not Found" (no data), and any other exception goes to the caller too.
    ''' </summary>
    Protected Async Function DownloadWebPage(ByVal URL As String, ByVal FileName As String) As Task(Of Boolean)
        Dim FullURL As String = URL
        If Not URL.ToUpper Like "HTTP*://*" Then
            FullURL = "https://" & FullURL
        End If
        ' The setting WRDB_WEBSERVICES_URL (environment) sends every request to another base address,
        ' keeping the host as the first path segment: https://host/path?q becomes {base}host/path?q.
        Dim BaseURL As String = Environment.GetEnvironmentVariable("WRDB_WEBSERVICES_URL")
        If Not String.IsNullOrEmpty(BaseURL) Then
            FullURL = BaseURL.TrimEnd("/"c) & "/" & FullURL.Substring(FullURL.IndexOf("://") + 3)
        End If
        Try
            ' A new client each call, with a timeout in whole seconds from Timeout; a timeout
            ' raises TaskCanceledException, which is not caught here and reaches the caller's
            ' general catch.
            Dim client As New HttpClient() With {
                .Timeout = New TimeSpan(0, 0, Me.Timeout)
            }
            Dim Reply As HttpResponseMessage = Await client.GetAsync(FullURL)
            ' This message format is what DownloadDataset, DownloadDataTableRDB and
            ' DownloadDataTable search for "(404)" and "413".
            If Not Reply.IsSuccessStatusCode Then Throw New Net.WebException($"The remote server returned an error: ({CInt(Reply.StatusCode)}) {Reply.ReasonPhrase}.")
            Dim Response As String = Await Reply.Content.ReadAsStringAsync
            My.Computer.FileSystem.WriteAllText(FileName, Response, False)
            Return True
        Catch ex As HttpRequestException
            ' Only network-level failures are recorded here and turned into False; callers see
            ' them as a failed download.
            LastException = ex
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Filled on first use by ReadParameters and then reused by GetParametersAsync and
    ''' GetParameterGroups.
    ''' </summary>
    Private dtParameters As DataTable = Nothing

    ''' <summary>
    ''' Adds parameters from the resource table that match the group and name filter; codes already
    ''' in dictParameters are kept, not replaced. The Count, dates and SiteID of each new entry are
    ''' left empty.
    ''' </summary>
    Public Overridable Async Function GetParametersAsync(Optional ParameterGroup As String = "", Optional ByVal NameFilter As String = "") As Task(Of Boolean)
        Return Await Task.Run(Function()
                                  ' A group chosen earlier through SelectedParameterGroup takes
                                  ' priority over the argument.
                                  If SelectedParameterGroup IsNot Nothing Then
                                      ParameterGroup = SelectedParameterGroup
                                  End If
                                  ReadParameters()
                                  For Each dr In dtParameters.Rows
                                      Dim ParmCode As String = dr("parm_cd")
                                      Dim Group As String = dr("group")
                                      ' Any group value beginning with "(" selects every group;
                                      ' otherwise the match ignores case because of Option Compare
                                      ' Text.
                                      If ParameterGroup.StartsWith("(") OrElse Group = ParameterGroup Then
                                          Dim StatBasis As String = dr("result_statistical_basis")
                                          Dim TimeBasis As String = dr("result_time_basis")
                                          Dim WeightBasis As String = dr("result_weight_basis")
                                          Dim ParticleBasis As String = dr("result_particle_size_basis")
                                          Dim Fraction As String = dr("result_sample_fraction")
                                          Dim TempBasis As String = dr("result_temperature_basis")

                                          ' Non-empty statistical, time and temperature bases are
                                          ' appended; for example, name "N" with statistical basis
                                          ' "S" and temperature "T" gives "N; S; @T". Weight,
                                          ' particle-size and fraction bases are read but not
                                          ' added to the name.
                                          Dim ParmName As String = dr("parm_nm") & IIf(StatBasis <> "", "; " & StatBasis, "") & IIf(TimeBasis <> "", "; " & TimeBasis, "") &
                                          IIf(TempBasis <> "", "; @" & TempBasis, "")

                                          ' Case-insensitive substring match on the built name, so
                                          ' the filter can hit a basis as well as the base name.
                                          If NameFilter = "" OrElse (ParmName.ToUpper.Contains(NameFilter.ToUpper)) Then
                                              If Not dictParameters.ContainsKey(ParmCode) Then
                                                  dictParameters.Add(ParmCode, New clsParameter("", ParmCode, ParmCode, ParmName, dr("parm_unit"), 0, Nothing, Nothing, "", "", "", Group))
                                              End If
                                          End If
                                      End If
                                  Next
                                  Return True
                              End Function)
    End Function
    Public Property dictFIPS As Dictionary(Of String, String)

    ''' <summary>
    ''' Rebuilds dictParameterGroups from scratch with each distinct group value from the resource,
    ''' mapped to itself.
    ''' </summary>
    Public Overridable Async Function GetParameterGroups() As Task(Of Boolean)
        ReadParameters()
        dictParameterGroups.Clear()
        For Each dr In dtParameters.Rows
            Dim ParmCode As String = dr("parm_cd")
            Dim Group As String = dr("group")
            ' Dictionary keys compare with case, so groups differing only by case become separate
            ' entries, even though the group match in GetParametersAsync ignores case.
            If Not dictParameterGroups.ContainsKey(Group) Then
                dictParameterGroups.Add(Group, Group)
            End If
        Next
        Return True
    End Function
End Class
