' Flattens a STORET result XML file into an in-memory table of nine string columns, one row per
' usable result measure. Initialize does all parsing: DataSet.ReadXml infers the tables and
' relations, and the code walks from organization to activity to result to result measure,
' carrying date, station and depth values down to each row. Qualifier text is reduced to a short
' result code, and a row is kept only when it has a code or a numeric value. Read copies the row
' at mRecordNum into mItems.
Imports System.IO

Public Class clsDataStoretXML
    Inherits clsData

    Private ReadOnly mDataSet As New DataSet
    Private ReadOnly mDataTable As New DataTable
    Private mNumRecords As Integer 'Number of records in the dataset

    Public Overrides Sub Initialize(_Filename As String)

        MyBase.Initialize(_Filename)

        mDataType = enumDataType.StoretStaXML
        mFieldNames.Add("Agency")
        mFieldNames.Add("Date_Time")
        mFieldNames.Add("Station_ID")
        mFieldNames.Add("Station_Name")
        mFieldNames.Add("PCode")
        mFieldNames.Add("RCode")
        mFieldNames.Add("Result")
        mFieldNames.Add("Units")
        mFieldNames.Add("Depth_M")

        ' Set up Data table
        For Each fn As String In mFieldNames
            ' Columns follow mFieldNames order, so values added to a row must be listed in that
            ' order.
            mDataTable.Columns.Add(fn, GetType(String))
        Next

        ' read data into the dataset:
        Using fsXML As New FileStream(mFilename, FileMode.Open, FileAccess.Read)

            mDataSet.ReadXml(fsXML)

            If mDataSet.Tables.Count > 0 Then
                For Each drOrg As DataRow In mDataSet.Tables("Organization").Rows

                    'locate the child row of OrganizationDescription:
                    Dim strOrg As String = CStr(TestNull(drOrg.GetChildRows(mDataSet.Relations("Organization_OrganizationDescription"))(0)("OrganizationIdentifier"), ""))
                    strOrg = strOrg.Trim()
                    For Each drAct As DataRow In drOrg.GetChildRows(mDataSet.Relations("Organization_Activity"))
                        ' Start date and start time are joined with a space; a missing time leaves
                        ' a trailing space.
                        Dim strDateTime As String = CStr(TestNull(drAct.GetChildRows(mDataSet.Relations("Activity_ActivityDescription"))(0)("ActivityStartDate"), ""))
                        strDateTime &= " " & CStr(TestNull(drAct.GetChildRows(mDataSet.Relations("Activity_ActivityDescription"))(0)("ActivityStartTime"), ""))
                        Dim drActLoc As DataRow = drAct.GetChildRows(mDataSet.Relations("Activity_ActivityLocation"))(0)
                        Dim strDepthRef As String = CStr(TestNull(drActLoc("ActivityDepthAltitudeReferencePointText"), ""))
                        Dim drActDepthHeightMeas As DataRow = drActLoc.GetChildRows(mDataSet.Relations("ActivityLocation_ActivityDepthHeightMeasure"))(0)
                        Dim strDepthMeasVal As String = CStr(TestNull(drActDepthHeightMeas("MeasureValue"), ""))
                        Dim strDepthMeasUnitCode As String = CStr(TestNull(drActDepthHeightMeas("MeasureUnitCode"), ""))

                        'Locate the child row of Activity_MonitoringLocation
                        Dim drMonLoc As DataRow = drAct.GetChildRows(mDataSet.Relations("Activity_MonitoringLocation"))(0)
                        ' The station key is the organization identifier, ":", and the location
                        ' identifier.
                        Dim strSta As String = strOrg & ":" & CStr(TestNull(drMonLoc("MonitoringLocationIdentifier"), ""))
                        Dim stationName As String = ""

                        ' MonitoringLocationName is optional in the XML, so the column is checked
                        ' before it is read.
                        If drMonLoc.Table.Columns.Contains("MonitoringLocationName") Then
                            stationName = CStr(TestNull(drMonLoc("MonitoringLocationName"), ""))
                        End If

                        ' Convert depth to meters if it is in feet.
                        If strDepthMeasVal <> "" And strDepthMeasUnitCode.ToUpper = "FT" Then
                            ' Val reads the leading number, e.g. "10" in FT becomes 3.048 metres.
                            strDepthMeasVal = CStr(Val(strDepthMeasVal) * 0.3048)
                        End If

                        ' Don't record depth if the depth reference is not a surface measurement
                        If strDepthRef.ToUpper <> "SURFACE" Then
                            strDepthMeasVal = ""
                        End If

                        For Each drRes As DataRow In drAct.GetChildRows(mDataSet.Relations("Activity_Result"))
                            Dim rcode As String = ""

                            ' The detection-limit type name is only a starting result code, read
                            ' only when both tables exist; when there are several, the last one
                            ' wins.
                            If mDataSet.Tables.Contains("ResultLabInformation") And mDataSet.Tables.Contains("ResultDetectionQuantitationLimit") Then
                                For Each drLabInfo As DataRow In drRes.GetChildRows("Result_ResultLabInformation")
                                    For Each drResDQL As DataRow In drLabInfo.GetChildRows("ResultLabInformation_ResultdetectionQuantitationLimit")
                                        rcode = CStr(TestNull(drResDQL("DetectionQuantitationLimitTypeName"), ""))
                                    Next
                                Next
                            End If

                            For Each drResDesc As DataRow In drRes.GetChildRows(mDataSet.Relations("Result_ResultDescription"))
                                Dim PCode As String = CStr(TestNull(drResDesc("CharacteristicName"), ""))
                                For Each drResMeas As DataRow In drResDesc.GetChildRows(mDataSet.Relations("ResultDescription_ResultMeasure"))

                                    Dim sValue As String = CStr(TestNull(drResMeas("ResultMeasureValue"), ""))
                                    ' A non-null qualifier code replaces that starting code;
                                    ' otherwise the detection-limit text is kept.
                                    rcode = CStr(TestNull(drResMeas("ResultMeasureQualifierCode"), rcode))

                                    Dim sFraction As String = ""
                                    If drResDesc.Table.Columns.IndexOf("ResultSampleFractionText") <> -1 Then
                                        sFraction = CStr(TestNull(drResDesc("ResultSampleFractionText"), ""))
                                    End If

                                    Dim sUnit As String = CStr(TestNull(drResMeas("MeasureUnitCode"), ""))
                                    ' The PCode column holds this combined key, e.g.
                                    ' "Phosphorus;Total;mg/l", so the same characteristic with
                                    ' different fractions or units stays separate.
                                    Dim strKey As String = PCode.Trim & ";" & sFraction.Trim & ";" & sUnit.Trim

                                    'Keep the qualifier code as "Not Detected", "Lower than Reporting Limit", "Partial Detection", etc
                                    'Pull out the < Qualifier code
                                    If rcode.StartsWith("Lower") Or rcode.Contains("Detection") Or rcode.StartsWith("Not Detected") Then
                                        rcode = "<"
                                    ElseIf rcode.StartsWith("Upper") Then
                                        rcode = ">"
                                    Else
                                        If rcode <> "" Then rcode = rcode.Substring(0, 1)
                                    End If

                                    ' A row is kept when it has a result code or a numeric value,
                                    ' e.g. a blank value with "<" is kept, while "ND" with no code
                                    ' is dropped.
                                    If rcode <> "" OrElse (sValue <> "" AndAlso IsNumeric(sValue)) Then
                                        mDataTable.Rows.Add(New Object() {strOrg.Trim, strDateTime, strSta.Trim, stationName.Trim, strKey, rcode, sValue, sUnit.Trim, strDepthMeasVal.Trim})
                                    End If 'End of if result was valid test
                                Next
                            Next
                        Next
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

    ''' <summary>
    ''' The table and dataset are disposed only on the disposing path; the flag is set on both
    ''' paths, so a second call does nothing.
    ''' </summary>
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
