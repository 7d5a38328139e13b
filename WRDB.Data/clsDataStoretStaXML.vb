' Loads a STORET-style XML station file into an in-memory table of seven string columns, one row
' per monitoring location, and then serves those rows through Read. All parsing happens in
' Initialize: DataSet.ReadXml infers tables and relations from the XML, and each Organization row
' is followed to its description and its monitoring locations. The table is named after the file,
' and that name is the only table listed. Read copies the row at mRecordNum into mItems.
Imports System.IO

Public Class clsDataStoretStaXML
    Inherits clsData

    ''' <summary>
    ''' Holds the tables and relations inferred from the XML; it is only read during Initialize.
    ''' </summary>
    Private ReadOnly mDataSet As New DataSet
    ''' <summary>
    ''' Flattened output with one string column for each name in mFieldNames, in the same order.
    ''' </summary>
    Private ReadOnly mDataTable As New DataTable
    Private mNumRecords As Integer 'Number of records in the dataset

    Public Overrides Sub Initialize(_Filename As String)

        MyBase.Initialize(_Filename)

        mDataType = enumDataType.StoretXML
        mFieldNames.Add("Station_ID")
        mFieldNames.Add("Station_Name")
        mFieldNames.Add("Station_Type")
        mFieldNames.Add("Agency")
        mFieldNames.Add("Agency_Name")
        mFieldNames.Add("Latitude")
        mFieldNames.Add("Longitude")

        ' Set up Data table
        For Each fn As String In mFieldNames
            mDataTable.Columns.Add(fn, GetType(String))
        Next

        ' read data into the dataset:
        Using fsXML As New FileStream(mFilename, FileMode.Open, FileAccess.Read)
            mDataSet.ReadXml(fsXML)

            If mDataSet.Tables.Count > 0 Then

                ' When the XML yields any tables at all, an Organization table is assumed to
                ' exist.
                For Each drOrg As DataRow In mDataSet.Tables("Organization").Rows
                    ' Data Table "OrganizationDescription" is always = 1, so use row() to pull
                    Dim drOrgDesc As DataRow = drOrg.GetChildRows("Organization_OrganizationDescription")(0)
                    Dim strOrgName As String = CStr(TestNull(drOrgDesc("OrganizationIdentifier"), ""))
                    Dim strFullName As String = CStr(TestNull(drOrgDesc("OrganizationFormalName"), ""))
                    ' Each location adds one row whose Station_ID is the trimmed identifier, "+",
                    ' and the trimmed organization identifier, e.g. " A1 " and "ORG" give
                    ' "A1+ORG"; station type and agency are upper-cased.
                    For Each drMonitoringLocation As DataRow In drOrg.GetChildRows("Organization_MonitoringLocation")
                        Dim stationID As String = ""
                        Dim stationName As String = ""
                        Dim stationType As String = ""
                        Dim Latitude As String = ""
                        Dim Longitude As String = ""
                        Dim IDCombo As String

                        ' With several identity rows the last one wins; with none the fields stay
                        ' empty.
                        For Each drMLI As DataRow In drMonitoringLocation.GetChildRows("MonitoringLocation_MonitoringLocationIdentity")
                            stationID = CStr(TestNull(drMLI("MonitoringLocationIdentifier"), ""))
                            stationName = CStr(TestNull(drMLI("MonitoringLocationName"), ""))
                            stationType = CStr(TestNull(drMLI("MonitoringLocationTypeName"), ""))
                            Dim locationID As String = CStr(TestNull(drMLI("MonitoringLocation_ID"), ""))
                        Next

                        ' Coordinates are kept as text exactly as the XML gives them; only
                        ' trimming is applied later.
                        For Each drMLG As DataRow In drMonitoringLocation.GetChildRows("MonitoringLocation_MonitoringLocationGeospatial")
                            Latitude = CStr(TestNull(drMLG("LatitudeMeasure"), ""))
                            Longitude = CStr(TestNull(drMLG("LongitudeMeasure"), ""))
                        Next

                        ' Make the station ID combo:
                        IDCombo = stationID.Trim & "+" & strOrgName.Trim

                        ' Fill the Data table:
                        mDataTable.Rows.Add(New Object() {IDCombo, stationName.Trim, stationType.ToUpper.Trim, strOrgName.ToUpper.Trim, strFullName.Trim, Latitude.Trim, Longitude.Trim})

                    Next
                Next
            End If
        End Using

        mNumRecords = mDataTable.Rows.Count
        mActiveTable = Path.GetFileNameWithoutExtension(mFilename)
        mTableNames.Add(mActiveTable)
        ' Setting the table happens only after all rows are loaded.
        ActiveTable = mActiveTable

    End Sub

    Public Overrides Function Read() As Boolean

        ' An empty table returns False at once, so no row is indexed.
        If Not MyBase.Read() Or mDataTable.Rows.Count = 0 Then Return False ' We have reached the end of the file.

        mItems.Clear()
        For col As Integer = 0 To mDataTable.Columns.Count - 1
            mItems.Add(CStr(mDataTable.Rows(mRecordNum)(col)))
        Next

        ' Returns False on the last row even though that row was just copied, e.g. with 3 rows,
        ' True at index 0 and 1 and False at index 2.
        Return mRecordNum < mDataTable.Rows.Count - 1

    End Function

    Public Overrides Function PercentComplete() As Double
        ' Divides by the last index, e.g. index 2 of 5 rows gives 50.
        Return mRecordNum * 100.0 / (mNumRecords - 1)
    End Function

#Region "IDisposable Support"

    Private disposed As Boolean = False

    Protected Overrides Sub Dispose(disposing As Boolean)

        If Not Me.disposed Then
            If disposing Then
                If mDataTable IsNot Nothing Then mDataTable.Dispose()
                If mDataSet IsNot Nothing Then mDataSet.Dispose()
            End If
        End If
        Me.disposed = True

    End Sub

#End Region


End Class
