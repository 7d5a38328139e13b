' Loads monitoring-station records from an XML file into an in-memory table of seven string
' columns, then serves them one row at a time through the base record-reading interface.
' Initialize does all the parsing up front. It walks each Organization row, takes agency details
' from that row's first description row, and adds one table row for each monitoring location. Read
' and PercentComplete only index into that table, using the record number kept by the base class,
' so Initialize must run before either of them.
Imports System.IO

Public Class clsDataCuahsiSta
    Inherits clsData

    ''' <summary>
    ''' The DataSet holds the raw XML tables and their parent-child relations, while mDataTable
    ''' holds the flattened station rows that Read serves.
    ''' </summary>
    Private ReadOnly mDataSet As New DataSet
    Private ReadOnly mDataTable As New DataTable
    ''' <summary>
    ''' Captured at the end of Initialize and used as the divisor in PercentComplete.
    ''' </summary>
    Private mNumRecords As Integer

    ''' <summary>Initialize this instance of the class</summary>
    ''' <param name="_AreaOfInterest">Filename of the monitoring stations</param>
    Public Overrides Sub Initialize(_AreaOfInterest As String)
        MyBase.Initialize(_AreaOfInterest)
        mDataType = enumDataType.CuashiSta

        'Initialize field names
        mFieldNames.Add("Station_ID")
        mFieldNames.Add("Station_Name")
        mFieldNames.Add("Station_Type")
        mFieldNames.Add("Agency")
        mFieldNames.Add("Agency_Name")
        mFieldNames.Add("Latitude")
        mFieldNames.Add("Longitude")

        'Setup Data Table
        For Each sFieldName As String In mFieldNames
            mDataTable.Columns.Add(sFieldName, GetType(System.String))
        Next

        'Pull data from XML file
        Using fileStream As New FileStream(mFilename, FileMode.Open, FileAccess.Read)
            mDataSet.ReadXml(fileStream)

            If mDataSet.Tables.Count > 0 Then
                ' An Organization with no description child makes the (0) index on the next line
                ' throw an IndexOutOfRangeException.
                For Each row As DataRow In mDataSet.Tables("Organization").Rows
                    Dim rowOrganizationDesc As DataRow = row.GetChildRows("Organization_OrganizationDescription")(0)
                    Dim sAbbrev As String = TestNull(rowOrganizationDesc("OrganizationIdentifier"), "")
                    Dim sFormalName As String = TestNull(rowOrganizationDesc("OrganizationFormalName"), "")
                    Dim rowMonitoringLocations As DataRow() = row.GetChildRows("Organization_MonitoringLocation")
                    For Each rowMonitoringLocation As DataRow In rowMonitoringLocations
                        Dim sStatID As String = ""
                        Dim sStatName As String = ""
                        Dim sStatType As String = ""
                        Dim sWQXID As String = ""
                        Dim sLat As String = ""
                        Dim sLong As String = ""

                        Dim rowsMonitoringLocationIdentitys As DataRow() = rowMonitoringLocation.GetChildRows("MonitoringLocation_MonitoringLocationIdentity")
                        ' If a location has several identity children (or, below, several
                        ' geospatial children), the last one's values overwrite the earlier ones;
                        ' with none, the fields stay empty strings.
                        For Each rowMonitoringLocationIdentity As DataRow In rowsMonitoringLocationIdentitys
                            sStatID = TestNull(rowMonitoringLocationIdentity("MonitoringLocationIdentifier"), "")
                            sStatName = TestNull(rowMonitoringLocationIdentity("MonitoringLocationName"), "")
                            sStatType = TestNull(rowMonitoringLocationIdentity("MonitoringLocationTypeName"), "")
                            sWQXID = TestNull(rowMonitoringLocationIdentity("MonitoringLocation_ID"), "")
                        Next

                        Dim rowsMonitoringLocationGeospatials As DataRow() = rowMonitoringLocation.GetChildRows("MonitoringLocation_MonitoringLocationGeospatial")
                        For Each rowMonitoringLocationGeospatial As DataRow In rowsMonitoringLocationGeospatials
                            sLat = TestNull(rowMonitoringLocationGeospatial("LatitudeMeasure"), "")
                            sLong = TestNull(rowMonitoringLocationGeospatial("LongitudeMeasure"), "")
                        Next

                        ' The station key joins the station and agency identifiers so that one
                        ' station ID under two agencies stays distinct; for example, "ST1" and
                        ' "ABC" give "ST1+ABC".
                        Dim sStationAndAgency As String = $"{sStatID.Trim}+{sAbbrev.Trim}"
                        mDataTable.Rows.Add(sStationAndAgency,
                                            sStatName.Trim,
                                            sStatType.ToUpper.Trim,
                                            sAbbrev.ToUpper.Trim,
                                            sFormalName.Trim,
                                            sLat.Trim,
                                            sLong.Trim)
                    Next
                Next
            End If
        End Using

        mNumRecords = mDataTable.Rows.Count
        ' The single table is named after the file without its extension, so "stations.xml"
        ' becomes "stations".
        mActiveTable = Path.GetFileNameWithoutExtension(mFilename)
        mTableNames.Add(mActiveTable)
        ActiveTable = mActiveTable
    End Sub

    Public Overrides Function Read() As Boolean
        ' Or evaluates both sides, so MyBase.Read is always called before the empty-table check.
        If Not MyBase.Read() Or (mDataTable.Rows.Count = 0) Then Return False

        mItems.Clear()
        For I As Integer = 0 To mDataTable.Columns.Count - 1
            mItems.Add(CStr(mDataTable.Rows(mRecordNum)(I)))
        Next

        ' Returns True only while rows remain after the one just copied; on the last row the items
        ' are still filled, but False is returned.
        Return (mRecordNum < (mDataTable.Rows.Count - 1))
    End Function

    Public Overrides Function PercentComplete() As Double
        ' The record number is zero-based, hence the +1: with 4 rows, record 1 gives 2 * 100 / 4 =
        ' 50.
        Return (mRecordNum + 1) * 100 / mNumRecords
    End Function

    Private disposed As Boolean = False
    Protected Overrides Sub Dispose(disposing As Boolean)
        If Not Me.disposed Then
            ' If disposing equals true, dispose all managed and unmanaged resources.
            If disposing Then
                mDataTable.Dispose()
                mDataSet.Dispose()
            End If
        End If
        ' The flag is set even when disposing is False, so later calls skip releasing the tables.
        disposed = True
    End Sub

End Class 'Class clsDataCuahsiSta
