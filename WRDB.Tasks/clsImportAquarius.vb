' Pulls time series from an Aquarius Publish web service into a WRDB project table, together with
' the station, parameter, grade and approval rows that describe them. An extended WebClient
' carries a timeout and its own cookie container. Within each operation, the GetAuthToken login
' call and the requests that follow share one client instance. XML and JSON responses are saved to
' a file, read into DataSets, and copied into sorted dictionaries keyed by identifier.
' BuildMapping uses these lists so the user can tick time series for the mapping file, and Import
' later walks that mapping, replacing each mapped series' rows in the import date range and
' refreshing the support tables.
Imports System.Globalization
Imports System.IO
Imports System.Net
Imports WRDB.Data
Imports System.Text.Json
Imports System.Text.RegularExpressions
Imports System.Data.Common

Public Class clsImportAquarius
	Inherits clsImport

	''' <summary>
	''' One monitoring location. ID and Name come from the description list, while coordinates, type
	''' and description are filled by a second per-location call in Locations or LocationsAsync;
	''' those fields stay 0 or Nothing when that call fails.
	''' </summary>
	Private Class clsAquariusLocation
		Public Property ID As String
		Public Property Name As String
		Public Property Identifier As String
		Public Property Latitude As Double
		Public Property Longitude As Double
		Public Property Elevation As Double
		Public Property TypeName As String
		Public Property Description As String
	End Class

	''' <summary>
	''' Parameter metadata keyed by identifier. Name holds the display name and Units the unit
	''' identifier, and Import writes both to the PCodes table. No code here sets DisplayID.
	''' </summary>
	Private Class clsAquariusParameter
		Public Property ID As String
		Public Property DisplayID As String
		Public Property Name As String
		Public Property Units As String
	End Class

	''' <summary>
	''' One time series description. TotalSamples is filled only from XML responses that carry
	''' NumPoints; lists built from JSON leave it at 0.
	''' </summary>
	Private Class clsAquariusDataset
		Public Property LocationID As String
		Public Property DataID As String
		Public Property ParameterID As String
		Public Property Units As String
		Public Property TotalSamples As Integer
	End Class

	''' <summary>
	''' TypeCode receives the grade's display name. Import writes only Code and Description.
	''' </summary>
	Private Class clsAquariusGrade
		Public Property Code As String
		Public Property TypeCode As String
		Public Property Description As String
	End Class

	''' <summary>
	''' Approval entry whose Description is taken from the display name. Import stores Code and
	''' Description in the QCodes table.
	''' </summary>
	Private Class clsAquariusApproval
		Public Property Code As String
		Public Property Description As String
	End Class

	''' <summary>
	''' WebClient variant whose requests all share one timeout and one cookie container. Cookies the
	''' server sets on the login call are therefore sent again on later calls made through the same
	''' instance.
	''' </summary>
	Private Class WebClientEx
		Inherits System.Net.WebClient
		''' <summary>
		''' Milliseconds, applied to both the request timeout and the read/write timeout. Every
		''' caller here sets 5 * 60 * 1000 = 300000, which is five minutes.
		''' </summary>
		Public Overloads Property Timeout As Integer
		''' <summary>
		''' Created once per client, so a fresh client carries none of the cookies gathered by
		''' another instance.
		''' </summary>
		Private ReadOnly cc As CookieContainer

		Public Sub New()
			cc = New CookieContainer()
		End Sub

		Protected Overrides Function GetWebRequest(ByVal uri As Uri) As WebRequest
			' Sets the process-wide allowed TLS versions on every request, before the base class
			' creates it, so HTTPS base URLs can negotiate TLS 1.0 through 1.2.
			System.Net.ServicePointManager.SecurityProtocol = DirectCast((Net.SecurityProtocolType.Tls12 Or Net.SecurityProtocolType.Tls11 Or Net.SecurityProtocolType.Tls), System.Net.SecurityProtocolType)  'Fix added for HTTPS encryption added by Aquarius 12/19/2019

			Dim res = MyBase.GetWebRequest(uri)
			If res IsNot Nothing Then
				res.Timeout = Timeout
				' The cast assumes an HTTP request; every URL built in this class starts with http
				' or https from baseURL.
				Dim http = DirectCast(res, HttpWebRequest)
				http.ReadWriteTimeout = Timeout
				http.CookieContainer = Me.cc
			End If
			Return res
		End Function
	End Class

	''' <summary>
	''' Stored numerically in settings as V1 = 0, V2 = 1 and V2021_1 = 2. The &gt;= comparisons
	''' elsewhere depend on this order.
	''' </summary>
	Public Enum enumAPIVer
		V1        'Deprecated 2023-05-04 -- removed in v8 of WRDB software
		V2
		V2021_1
	End Enum

	Public Property APIVer As enumAPIVer = enumAPIVer.V2021_1
	Public Property ServerName As String = ""
	Public Property UserName As String = ""
	Public Property Password As String = ""
	''' <summary>
	''' When set, Import keeps only points whose time of day in minutes is a whole multiple of
	''' ResampleInterval.
	''' </summary>
	Public Property Resample As Boolean = False
	Public Property ResampleInterval As Integer = 60

	''' <summary>
	''' V2 uses plain HTTP and V2021_1 uses HTTPS against the same path. V1 falls through to an
	''' empty string, but BuildMapping, TestConnection and Import all throw for V1 before building a
	''' URL.
	''' </summary>
	Private Function baseURL() As String
		Select Case APIVer
			Case enumAPIVer.V2
				Return $"http://{ServerName}/AQUARIUS/Publish/V2/"
			Case enumAPIVer.V2021_1
				Return $"https://{ServerName}/AQUARIUS/Publish/V2/"
		End Select
		Return ""
	End Function

	''' <summary>
	''' Filled from the server by BuildMapping or Import. These dictionaries are read for tree
	''' labels and support-table rows, and they stay Nothing until one of those runs.
	''' </summary>
	Private dictLocations As SortedDictionary(Of String, clsAquariusLocation) = Nothing
	Private dictParameters As SortedDictionary(Of String, clsAquariusParameter) = Nothing

	Public Sub New(ConnectionName As String)
		Me.ConnectionName = ConnectionName
		Me.ConnectionType = enumConnectionType.Aquarius
	End Sub

	''' <summary>
	''' Reads the base settings first and stops if they fail; any exception while reading the keys
	''' also yields False. APIVer defaults to 2, which is V2021_1. Resample defaults to True when
	''' its key is absent, unlike the property's initial False.
	''' </summary>
	Public Overrides Function Load(SectionName As String, Optional IniFile As clsIniFile = Nothing) As Boolean
		Try
			If Not MyBase.Load(SectionName, IniFile) Then Return False
			APIVer = GetKey(SectionName, enumTaskKey.APIVer, 2, IniFile)
			ServerName = GetKey(SectionName, enumTaskKey.ServerName, "", IniFile)
			UserName = GetKey(SectionName, enumTaskKey.UserName, "", IniFile)
			Password = GetKey(SectionName, enumTaskKey.Password, "", IniFile)
			Resample = GetKey(SectionName, enumTaskKey.Resample, True, IniFile)
			ResampleInterval = GetKey(SectionName, enumTaskKey.ResampleInterval, 60, IniFile)
			Return True
		Catch ex As Exception
			Return False
		End Try
	End Function

	''' <summary>
	''' Writes the same keys that Load reads, after the base class has written its own.
	''' </summary>
	Public Overrides Sub Save(SectionName As String, Optional IniFile As clsIniFile = Nothing)
		MyBase.Save(SectionName, IniFile)
		SetKey(SectionName, enumTaskKey.APIVer, APIVer, IniFile)
		SetKey(SectionName, enumTaskKey.ServerName, ServerName, IniFile)
		SetKey(SectionName, enumTaskKey.UserName, UserName, IniFile)
		SetKey(SectionName, enumTaskKey.Password, Password, IniFile)
		SetKey(SectionName, enumTaskKey.Resample, Resample, IniFile)
		SetKey(SectionName, enumTaskKey.ResampleInterval, ResampleInterval, IniFile)
	End Sub

	''' <summary>
	''' Builds the location dictionary in two passes. One list call gives every identifier and name,
	''' then one GetLocationData call per location adds coordinates, type and description. A
	''' duplicate identifier in the list makes Add throw and ends the method. A failure in the
	''' second pass only logs an error for that station and leaves its coordinates at zero.
	''' </summary>
	Private Function Locations(wc As WebClientEx) As SortedDictionary(Of String, clsAquariusLocation)
		' Data constructed via API call...
		Dim ret As New SortedDictionary(Of String, clsAquariusLocation)
		Dim ds As DataSet

		ds = DownloadXML(wc, $"{baseURL()}GetLocationDescriptionList?Format=Xml", False)
		Dim dt As DataTable
		dt = ds.Tables("LocationDescription")
		For Each dr As DataRow In dt.Rows
			ret.Add(dr("Identifier"), New clsAquariusLocation With {.ID = dr("Identifier"), .Name = dr("Name")})
		Next
		dt = Nothing

		'Now punch in locations information from GetLocationData table rather than GetLocationDescriptionList table
		'because the description file does not have the correct locationtype
		For Each item In ret

			Try

				' For V2021_1, namespace prefixes are stripped before parsing so the DataSet
				' reader builds the plain LocationDataServiceResponse table; V2 responses are
				' parsed as downloaded.
				ds = DownloadXML(wc, $"{baseURL()}GetLocationData?LocationIdentifier={item.Key}&Format=xml", (APIVer >= enumAPIVer.V2021_1))  'Added v7.3.75 rev 8/19/2024 -- Additional remarks xml data from sondes causing program to crash in this table now.
				Dim dt1 As DataTable
				dt1 = ds.Tables("LocationDataServiceResponse")
				For Each drs As DataRow In dt1.Rows
					With ret(item.Key)
						' These assign DataRow values straight into Double fields. A DBNull or
						' non-numeric value throws into the catch below and leaves this location's
						' remaining fields unset.
						.Latitude = drs("Latitude")
						.Longitude = drs("Longitude")
						.Elevation = drs("Elevation")
						.TypeName = drs("LocationType")
						.Description = TestNull(drs("Description"), "")
					End With
				Next
				dt1 = Nothing

			Catch ex As Exception
				AppendError($"Unable To parse XML table for station {item.Key}; remove unnecessary remarks due to bug in API V2.")
				ErrorsOccurred = True
			Finally
				ds.Dispose()
			End Try

		Next

		Return ret
	End Function

	''' <summary>
	''' Parameter list keyed by identifier. Import looks up the text before the first dot of each
	''' mapping key here, and a missing entry stops the import.
	''' </summary>
	Private Function Parameters(wc As WebClientEx) As SortedDictionary(Of String, clsAquariusParameter)
		Dim ret As New SortedDictionary(Of String, clsAquariusParameter)
		Dim ds As DataSet
		ds = DownloadXML(wc, $"{baseURL()}GetParameterList?Format=xml", False)
		Dim dt As DataTable
		dt = ds.Tables("ParameterMetadata")
		For Each dr As DataRow In dt.Rows
			ret.Add(dr("Identifier"), New clsAquariusParameter With {.ID = dr("Identifier"), .Name = dr("DisplayName"), .Units = dr("UnitIdentifier")})
		Next
		dt = Nothing
		ds.Dispose()
		Return ret
	End Function

	''' <summary>
	''' Grade list keyed by identifier; Import copies each grade into the Validation table as an
	''' SCODE value.
	''' </summary>
	Private Function Grades(wc As WebClientEx) As SortedDictionary(Of String, clsAquariusGrade)
		Dim ret As New SortedDictionary(Of String, clsAquariusGrade)
		Dim ds As DataSet
		ds = DownloadXML(wc, $"{baseURL()}GetGradeList?Format=xml", False)
		Dim dt As DataTable
		dt = ds.Tables("GradeMetadata")
		For Each dr As DataRow In dt.Rows
			ret.Add(dr("Identifier"), New clsAquariusGrade With {.Code = dr("Identifier"), .TypeCode = dr("DisplayName"), .Description = dr("Description")})
		Next
		dt = Nothing
		ds.Dispose()
		Return ret
	End Function

	''' <summary>
	''' The approval rows are read from ApprovalMetadata for V2021_1 and from GradeMetadata
	''' otherwise, following the response shape of each API version. A duplicate identifier makes
	''' Add throw.
	''' </summary>
	Private Function Approvals(wc As WebClientEx) As SortedDictionary(Of String, clsAquariusApproval)
		Dim ret As New SortedDictionary(Of String, clsAquariusApproval)
		Dim ds As DataSet
		ds = DownloadXML(wc, $"{baseURL()}GetApprovalList?Format=xml", False)
		With ds.Tables(IIf(APIVer >= enumAPIVer.V2021_1, "ApprovalMetadata", "GradeMetadata"))
			For Each dr As DataRow In .Rows
				ret.Add(dr("Identifier"), New clsAquariusApproval With {.Code = dr("Identifier"), .Description = dr("DisplayName")})
			Next
		End With
		ds.Dispose()
		Return ret
	End Function

	''' <summary>
	''' Lists the time series at one location. V2021_1 asks for JSON and converts it with
	''' JsonToDataSet, so every column arrives as text and no point count is read. V2 asks for XML
	''' and takes NumPoints, using 0 when it is null.
	''' </summary>
	Private Function Datasets(wc As WebClientEx, LocationID As String) As SortedDictionary(Of String, clsAquariusDataset)
		Dim ret As New SortedDictionary(Of String, clsAquariusDataset)
		Dim ds As DataSet = Nothing
		If APIVer >= enumAPIVer.V2021_1 Then
			ds = DownloadJsonDataset(wc, $"{baseURL()}GetTimeSeriesDescriptionList?LocationIdentifier={LocationID}&Format=json")
			With ds.Tables("TimeSeriesDescriptions")
				For Each dr As DataRow In .Rows
					ret.Add(dr("Identifier"), New clsAquariusDataset With {.LocationID = dr("LocationIdentifier"), .DataID = dr("Identifier"), .ParameterID = dr("Parameter"), .Units = dr("Unit")})
				Next
			End With
		Else
			ds = DownloadXML(wc, $"{baseURL()}GetTimeSeriesDescriptionList?LocationIdentifier={LocationID}&Format=xml", False)
			With ds.Tables("TimeSeriesDescriptions")
				For Each dr As DataRow In .Rows
					ret.Add(dr("Identifier"), New clsAquariusDataset With {.LocationID = dr("LocationIdentifier"), .DataID = dr("Identifier"), .ParameterID = dr("Parameter"), .Units = dr("Unit"), .TotalSamples = TestNull(dr("NumPoints"), 0)})
				Next
			End With
		End If
		ds.Dispose()
		Return ret
	End Function

	''' <summary>
	''' Same row mapping as the per-location overload, but it asks for every time series in one call
	''' and reads the singular TimeSeriesDescription table.
	''' </summary>
	Private Function Datasets(wc As WebClientEx) As SortedDictionary(Of String, clsAquariusDataset)
		Dim ret As New SortedDictionary(Of String, clsAquariusDataset)
		Dim ds As DataSet = DownloadXML(wc, $"{baseURL()}GetTimeSeriesDescriptionList?Format=xml", False)
		With ds.Tables("TimeSeriesDescription")
			For Each dr As DataRow In .Rows
				ret.Add(dr("Identifier"), New clsAquariusDataset With {.LocationID = dr("LocationIdentifier"), .DataID = dr("Identifier"), .ParameterID = dr("Parameter"), .Units = dr("Unit"), .TotalSamples = TestNull(dr("NumPoints"), 0)})
			Next
		End With
		ds.Dispose()
		Return ret
	End Function

	''' <summary>
	''' Logs in, fetches the locations and then the time series of every location, and fills a tree
	''' with one node per location and one ticked-or-not child per time series. The per-location
	''' lists sit in a Static dictionary that outlives the call, so later calls on this instance
	''' skip the slow per-location downloads. Any exception clears that dictionary, so the next call
	''' fetches again.
	''' </summary>
	Public Overrides Sub BuildMapping(MappingFile As String)
		Static dictAquariusLocations As New SortedDictionary(Of String, SortedDictionary(Of String, clsAquariusDataset))
		Try
			MyBase.BuildMapping(MappingFile)

			Dim wc As WebClientEx = Nothing
			If ImportForm IsNot Nothing Then
				ImportForm.lblProgress.Text = "Connecting to Aquarius and logging in..."
				Application.DoEvents()
			End If
			Select Case APIVer
				Case enumAPIVer.V1
					Throw New NotSupportedException("Aquarius API V1 is deprecated and no longer supported. Please use API V2 or V2021_1.")
				Case enumAPIVer.V2, enumAPIVer.V2021_1
					' Five minutes, in milliseconds.
					wc = New WebClientEx With {.Timeout = 5 * 60 * 1000}
					Dim dd() As Byte
					Try
						' The returned bytes are not used. A WebException here ends the method
						' with a warning before any list is fetched, and any cookies the server
						' sets stay in wc for the calls that follow.
						dd = wc.DownloadData($"{baseURL()}GetAuthToken?userName={Uri.EscapeDataString(UserName)}&encryptedPassword={Uri.EscapeDataString(Password)}")
					Catch ex As WebException
						WarningMsg($"Unable to connect to Aquarius; check server name and username/password.", "", ex)
						ErrorsOccurred = True
						Exit Sub
					End Try

					If ImportForm IsNot Nothing Then
						ImportForm.lblProgress.Text = "Acquiring Aquarius locations..."
						Application.DoEvents()
					End If
					' Locations are fetched on every call, even when the cached dataset lists are
					' reused, because the tree labels need the location names.
					dictLocations = Locations(wc)
					' The cache is filled only when it is empty, so later calls show the lists as
					' they were when first fetched.
					If dictAquariusLocations.Count = 0 Then
						Dim i As Integer = 0
						For Each kvp As KeyValuePair(Of String, clsAquariusLocation) In dictLocations
							i += 1
							' The division is floating-point and is rounded on assignment. With 7
							' locations, the third gives 300 / 7 = 42.86, which is stored as 43.
							Dim PercentDone As Integer = i * 100 / dictLocations.Count
							If ImportForm IsNot Nothing Then
								ImportForm.lblProgress.Text = $"Acquiring Aquarius datasets {PercentDone}% ({kvp.Key})..."
								Application.DoEvents()
							End If
							dictAquariusLocations.Add(kvp.Key, Datasets(wc, kvp.Key))
						Next
					End If
			End Select

			If ImportForm IsNot Nothing Then
				ImportForm.lblProgress.Text = "Initializing mapping settings..."
				Application.DoEvents()
			End If

			' Loads dictMapping from the mapping file; a False result ends the method without
			' showing the dialog.
			If Not LoadMapping() Then Exit Sub

			With New frmBuildMapping
				.dictMapping = dictMapping
				.Project = New clsProject(WRDBProjectName)
				With .TreeView1
					.CheckBoxes = True

					For Each item In dictAquariusLocations
						' dictLocations(item.Key) throws if a cached location is no longer
						' returned by the server, and the catch below then clears the cache.
						With .Nodes.Add($"{item.Key} - {dictLocations(item.Key).Name}")
							For Each sub_item In item.Value
								' Child nodes use the full time series identifier, which is the
								' same string used as a mapping key and later split by Import.
								.Nodes.Add(sub_item.Key).Checked = dictMapping.ContainsKey(sub_item.Key)
							Next
						End With
					Next

					.SelectedNode = Nothing
					.CollapseAll()
				End With
				If ImportForm IsNot Nothing Then
					ImportForm.lblProgress.Text = ""
					Application.DoEvents()
				End If

				' SaveMapping runs only when the dialog closes with OK.
				If .ShowDialog = DialogResult.OK Then
					SaveMapping()
				End If
			End With
		Catch ex As Exception
			ErrorMsg("", ex)
			dictAquariusLocations.Clear()
		Finally
			If ImportForm IsNot Nothing Then ImportForm.lblProgress.Text = ""
		End Try
	End Sub

	''' <summary>
	''' Returns True when the GetAuthToken call on a new client succeeds, and False otherwise with
	''' the exception in ex. V1 throws instead of returning. The client is discarded afterwards, so
	''' its login is not reused by the caller.
	''' </summary>
	Public Function TestConnection(Optional ByRef ex As Exception = Nothing) As Boolean
		Dim wc As WebClientEx = Nothing
		Select Case APIVer
			Case enumAPIVer.V1
				Throw New NotSupportedException("Aquarius API V1 is deprecated and no longer supported. Please use API V2 or V2021_1.")
			Case enumAPIVer.V2, enumAPIVer.V2021_1
				wc = New WebClientEx With {.Timeout = 5 * 60 * 1000}
				Dim dd() As Byte
				Try
					dd = wc.DownloadData($"{baseURL()}GetAuthToken?userName={Uri.EscapeDataString(UserName)}&encryptedPassword={Uri.EscapeDataString(Password)}")
					Return True
				Catch ex1 As Exception
					ex = ex1
					Return False
				End Try
		End Select
		' Reached only for enum values outside the three named ones.
		Return False
	End Function

	''' <summary>
	''' Downloads to WRDB.xml under a clsTempPath that is disposed on exit, then lets ReadXml infer
	''' tables into a new DataSet, which the caller disposes. With RemoveNamespaces, the regex drops
	''' the prefix from element tags, so "&lt;a:Latitude&gt;" and "&lt;/a:Latitude&gt;" become
	''' "&lt;Latitude&gt;" and "&lt;/Latitude&gt;". Table and column names then match the plain
	''' names the callers look up; prefixed attributes are left as they are.
	''' </summary>
	Private Function DownloadXML(wc As WebClientEx, url As String, Optional RemoveNamespaces As Boolean = False) As DataSet
		Using tempPath As New clsTempPath
			Dim DestinationFile As String = System.IO.Path.Combine(tempPath.Path, "WRDB.xml")
			Dim urlObj As New Uri(url)
			wc.DownloadFile(urlObj, DestinationFile)
			Dim ds As New DataSet()
			If RemoveNamespaces Then
				Dim xmlText As String = File.ReadAllText(DestinationFile)
				Dim pattern As String = "(</?)(\w+:)"
				Dim xmlThatDataSetLikes As String = Regex.Replace(xmlText, pattern, "$1")
				Dim xmlReader As New StringReader(xmlThatDataSetLikes)
				ds.ReadXml(xmlReader)
			Else
				ds.ReadXml(DestinationFile)
			End If
			Return ds
		End Using
	End Function

	'Removes "ResponseVersion" and replaces with one that the DataSet understands.
	Private Function DownloadJson(wc As WebClientEx, url As String) As String
		Try
			Using tempPath As New clsTempPath
				Dim DestinationFile As String = System.IO.Path.Combine(tempPath.Path, "WRDB.json")
				Dim urlObj As New Uri(url)
				wc.DownloadFile(urlObj, DestinationFile)
				Dim jsontext As String = File.ReadAllText(DestinationFile)
				' Finds the first "ResponseVersion", steps back to the last comma before it, and
				' keeps the text up to that comma plus a closing brace. For
				' {"TimeSeriesDescriptions":[...],"ResponseVersion":2,"Summary":"x"} the result is
				' {"TimeSeriesDescriptions":[...]}. Every root property after that comma is
				' dropped, which JsonToDataSet needs because it treats each root property as an
				' array.
				Dim location As Integer = jsontext.LastIndexOf(",", jsontext.IndexOf("ResponseVersion"))
				jsontext = jsontext.Substring(0, location) + "}"
				Return jsontext
			End Using
		Catch ex As Exception
			' A failure in downloading, reading or trimming is rethrown as a WebException carrying
			' the URL, so Import's WebException handler reports it.
			Throw New WebException($"Error downloading JSon data. URL was: {url}", ex)
		End Try
	End Function

	''' <summary>
	''' The caller owns and disposes the returned DataSet.
	''' </summary>
	Private Function DownloadJsonDataset(wc As WebClientEx, url As String) As DataSet
		Dim json As String = DownloadJson(wc, url)

		Return JsonToDataSet(json)
	End Function

	''' <summary>
	''' Turns each root property into a DataTable of the same name, with one row per array element.
	''' Columns come from the first element's property names and are string-typed, so extra
	''' properties on later elements are dropped and missing ones stay DBNull. Nested objects or
	''' arrays are stored as their JSON text. A root property that is not an array makes
	''' EnumerateArray throw, and an empty array gives a table with no columns or rows.
	''' </summary>
	Public Function JsonToDataSet(json As String) As DataSet
		Dim ds As New DataSet()
		Using jsonDoc As JsonDocument = JsonDocument.Parse(json)
			Dim rootElement As JsonElement = jsonDoc.RootElement
			For Each prop In rootElement.EnumerateObject
				Dim dt As New DataTable(prop.Name)
				Dim ja As JsonElement.ArrayEnumerator = prop.Value.EnumerateArray()
				Dim first As Boolean = True
				For Each element In ja
					If first Then
						For Each je2 In element.EnumerateObject
							dt.Columns.Add(je2.Name)
						Next
						first = False
					End If
					Dim dr As DataRow = dt.NewRow
					For Each je2 In element.EnumerateObject
						If dt.Columns.Contains(je2.Name) Then
							dr(je2.Name) = je2.Value.ToString
						End If
					Next
					dt.Rows.Add(dr)
				Next
				ds.Tables.Add(dt)
			Next
		End Using
		Return ds

	End Function

	''' <summary>
	''' Behaves exactly like JsonToDataSet and, despite its name, returns a DataSet.
	''' </summary>
	Public Function JsonToDictionary(json As String) As DataSet
		Dim ds As New DataSet()
		Using jsonDoc As JsonDocument = JsonDocument.Parse(json)
			Dim rootElement As JsonElement = jsonDoc.RootElement
			For Each prop In rootElement.EnumerateObject
				Dim dt As New DataTable(prop.Name)
				Dim ja As JsonElement.ArrayEnumerator = prop.Value.EnumerateArray()
				Dim first As Boolean = True
				For Each element In ja
					If first Then
						For Each je2 In element.EnumerateObject
							dt.Columns.Add(je2.Name)
						Next
						first = False
					End If
					Dim dr As DataRow = dt.NewRow
					For Each je2 In element.EnumerateObject
						If dt.Columns.Contains(je2.Name) Then
							dr(je2.Name) = je2.Value.ToString
						End If
					Next
					dt.Rows.Add(dr)
				Next
				ds.Tables.Add(dt)
			Next
		End Using
		Return ds
	End Function

	''' <summary>
	''' Async counterpart of Locations used by Import. It reports progress per location and turns
	''' null fields into 0 or an empty string. A bad location logs an error and rethrows, which ends
	''' the whole call with that exception, while a cancellation returns Nothing.
	''' </summary>
	Private Async Function LocationsAsync(wc As WebClientEx, prog As IProgress(Of clsProgress), ct As System.Threading.CancellationToken) As Task(Of SortedDictionary(Of String, clsAquariusLocation))
		' Data constructed via API call...
		Dim ret As New SortedDictionary(Of String, clsAquariusLocation)
		Dim ds As DataSet

		ds = Await DownloadXMLAsync(wc, $"{baseURL()}GetLocationDescriptionList?Format=Xml", False)
		Dim dt As DataTable
		dt = ds.Tables("LocationDescription")
		For Each dr As DataRow In dt.Rows
			ret.Add(dr("Identifier"), New clsAquariusLocation With {.ID = dr("Identifier"), .Name = dr("Name")})
		Next
		dt = Nothing

		Dim i As Integer = 0
		Try
			For Each item In ret
				i += 1
				' Progress counts locations, for example 25 of 200.
				prog.Report(New clsProgress("Getting Aquarius location list...", i, ret.Count, True))
				Try
					ds = Await DownloadXMLAsync(wc, $"{baseURL()}GetLocationData?LocationIdentifier={item.Key}&Format=xml", (APIVer >= enumAPIVer.V2021_1))
					Dim dt1 As DataTable
					dt1 = ds.Tables("LocationDataServiceResponse")
					For Each drs As DataRow In dt1.Rows
						With ret(item.Key)
							.Latitude = TestNull(drs("Latitude"), 0.0)
							.Longitude = TestNull(drs("Longitude"), 0.0)
							.Elevation = TestNull(drs("Elevation"), 0.0)
							.TypeName = TestNull(drs("LocationType"), "")
							.Description = TestNull(drs("Description"), "")
						End With
						' The cancellation exception raised here is also caught by the inner
						' handler, so it is logged as a parse error and rethrown before the outer
						' Catch turns it into Nothing.
						ct.ThrowIfCancellationRequested()
					Next
					dt1 = Nothing
				Catch ex As Exception
					AppendError($"Unable To parse XML table for station {item.Key}; remove unnecessary remarks due to bug in API V2.")
					ErrorsOccurred = True
					Throw
				Finally
					ds.Dispose()
				End Try
			Next
		Catch oce As OperationCanceledException
			Return Nothing
		End Try

		Return ret
	End Function

	''' <summary>
	''' Same parsing as Parameters, with the download awaited.
	''' </summary>
	Private Async Function ParametersAsync(wc As WebClientEx) As Task(Of SortedDictionary(Of String, clsAquariusParameter))
		Dim ret As New SortedDictionary(Of String, clsAquariusParameter)
		Dim ds As DataSet
		ds = Await DownloadXMLAsync(wc, $"{baseURL()}GetParameterList?Format=xml", False)
		Dim dt As DataTable
		dt = ds.Tables("ParameterMetadata")
		For Each dr As DataRow In dt.Rows
			ret.Add(dr("Identifier"), New clsAquariusParameter With {.ID = dr("Identifier"), .Name = dr("DisplayName"), .Units = dr("UnitIdentifier")})
		Next
		dt = Nothing
		ds.Dispose()
		Return ret
	End Function

	''' <summary>
	''' Same parsing as Grades, with the download awaited.
	''' </summary>
	Private Async Function GradesAsync(wc As WebClientEx) As Task(Of SortedDictionary(Of String, clsAquariusGrade))
		Dim ret As New SortedDictionary(Of String, clsAquariusGrade)
		Dim ds As DataSet
		ds = Await DownloadXMLAsync(wc, $"{baseURL()}GetGradeList?Format=xml", False)
		Dim dt As DataTable
		dt = ds.Tables("GradeMetadata")
		For Each dr As DataRow In dt.Rows
			ret.Add(dr("Identifier"), New clsAquariusGrade With {.Code = dr("Identifier"), .TypeCode = dr("DisplayName"), .Description = dr("Description")})
		Next
		dt = Nothing
		ds.Dispose()
		Return ret
	End Function

	''' <summary>
	''' Same parsing and version-dependent table choice as Approvals, with the download awaited.
	''' </summary>
	Private Async Function ApprovalsAsync(wc As WebClientEx) As Task(Of SortedDictionary(Of String, clsAquariusApproval))
		Dim ret As New SortedDictionary(Of String, clsAquariusApproval)
		Dim ds As DataSet
		ds = Await DownloadXMLAsync(wc, $"{baseURL()}GetApprovalList?Format=xml", False)
		With ds.Tables(IIf(APIVer >= enumAPIVer.V2021_1, "ApprovalMetadata", "GradeMetadata"))
			For Each dr As DataRow In .Rows
				ret.Add(dr("Identifier"), New clsAquariusApproval With {.Code = dr("Identifier"), .Description = dr("DisplayName")})
			Next
		End With
		ds.Dispose()
		Return ret
	End Function

	''' <summary>
	''' Async copy of the per-location Datasets with the same JSON/XML split by version.
	''' </summary>
	Private Async Function DatasetsAsync(wc As WebClientEx, LocationID As String) As Task(Of SortedDictionary(Of String, clsAquariusDataset))
		Dim ret As New SortedDictionary(Of String, clsAquariusDataset)
		Dim ds As DataSet = Nothing
		If APIVer >= enumAPIVer.V2021_1 Then
			ds = Await DownloadJsonDatasetAsync(wc, $"{baseURL()}GetTimeSeriesDescriptionList?LocationIdentifier={LocationID}&Format=json")
			With ds.Tables("TimeSeriesDescriptions")
				For Each dr As DataRow In .Rows
					ret.Add(dr("Identifier"), New clsAquariusDataset With {.LocationID = dr("LocationIdentifier"), .DataID = dr("Identifier"), .ParameterID = dr("Parameter"), .Units = dr("Unit")})
				Next
			End With
		Else
			ds = Await DownloadXMLAsync(wc, $"{baseURL()}GetTimeSeriesDescriptionList?LocationIdentifier={LocationID}&Format=xml", False)
			With ds.Tables("TimeSeriesDescriptions")
				For Each dr As DataRow In .Rows
					ret.Add(dr("Identifier"), New clsAquariusDataset With {.LocationID = dr("LocationIdentifier"), .DataID = dr("Identifier"), .ParameterID = dr("Parameter"), .Units = dr("Unit"), .TotalSamples = TestNull(dr("NumPoints"), 0)})
				Next
			End With
		End If
		ds.Dispose()
		Return ret
	End Function

	''' <summary>
	''' Async copy of the all-series Datasets overload.
	''' </summary>
	Private Async Function DatasetsAsync(wc As WebClientEx) As Task(Of SortedDictionary(Of String, clsAquariusDataset))
		Dim ret As New SortedDictionary(Of String, clsAquariusDataset)
		Dim ds As DataSet = Await DownloadXMLAsync(wc, $"{baseURL()}GetTimeSeriesDescriptionList?Format=xml", False)
		With ds.Tables("TimeSeriesDescription")
			For Each dr As DataRow In .Rows
				ret.Add(dr("Identifier"), New clsAquariusDataset With {.LocationID = dr("LocationIdentifier"), .DataID = dr("Identifier"), .ParameterID = dr("Parameter"), .Units = dr("Unit"), .TotalSamples = TestNull(dr("NumPoints"), 0)})
			Next
		End With
		ds.Dispose()
		Return ret
	End Function

	''' <summary>
	''' Same as DownloadXML except that the file download is awaited; parsing still runs
	''' synchronously after it.
	''' </summary>
	Private Async Function DownloadXMLAsync(wc As WebClientEx, url As String, Optional RemoveNamespaces As Boolean = False) As Task(Of DataSet)
		Using tempPath As New clsTempPath
			Dim DestinationFile As String = System.IO.Path.Combine(tempPath.Path, "WRDB.xml")
			Dim urlobj As New Uri(url)
			Await wc.DownloadFileTaskAsync(urlobj, DestinationFile)
			Dim ds As New DataSet()
			If RemoveNamespaces Then
				Dim xmlText As String = File.ReadAllText(DestinationFile)
				Dim pattern As String = "(</?)(\w+:)"
				Dim xmlThatDataSetLikes As String = Regex.Replace(xmlText, pattern, "$1")
				Dim xmlReader As New StringReader(xmlThatDataSetLikes)
				ds.ReadXml(xmlReader)
			Else
				ds.ReadXml(DestinationFile)
			End If
			Return ds
		End Using
	End Function

	''' <summary>
	''' Same trimming and exception wrapping as DownloadJson, with an awaited download.
	''' </summary>
	Private Async Function DownloadJsonAsync(wc As WebClientEx, url As String) As Task(Of String)
		Try
			Using tempPath As New clsTempPath
				Dim DestinationFile As String = System.IO.Path.Combine(tempPath.Path, "WRDB.json")
				Dim urlobj As New Uri(url)
				Await wc.DownloadFileTaskAsync(urlobj, DestinationFile)
				Dim jsontext As String = File.ReadAllText(DestinationFile)
				Dim location As Integer = jsontext.LastIndexOf(",", jsontext.IndexOf("ResponseVersion"))
				jsontext = jsontext.Substring(0, location) + "}"
				Return jsontext
			End Using
		Catch ex As Exception
			Throw New WebException($"Error downloading JSon data. URL was: {url}", ex)
		End Try
	End Function

	Private Async Function DownloadJsonDatasetAsync(wc As WebClientEx, url As String) As Task(Of DataSet)
		Dim json As String = Await DownloadJsonAsync(wc, url)
		Return JsonToDataSet(json)
	End Function

	''' <summary>
	''' Runs one import pass: base import, open the connection, check the mapping file, log in, then
	''' load locations, parameters and the mapping. For each mapping entry it deletes rows for the
	''' station and PCode between FirstImportDate and LastImportDate and downloads corrected points
	''' for that range. It inserts those points in one transaction, then upserts the Stations and
	''' PCodes rows in another. Finally it may prune old rows, adds missing grade and approval
	''' codes, and updates the tracking record.
	''' </summary>
	Public Overrides Async Function Import(prog As IProgress(Of clsProgress), progDetail As IProgress(Of clsProgress), ct As Threading.CancellationToken) As Task(Of Boolean)
		Dim sql As String = ""
		Dim tran As DbTransaction = Nothing
		Try
			Await MyBase.Import(prog, progDetail, ct)

			Using db As DbConnection = Project.DB.CreateConnection
				Await db.OpenAsync
				If Not My.Computer.FileSystem.FileExists(MappingFile) Then
					AppendError($"Unable To find specified import mapping file {MappingFile}.")
					prog.Report(New clsProgress("An error occurred; check your settings and log file.", True))
					ErrorsOccurred = True
					Return False
				End If
				Try
					Dim RecID As Integer = 0
					' Schema versions below 3 need an explicit RecID. Numbering continues from the
					' current maximum, or from 0 on an empty table, and goes up by one per
					' inserted row.
					If Project.SchemaVersion < 3 Then RecID = TestNull(Project.DB.ExecuteScalar($"Select MAX(RecID) FROM {Project.DB.AddBrackets(WRDBTable)}"), 0)

					Dim wc As WebClientEx = Nothing
					prog.Report(New clsProgress("Connecting to Aquarius...", True))
					' Or evaluates both sides, so a cancellation requested at this point is
					' reported as a connection failure.
					If Not TestConnection(Nothing) Or ct.IsCancellationRequested Then
						AppendError("Unable to connect to Aquarius; check server name and username/password.")
						ErrorsOccurred = True
						Return False
					End If
					Select Case APIVer
						Case enumAPIVer.V1
							Throw New NotSupportedException("Aquarius API V1 is deprecated and no longer supported. Please use API V2 or V2021_1.")
						Case enumAPIVer.V2, enumAPIVer.V2021_1
							' TestConnection used its own client, so a new client logs in again
							' here. This instance then serves every later request in the import.
							wc = New WebClientEx With {.Timeout = 5 * 60 * 1000}
							Try
								Dim dd() As Byte = wc.DownloadData(New Uri($"{baseURL()}GetAuthToken?userName={Uri.EscapeDataString(UserName)}&encryptedPassword={Uri.EscapeDataString(Password)}"))
								ct.ThrowIfCancellationRequested()
							Catch ex As Exception
								AppendError("Unable to connect to Aquarius; check server name and username/password.", ex)
								ErrorsOccurred = True
								Return False
							End Try
							prog.Report(New clsProgress("Getting Aquarius location list...", True))
							' LocationsAsync returns Nothing on cancellation, and the check below
							' throws in that case before dictLocations is used.
							dictLocations = Await LocationsAsync(wc, prog, ct)
							ct.ThrowIfCancellationRequested()
							prog.Report(New clsProgress("Getting Aquarius parameter list...", True))
							dictParameters = Await ParametersAsync(wc)
							ct.ThrowIfCancellationRequested()
					End Select

					Dim CurrentImportRecord As Integer = 0
					If Not LoadMapping() Then Return False
					Dim CurrentMapItem As Integer = 0
					Dim TotalMapItems As Integer = dictMapping.Count
					For Each kvp As KeyValuePair(Of String, clsMapping) In dictMapping
						ct.ThrowIfCancellationRequested()
						Dim key As String = kvp.Key
						' Mapping keys take the form Param.Label@Location. For "Stage.Telem@LOC1":
						' AquariusLoc = "Stage.Telem", AquariusLID = "LOC1", AquariusLocTrim =
						' "Stage" (looked up as the parameter) and AquariusParamTrim = "Telem"
						' (matched against series labels). Text after a second dot is ignored. A
						' key lacking "@" or "." throws IndexOutOfRangeException, which ends the
						' import through the generic handler.
						Dim AquariusLoc As String = key.Split("@")(0)
						Dim AquariusLID As String = key.Split("@")(1)
						Dim AquariusLocTrim As String = AquariusLoc.Split(".")(0)
						Dim AquariusParamTrim As String = AquariusLoc.Split(".")(1)

						' Rewrites two exact label spellings from mapping keys before they are
						' compared with server labels; every other label passes unchanged.
						If AquariusParamTrim = "WS  AVG" Then AquariusParamTrim = "WS AVG"
						If AquariusLID = "GUA" And AquariusParamTrim = "Telem Shaft" Then
							AquariusParamTrim = "Telem Shaft 4611"
						End If

						' An unknown parameter stops the whole import and leaves rows from earlier
						' mapping entries committed.
						If Not dictParameters.ContainsKey(AquariusLocTrim) Then
							AppendLog($"Invalid parameter in mapping file: {AquariusLocTrim} for {key}")
							ErrorsOccurred = True
							Return False
						End If
						' This equals AquariusLocTrim, since dictParameters is keyed by
						' identifier.
						Dim AquariusParam As String = dictParameters(AquariusLocTrim).ID
						Dim WRDB_Station_ID = kvp.Value.StationID
						Dim WRDB_PCode As String = kvp.Value.PCode
						Dim WRDB_Depth As Double = kvp.Value.Depth
						Dim WRDB_LCode As String = kvp.Value.LCode
						Dim WRDB_CCode As String = kvp.Value.CCode
						Dim WRDB_QCode As String = kvp.Value.QCode

						prog.Report(New clsProgress($"Importing Aquarius: '{AquariusLID}/{AquariusParam}/{AquariusParamTrim}' to WRDB '{WRDB_Station_ID}/{WRDB_PCode}'{vbCrLf}Date range: {FirstImportDate:g} to {LastImportDate:g}{vbCrLf}Total records added to {WRDBTable}: {CurrentImportRecord:N0}", CurrentMapItem, TotalMapItems <> 0))
						progDetail.Report(New clsProgress("Deleting records for Station ID and PCode in date range...", True))

						' Clears the target range, with both ends inclusive through BETWEEN,
						' outside any transaction. A later failure for this entry therefore leaves
						' the range empty rather than restoring the old rows.
						Await Project.DB.ExecuteNonQueryAsync($"DELETE FROM {Project.FullTableName(WRDBTable)} {vbCrLf}WHERE Station_ID={Project.DB.SQLTextString(WRDB_Station_ID)}{vbCrLf}AND PCode={Project.DB.SQLTextString(WRDB_PCode)}{vbCrLf}AND Date_Time BETWEEN {Project.DB.SQLDateTime(FirstImportDate)} {vbCrLf}AND {Project.DB.SQLDateTime(LastImportDate)}")
						CurrentMapItem += 1

						Select Case APIVer
							Case enumAPIVer.V1
								Throw New NotSupportedException("Aquarius API V1 is deprecated and no longer supported. Please use API V2 or V2021_1.")
							Case enumAPIVer.V2
								' The IIf condition is the constant False, so the URL always
								' requests GetTimeSeriesCorrectedData. The series is addressed by
								' the full mapping key.
								Dim url As String = $"{baseURL()}" &
									$"{IIf(False, "GetTimeSeriesRawData", "GetTimeSeriesCorrectedData")}" &
									$"?TimeSeriesIdentifier={key}&GetParts=PointsOnly" &
									$"&QueryFrom={FirstImportDate:yyyy-MM-ddTHH:mm:ss.fffzzz}" &
									$"&QueryTo={LastImportDate:yyyy-MM-ddTHH:mm:ss.fffzzz}&Format=xml"
								Dim dsV2 As DataSet = Await DownloadXMLAsync(wc, url)
								' When the response holds no points, ReadXml infers no
								' TimeSeriesPoint table, and this entry only refreshes the support
								' tables.
								If dsV2.Tables.Contains("TimeSeriesPoint") Then
									Dim dtV2 As DataTable = dsV2.Tables("TimeSeriesPoint")
									tran = db.BeginTransaction
									For Each drv2 As DataRow In dtV2.Rows
										ct.ThrowIfCancellationRequested()
										' Empty or null values become NaN and are skipped below.
										' The timestamp comes from the child row that ReadXml
										' creates for the nested Timestamp element.
										Dim d As Double = If(String.IsNullOrEmpty(TestNull(drv2("Value"), "")), Double.NaN, Double.Parse(drv2("Value"), CultureInfo.InvariantCulture))
										Dim dt As Date = TestNull(Date.Parse(drv2.GetChildRows("TimeSeriesPoint_Timestamp")(0)("DateTime"), CultureInfo.InvariantCulture), Date.MinValue)
										Dim grade As String = TestNull(drv2("Grade"), "")
										Dim approval As String = TestNull(drv2("Approval"), "")
										If Not Double.IsNaN(d) And dt <> Date.MinValue Then
											RecID += 1
											' The V2 insert also fills SCode from the grade and
											' QCode from the approval, and it supplies RecID
											' whatever the schema version.
											sql = $"INSERT INTO {Project.FullTableName(WRDBTable)} {vbCrLf}" &
												"(RecID, Station_ID, PCode, Date_Time, Result, Depth_M, SCode, QCode, LCode, CCode, Create_Update, Owner) " &
												$"{vbCrLf}VALUES ({vbCrLf}" &
												$"{RecID}, {vbCrLf}" &
												$"{Project.DB.SQLTextString(WRDB_Station_ID.ToUpper, 25)}, {vbCrLf}" &
												$"{Project.DB.SQLTextString(WRDB_PCode.ToUpper, 10)}, {vbCrLf}" &
												$"{Project.DB.SQLDateTime(dt)}, {vbCrLf}" &
												$"{Project.DB.SQLNumeric(d)}, {vbCrLf}" &
												$"{Project.DB.SQLNumeric(WRDB_Depth)}, {vbCrLf}" &
												$"{Project.DB.SQLTextString(grade.ToUpper, 3)}, {vbCrLf}" &
												$"{Project.DB.SQLTextString(approval.ToUpper, 1)}, {vbCrLf}" &
												$"{Project.DB.SQLTextString(WRDB_LCode.ToUpper, 3)}, {vbCrLf}" &
												$"{Project.DB.SQLTextString(WRDB_CCode.ToUpper, 3)}, {vbCrLf}" &
												$"{Project.DB.SQLDateTime(Now)}, {vbCrLf}" &
												$"{Project.DB.SQLTextString(ApplicationSettings.UserName, 3)})"
											Await Project.DB.ExecuteNonQueryAsync(sql, tran)
											CurrentImportRecord += 1
											' On cancel, the inserts for this series are rolled
											' back, but the DELETE above has already taken effect.
											If ProgressForm?.IsCancelled Or ct.IsCancellationRequested Then
												AppendLog($"Import cancelled by user while importing {key} to {WRDBTable}. Although some records may have been imported, the transaction for this operation will be rolled back.")
												ErrorsOccurred = True
												tran.Rollback()
												Return False
											End If
										End If
									Next
									tran.Commit()
									dtV2 = Nothing
								End If
								dsV2.Dispose()
							' V2021_1 resolves series through unique IDs. It lists the IDs for the
							' location and parameter, fetches each ID's description, and imports
							' only those whose Label equals AquariusParamTrim, ignoring case. Each
							' matching ID is imported in its own transaction.
							Case enumAPIVer.V2021_1
								progDetail.Report(New clsProgress($"Retrieving Aquarius time series for location and parameter...", True))
								Dim url2 As String = $"{baseURL()}" &
										$"GetTimeSeriesUniqueIdList" &
										$"?LocationIdentifier={AquariusLID}" &
										$"&Parameter={AquariusParam.Replace(" ", "%20")}" &
										$"&Format=json"
								Dim ds2 As DataSet = Await DownloadJsonDatasetAsync(wc, url2)
								Dim count As Integer = 0
								If ds2.Tables.Contains("TimeSeriesUniqueIds") Then
									Dim dt2 As DataTable = ds2.Tables("TimeSeriesUniqueIds")
									Dim found As Boolean = False
									For Each dr2 As DataRow In dt2.Rows
										Dim UniqueID As String = TestNull(dr2("UniqueID"), "")
										If UniqueID = "" Then Continue For
										Dim Label As String = ""

										Dim url3 As String = $"{baseURL()}" &
											$"GetTimeSeriesDescriptionListByUniqueId" &
											$"?TimeSeriesUniqueIDs={UniqueID}"
										Dim dsDesc As DataSet = Await DownloadJsonDatasetAsync(wc, url3)
										If dsDesc.Tables.Contains("TimeSeriesDescriptions") Then
											Dim TimeSeriesDescription As DataTable = dsDesc.Tables("TimeSeriesDescriptions")
											' The label is taken only when exactly one description
											' comes back; otherwise it stays empty and the
											' comparison below skips this ID.
											If TimeSeriesDescription.Rows.Count = 1 Then
												Label = TimeSeriesDescription.Rows(0)("Label")
											End If
											TimeSeriesDescription = Nothing
										End If
										If Label.ToUpper <> AquariusParamTrim.ToUpper Then
											Continue For
										End If
										found = True
										progDetail.Report(New clsProgress($"Downloading time series from Aquarius and parsing...", True))

										Dim url As String = $"{baseURL()}" &
											$"{ IIf(False, "GetTimeSeriesRawData", "GetTimeSeriesCorrectedData")}" &
											$"?TimeSeriesUniqueID= {UniqueID}&GetParts=PointsOnly" &
											$"&QueryFrom={FirstImportDate:yyyy-MM-ddTHH:mm:ss.fffzzz}" &
											$"&QueryTo={LastImportDate:yyyy-MM-ddTHH:mm:ss.fffzzz}&Format=xml"
										Dim xds = Await DownloadXMLAsync(wc, url)
										If xds.Tables.Contains("TimeSeriesPoint") Then
											Dim xdt = xds.Tables("TimeSeriesPoint")
											tran = db.BeginTransaction
											' A first pass counts only the points the resample
											' filter will keep, which gives the denominator for
											' the detailed progress bar. NaN values are still
											' counted here.
											Dim TotalSamples2 As Integer = 0
											For Each xdr2 As DataRow In xdt.Rows
												Dim dt As Date = TestNull(Date.Parse(xdr2.GetChildRows("TimeSeriesPoint_Timestamp")(0).GetChildRows("Timestamp_DateTimeOffset")(0)("DateTime"), CultureInfo.InvariantCulture), Date.MinValue)
												If Resample And ResampleInterval <> 0 Then
													' TotalMinutes keeps seconds as a fraction. With
													' ResampleInterval = 60, a point at 13:00:00 (780
													' minutes) is kept, while 13:15 (795, remainder 15)
													' and 13:00:30 (780.5) are dropped. An interval of
													' 15 keeps each quarter hour.
													If dt.TimeOfDay.TotalMinutes Mod ResampleInterval = 0 Then
														TotalSamples2 += 1
													End If
												Else
													TotalSamples2 += 1
												End If
											Next
											For Each xdr2 As DataRow In xdt.Rows
												ct.ThrowIfCancellationRequested()
												' The value and timestamp sit in nested child rows
												' that ReadXml builds from the Value and Timestamp
												' elements. Here the timestamp sits one level deeper
												' than in the V2 branch.
												Dim d As Double = If(String.IsNullOrEmpty(TestNull(xdr2.GetChildRows("TimeSeriesPoint_Value")(0)("Numeric"), "")), Double.NaN, Double.Parse(xdr2.GetChildRows("TimeSeriesPoint_Value")(0)("Numeric"), CultureInfo.InvariantCulture))
												Dim dt As Date = TestNull(Date.Parse(xdr2.GetChildRows("TimeSeriesPoint_Timestamp")(0).GetChildRows("Timestamp_DateTimeOffset")(0)("DateTime"), CultureInfo.InvariantCulture), Date.MinValue)
												'Add only one point per hour if resampling is true. 
												'Don't worry about shifting from UTC to other time zones; EQuIS point selection is based on UTC time.
												'Downstream processing can handle shifting and resampling.
												If Resample And ResampleInterval <> 0 Then
													If dt.TimeOfDay.TotalMinutes Mod ResampleInterval <> 0 Then
														Continue For
													End If
												End If
												If Not Double.IsNaN(d) And dt <> Date.MinValue Then
													' From schema version 3 on, RecID is left out of the
													' insert. Unlike the V2 branch, this branch writes
													' no SCode or QCode.
													If Project.SchemaVersion < 3 Then
														RecID += 1
														sql = $"INSERT INTO {Project.FullTableName(WRDBTable)} {vbCrLf}" &
														"(RecID, Station_ID, PCode, Date_Time, Result, Depth_M, LCode, CCode, Create_Update, Owner) " &
														$"{vbCrLf}VALUES ({vbCrLf}" &
														$"{RecID}, {vbCrLf}" &
														$"{Project.DB.SQLTextString(WRDB_Station_ID.ToUpper, 25)}, {vbCrLf}" &
														$"{Project.DB.SQLTextString(WRDB_PCode.ToUpper, 10)}, {vbCrLf}" &
														$"{Project.DB.SQLDateTime(dt)}, {vbCrLf}" &
														$"{Project.DB.SQLNumeric(d)}, {vbCrLf}" &
														$"{Project.DB.SQLNumeric(WRDB_Depth)}, {vbCrLf}" &
														$"{Project.DB.SQLTextString(WRDB_LCode.ToUpper, 3)}, {vbCrLf}" &
														$"{Project.DB.SQLTextString(WRDB_CCode.ToUpper, 3)}, {vbCrLf}" &
														$"{Project.DB.SQLDateTime(Now)}, {vbCrLf}" &
														$"{Project.DB.SQLTextString(ApplicationSettings.UserName, 3)})"
													Else
														sql = $"INSERT INTO {Project.FullTableName(WRDBTable)} {vbCrLf}" &
														"(Station_ID, PCode, Date_Time, Result, Depth_M, LCode, CCode, Create_Update, Owner) " &
														$"{vbCrLf}VALUES ({vbCrLf}" &
														$"{Project.DB.SQLTextString(WRDB_Station_ID.ToUpper, 25)}, {vbCrLf}" &
														$"{Project.DB.SQLTextString(WRDB_PCode.ToUpper, 10)}, {vbCrLf}" &
														$"{Project.DB.SQLDateTime(dt)}, {vbCrLf}" &
														$"{Project.DB.SQLNumeric(d)}, {vbCrLf}" &
														$"{Project.DB.SQLNumeric(WRDB_Depth)}, {vbCrLf}" &
														$"{Project.DB.SQLTextString(WRDB_LCode.ToUpper, 3)}, {vbCrLf}" &
														$"{Project.DB.SQLTextString(WRDB_CCode.ToUpper, 3)}, {vbCrLf}" &
														$"{Project.DB.SQLDateTime(Now)}, {vbCrLf}" &
														$"{Project.DB.SQLTextString(ApplicationSettings.UserName, 3)})"
													End If
													Await Project.DB.ExecuteNonQueryAsync(sql, tran)
													CurrentImportRecord += 1
													count += 1
													' Detailed progress is reported every 100 rows, for
													' example 300 of 1,250.
													If count Mod 100 = 0 Then
														progDetail.Report(New clsProgress("Adding Aquarius records to table...", count, TotalSamples2, True))
													End If
													If ProgressForm?.IsCancelled Or ct.IsCancellationRequested Then
														AppendLog($"Import cancelled by user while importing {key} to {WRDBTable}. Although some records may have been imported, the transaction for this operation will be rolled back.")
														ErrorsOccurred = True
														tran.Rollback()
														Return False
													End If
												End If
											Next
											progDetail.Report(New clsProgress("Committing Aquarius transaction...", True))
											' Each matching unique ID commits separately, so
											' earlier matches stay committed if a later one fails.
											tran.Commit()
											xdt = Nothing
										End If
										xds.Dispose()
									Next
									'Moved outside of For Each DataRow above because it was being evaluated once for each record.
									'Its better to do it once after evaluating all metadata UIDs.
									If Not found Then
										AppendError($"Warning: unable to find dataset with the specified label {AquariusParamTrim} at {AquariusLID}/{AquariusParam}. This is likely due to anomalies in the Aquarius system that require correction (or the addition of a programmatic workaround in WRDB's code).")
									End If
									dt2 = Nothing
								End If
								ds2.Dispose()
						End Select

						' The location is checked after this entry's points have been committed.
						' Returning here also switches the tray icon and the dashboard tab label
						' to their error state.
						If Not dictLocations.ContainsKey(AquariusLID) Then
							AppendLog($"Invalid location in mapping file: {AquariusLID}")
							ErrorsOccurred = True
							Tray.Icon = My.Resources.WrdbError
							If DashboardForm IsNot Nothing Then
								DashboardForm.TabPage2.Text = "Log File (Errors)"
							End If
							Return False
						End If
						ct.ThrowIfCancellationRequested()

						progDetail.Report(New clsProgress("Updating support tables...", True))
						' The Stations and PCodes updates share one transaction per mapping entry;
						' a failure in either rolls back both and stops the import.
						tran = db.BeginTransaction
						' Update Stations table..
						Dim loc As clsAquariusLocation = dictLocations(AquariusLID)
						' Update-or-insert in a single T-SQL batch keyed on the WRDB station ID.
						' Values come from the server's location record rather than the mapping,
						' and Station_Type is upper-cased after quoting.
						sql = $"IF EXISTS (SELECT * FROM {Project.FullTableName(clsProject.enumTableTypes.Stations)} Stations WHERE Station_ID={Project.DB.SQLTextString(WRDB_Station_ID, 25)}) {vbCrLf}" &
									$"UPDATE {Project.FullTableName(clsProject.enumTableTypes.Stations)} SET {vbCrLf}" &
									$"Station_Name={Project.DB.SQLTextString(loc.Name, 60)},{vbCrLf}" &
									$"Station_Type={Project.DB.SQLTextString(loc.TypeName, 60).ToUpper},{vbCrLf}" &
									$"Other={Project.DB.SQLTextString(loc.Description, 50)},{vbCrLf}" &
									$"Latitude={Project.DB.SQLNumeric(loc.Latitude)},{vbCrLf}" &
									$"Longitude={Project.DB.SQLNumeric(loc.Longitude)},{vbCrLf}" &
									$"Elevation={Project.DB.SQLNumeric(loc.Elevation)},{vbCrLf}" &
									$"Create_Update={Project.DB.SQLDateTime(Now)} {vbCrLf}" &
									$"WHERE Station_ID={Project.DB.SQLTextString(WRDB_Station_ID, 25)}" & vbCrLf &
									$"ELSE {vbCrLf}" &
									$"INSERT INTO {Project.FullTableName(clsProject.enumTableTypes.Stations)} (Station_ID, Station_Name, Station_Type, Other, Latitude, Longitude, Elevation, Create_Update) {vbCrLf}" &
									$"VALUES ({vbCrLf}" &
									$"{Project.DB.SQLTextString(WRDB_Station_ID, 25)},{vbCrLf}" &
									$"{Project.DB.SQLTextString(loc.Name, 60)},{vbCrLf}" &
									$"{Project.DB.SQLTextString(loc.TypeName, 60).ToUpper},{vbCrLf}" &
									$"{Project.DB.SQLTextString(loc.Description, 50)},{vbCrLf}" &
									$"{Project.DB.SQLNumeric(loc.Latitude)},{vbCrLf}" &
									$"{Project.DB.SQLNumeric(loc.Longitude)},{vbCrLf}" &
									$"{Project.DB.SQLNumeric(loc.Elevation)},{vbCrLf}" &
									$"{Project.DB.SQLDateTime(Now)})"
						Try
							Await Project.DB.ExecuteNonQueryAsync(sql, tran)
						Catch ex As Exception
							AppendError($"Error updating Stations table for location {AquariusLID}: {sql}", ex)
							tran.Rollback()
							Return False
						End Try
						loc = Nothing
						ct.ThrowIfCancellationRequested()

						'' Update PCodes table...
						Dim param As clsAquariusParameter = dictParameters(AquariusLocTrim)
						' Same update-or-insert pattern for the PCode, using the parameter's
						' display name and unit identifier.
						sql = $"IF EXISTS (SELECT * FROM {Project.FullTableName(clsProject.enumTableTypes.PCodes)} PCodes WHERE PCode={Project.DB.SQLTextString(WRDB_PCode, 10)}) {vbCrLf}" &
									$"UPDATE {Project.FullTableName(clsProject.enumTableTypes.PCodes)} SET {vbCrLf}" &
									$"Anal_Name={Project.DB.SQLTextString(param.Name, 60)},{vbCrLf}" &
									$"Units={Project.DB.SQLTextString(param.Units, 60)}{vbCrLf}" &
									$"WHERE PCode={Project.DB.SQLTextString(WRDB_PCode, 10)}" &
									$"{vbCrLf}" &
									$"ELSE {vbCrLf}" &
									$"INSERT INTO {Project.FullTableName(clsProject.enumTableTypes.PCodes)} (PCode,Anal_Name,Units) {vbCrLf}" &
									$"VALUES ({vbCrLf}" &
									$"{Project.DB.SQLTextString(WRDB_PCode, 10)},{vbCrLf}" &
									$"{Project.DB.SQLTextString(param.Name, 60)},{vbCrLf}" &
									$"{Project.DB.SQLTextString(param.Units, 60)})"
						Try
							Await Project.DB.ExecuteNonQueryAsync(sql, tran)
						Catch ex As Exception
							AppendError($"Error updating PCodes table for location {AquariusLID}: {sql}", ex)
							tran.Rollback()
							Return False
						End Try
						param = Nothing

						tran.Commit()
					Next

					' Comparing a Date with Nothing tests against Date.MinValue, so pruning runs
					' only when a cutoff is set. It runs outside any transaction and covers all
					' stations in the table.
					If Not DeleteBeforeDate = Nothing Then
						Dim i As Integer = Await Project.DB.ExecuteNonQueryAsync($"DELETE FROM {Project.FullTableName(WRDBTable)} WHERE Date_Time<{Project.DB.SQLDateTime(DeleteBeforeDate)}")
						AppendLog($"Deleted {i} records from {WRDBTable} before {DeleteBeforeDate:d}.")
					End If

					'Aquarius rating tables do not apply to WRDB system.

					'Import grades and approvals...
					Dim dictGrades As SortedDictionary(Of String, clsAquariusGrade) = Nothing
					Select Case APIVer
						Case enumAPIVer.V1
							Throw New NotSupportedException("Aquarius API V1 is deprecated and no longer supported. Please use API V2 or V2021_1.")
						Case enumAPIVer.V2, enumAPIVer.V2021_1
							' Grades use the synchronous download while approvals below use the
							' async one; both reuse the logged-in client.
							dictGrades = Grades(wc)
					End Select
					tran = db.BeginTransaction
					'Grades...
					For Each item In dictGrades
						ct.ThrowIfCancellationRequested()
						' Grades become SCODE entries in the Validation table. Existing codes are
						' left as they are, so a description changed on the server is not copied.
						sql = $"IF NOT EXISTS({vbCrLf}" &
								$"SELECT * {vbCrLf}" &
								$"FROM {Project.FullTableName(clsProject.enumTableTypes.Validation)} Validation {vbCrLf}" &
								$"WHERE {vbCrLf}" &
								$"Field_Name='SCODE' AND Valid_Value={Project.DB.SQLTextString(item.Value.Code, 3)}){vbCrLf}" &
								$"INSERT INTO {Project.FullTableName(clsProject.enumTableTypes.Validation)} (Field_Name,Valid_Value,Description){vbCrLf}" &
								$"VALUES ({vbCrLf}" &
								$"{Project.DB.SQLTextString("SCODE")},{vbCrLf}" &
								$"{Project.DB.SQLTextString(item.Value.Code, 3)},{vbCrLf}" &
								$"{Project.DB.SQLTextString(item.Value.Description, 120)})"
						Await Project.DB.ExecuteNonQueryAsync(sql, tran)
					Next
					Dim dictApprovals As SortedDictionary(Of String, clsAquariusApproval) = Nothing
					Select Case APIVer
						Case enumAPIVer.V1
							Throw New NotSupportedException("Aquarius API V1 is deprecated and no longer supported. Please use API V2 or V2021_1.")
						Case enumAPIVer.V2, enumAPIVer.V2021_1
							dictApprovals = Await ApprovalsAsync(wc)
					End Select
					For Each item In dictApprovals
						ct.ThrowIfCancellationRequested()
						' Approvals go into QCodes, with a length of 1 passed for the code.
						' Existing QCodes are not updated.
						sql = $"IF NOT EXISTS(SELECT * FROM {Project.FullTableName(clsProject.enumTableTypes.QCodes)} QCodes WHERE QCode={Project.DB.SQLTextString(item.Value.Code, 1)}){vbCrLf}" &
									$"INSERT INTO {Project.FullTableName(clsProject.enumTableTypes.QCodes)} (QCode,QCode_Name){vbCrLf}" &
									$"VALUES ({vbCrLf}" &
									$"{Project.DB.SQLTextString(item.Value.Code, 1)},{vbCrLf}" &
									$"{Project.DB.SQLTextString(item.Value.Description, 30)})"
						Await Project.DB.ExecuteNonQueryAsync(sql, tran)
					Next
					' Grade and approval inserts commit together in one transaction.
					tran.Commit()
					tran.Dispose()

					' Refreshes the tracking record with the table's current row count.
					Project.UpdateTrackingRecord(WRDBTable, Project.GetRecordCount(WRDBTable), True)
					AppendLog($"Imported {CurrentImportRecord} new records to {WRDBProjectName}/{WRDBTable}.")

				Catch ex As System.Net.WebException
					' Web failures land here, including those wrapped by the JSON download
					' helpers.
					AppendError("Error occurred while trying to import from Aquarius; it is likely that the mapping file contains an invalid location identifier.", ex)
					ErrorsOccurred = True
					Return False
				Catch ex As Exception
					AppendError("Error occurred while trying to import from Aquarius.", ex)
					ErrorsOccurred = True
					Return False
				Finally
					prog.Report(Nothing)
				End Try
			End Using
			Return True
		Catch ex As Exception
			' Handles failures outside the inner block, such as in the base import or while
			' opening the connection, and logs the last SQL text built.
			If tran IsNot Nothing Then tran.Rollback()
			ErrorsOccurred = True
			AppendError($"Error occurred while trying to import. Last SQL statement was: {sql}", ex)
			Return False
		Finally
			If ct.IsCancellationRequested Then AppendError("Cancellation was requested")
			If tran IsNot Nothing Then tran.Dispose()
		End Try
	End Function
End Class
