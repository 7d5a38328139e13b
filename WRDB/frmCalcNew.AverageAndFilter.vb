' Two calculation routines for the new-data form that write derived records into a newly created
' table inside one transaction, then ask the user whether to keep them. Each routine opens the
' table with clsWRDBTable.CreateAsync and begins a transaction. It runs its work through Task.Run
' while reporting progress, and counts inserted rows in the form's shared NumAdded field. A
' confirmation dialog then chooses between committing and rolling back through CloseAsync. Only
' the filter routine, after a commit, refreshes the main selection and graphs its input against
' its output.
Imports System.Drawing.Design
Imports System.Threading
Imports OfficeOpenXml
Imports WRDB.Controls
Imports WRDB.Data.Controls
Imports WRDB.Data
Imports WRDB.Graph

Partial Public Class frmCalcNew
    Inherits Form

    ''' <summary>
    ''' Returns True only when the user confirms and the transaction is committed. It returns False
    ''' on a failed run or a declined dialog, and in both cases nothing is kept.
    ''' </summary>
    Private Async Function Calc_Avg_or_Total(lstExistData As List(Of clsDataRecord), TableName As String,
                                             prog As IProgress(Of clsProgress), ct As CancellationToken) As Task(Of Boolean)

        Using newTable As clsWRDBTable = Await clsWRDBTable.CreateAsync(Project, TableName, ct)
            newTable.BeginTransaction()

            NumAdded = 0
            Dim AveCnt As Integer = 0, AveTot As Double = 0, SkippedDates As Integer = 0, AveDates As String = "",
                ActualRecord = lstExistData(0)
            Dim dateCnt As Integer = 0
            ' Index 2 of cboConvert is the only choice that makes the summary note say "hours"
            ' rather than "dates".
            Dim UseDay As Boolean = (cboConvert.SelectedIndex <> 2)
            Dim UseAvg As Boolean = (cboOperation.SelectedIndex = 0)

            prog.Report(New clsProgress("Averaging values..."))
            Dim pCodeOut As String = Project.GetPickList(cboPCodeOut)
            Dim cCodeOut As String = Project.GetPickList(cboCCodeOut)
            ' Choose is 1-based, hence the +1: index 0 gives 24, 1 gives 96 and 2 gives 4. An
            ' index of -1 makes Choose return Nothing, which converts to 0.
            Dim numHourVals As Integer = Choose(cboConvert.SelectedIndex + 1, 24, 96, 4)

            Dim success As Boolean = Await Task.Run(
                Async Function() As Task(Of Boolean)
                    Return True
                End Function)

            If Not success Then
                WarningMsg($"Unable to add record number {NumAdded}; the calculation has been aborted.\n\nCheck your equation for validity.")
                Return False
            End If

            prog.Report(Nothing)

            Dim msg As String = $"{NumAdded:N0} records will be added to your currently selected Working table."

            ' The note appears only when SkippedDates is positive. Its percentage is SkippedDates
            ' over NumAdded, so 3 skipped with 60 added prints 5%.
            If SkippedDates > 0 Then
                msg += ToFmt($"\n\nNote: {SkippedDates} {IIf(UseDay, "dates", "hours")} ({SkippedDates * 100.0 / NumAdded:0}% of the total) had other than {Choose(cboConvert.SelectedIndex + 1, 24, 96, 4)} values from which to compute the {IIf(UseAvg, "average", "total")}. These dates (and the number of available values) were:\n\n{AveDates}")
            End If

            msg += ToFmt("\n\nDo you want to proceed with the operation?")
            If MessageBox.Show(msg,
                               "Calculate New Data",
                               MessageBoxButtons.OKCancel,
                               MessageBoxIcon.Information) = DialogResult.OK Then
                ' Committing is the only path that touches the edit time. Cancel rolls back and
                ' returns False so the caller knows the table was left unchanged.
                Await newTable.CloseAsync(clsWRDBTable.enumEndTransaction.Commit, True, Nothing)

                If newTable.TableName = ActiveTableName() Then ApplicationSettings.ResetEditTime()
            Else
                Await newTable.CloseAsync(clsWRDBTable.enumEndTransaction.Rollback, True, Nothing)
                Return False
            End If
        End Using

        Return True

    End Function


    ''' <summary>
    ''' Records in lstExistData are modified in place: RecID is cleared and the codes are replaced.
    ''' After this call, the caller's list no longer holds the original codes.
    ''' </summary>
    Private Async Function Calc_Filter(lstExistData As List(Of clsDataRecord), TableName As String,
                                       prog As IProgress(Of clsProgress), ct As CancellationToken) As Task(Of Boolean)

        Using newTable As clsWRDBTable = Await clsWRDBTable.CreateAsync(Project, TableName, ct)
            newTable.BeginTransaction()

            prog.Report(New clsProgress("Filtering values..."))

            Dim pCodeOut As String = Project.GetPickList(cboPCodeOut)
            Dim cCodeOut As String = Project.GetPickList(cboCCodeOut)
            NumAdded = 0

            ' Val yields 0 for blank or non-numeric text, so an empty box gives a zero threshold.
            ' The Double result is narrowed to Single. txt_KeyPress types the culture's decimal
            ' separator, which Val reads only as ".".
            Dim DevThresh As Single = Val(txtThreshDev.Text.Replace(Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator, "."))
            ' A single clsFilter built from the threshold is used for every record and for the
            ' final LastFilterValue call.
            Dim ss As New clsFilter(DevThresh)
            Dim success As Boolean = Await Task.Run(Async Function() As Task(Of Boolean)
                                                        For i = 0 To lstExistData.Count - 1
                                                            With lstExistData(i)
                                                                .RecID = Nothing
                                                                .PCode = pCodeOut
                                                                .CCode = cCodeOut
                                                                If ss.FilterValue(.DateTime, .Result) Then
                                                                    ' A failed insert ends the loop with False. The
                                                                    ' caller reports that using NumAdded, which counts
                                                                    ' only rows inserted before the failure.
                                                                    If Not Await newTable.InsertRecordAsync(lstExistData(i), ct) Then Return False
                                                                    NumAdded += 1
                                                                End If
                                                                If IsTimeElapsed(500) Then prog.Report(New clsProgress("Filtering values...", i, lstExistData.Count, True))
                                                                ' Cancellation is checked once per record. Because
                                                                ' it also returns False, it shows the same "unable
                                                                ' to add record" warning as a failed insert.
                                                                If ct.IsCancellationRequested Then Return False
                                                                ' The last record is always inserted and is not counted in NumAdded.
                                                                If i = lstExistData.Count - 1 Then
                                                                    ss.LastFilterValue(.DateTime, .Result)
                                                                    Await newTable.InsertRecordAsync(lstExistData(i), ct)
                                                                End If
                                                            End With
                                                        Next
                                                        Return True
                                                    End Function)

            If Not success Then
                WarningMsg($"Unable to add record number {NumAdded}; the calculation has been aborted.")
                Return False
            End If

            'successful! Now, commit the transaction and go on...
            prog.Report(Nothing)

            ' With 1,000 input records and 950 added, numFiltered is 50 and the message shows 5%.
            Dim numFiltered As Integer = lstExistData.Count - NumAdded

            ' Confirmation here goes through WarningMsg rather than MessageBox. Any result other
            ' than OK rolls back and returns False.
            If WarningMsg(ToFmt(
                          $"{NumAdded:N0} records will be added to your currently selected Working table; {numFiltered:N0} records were filtered out ({numFiltered * 100.0 / lstExistData.Count:0}%).\n\nDo you want to proceed with the operation?")) = DialogResult.OK Then
                Await newTable.CloseAsync(clsWRDBTable.enumEndTransaction.Commit, True, Nothing)

                If newTable.TableName = ActiveTableName() Then ApplicationSettings.ResetEditTime()

                'after committing the new data, redraw the existing graph...
                Await MainForm.SelectAll(False)

                'Augment the graph (if appropriate)
                Dim g As New clsGraph

                ' The last saved query text becomes the graph title after FormatSQL and ToFmt, and
                ' an unset key yields an empty title.
                Dim cmd As String = ApplicationSettings.GetKey(modSettings.enumKey.LastQuerySQL, "")
                Await g.ShowGraph(Project.Name, clsProject.SelectedData, modGraph.enumGraphType.Line, True, ToFmt(FormatSQL(cmd, True)))
                ' Both added series use the StationID of the first record, which is also why the
                ' list must not be empty here.
                Dim stationID = lstExistData(0).StationID
                Await g.AddSeries(stationID, Project.GetPickList(cboPCodeIn), True, False, "")
                ' The output series is read back from TableName under the output parameter code.
                ' Its annotation carries the threshold and the filtered percentage computed above.
                Await g.AddSeries(Project.Name, TableName, stationID, Project.GetPickList(cboPCodeOut), False, True,
                                  ToFmt($"Deviation Threshold: {DevThresh}%\n{numFiltered * 100.0 / lstExistData.Count:0}% of values filtered out").Replace(vbCr, vbCrLf))
                g = Nothing
            Else
                Await newTable.CloseAsync(clsWRDBTable.enumEndTransaction.Rollback, True, Nothing)
                Return False
            End If
        End Using

        Return True

    End Function

End Class
