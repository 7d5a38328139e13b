' Fits a sinusoid to an existing series of records and writes the fitted curve as new records into
' a chosen table, inside one transaction that is committed or rolled back once the user confirms.
' Record times become OLE Automation day numbers, so the period, the phase and the output spacing
' are all measured in days. The insert loop runs on a worker thread, reports progress and checks
' cancellation, and leaves its count in NumAdded for the later messages. The combo box handlers
' pass the control to shared async helpers; the CCode helper adds a user-typed code to the CCodes
' table and reloads the pick list.
Imports System.Threading
Imports ICSharpCode.SharpZipLib.Zip.Compression
Imports WRDB.Data
Imports WRDB.Reports

Partial Public Class frmCalcNew
    Inherits System.Windows.Forms.Form

#Region " FIT MODELS "
    ''' <summary>
    ''' Sinusoidal model
    ''' </summary>
    Private Async Function Calc_Sine(lstExistData As List(Of clsDataRecord), TableName As String, prog As IProgress(Of clsProgress), ct As CancellationToken) As Task(Of Boolean)

        Using wrdbtable As clsWRDBTable = Await clsWRDBTable.CreateAsync(Project, TableName, ct)

            ct.ThrowIfCancellationRequested()

            wrdbtable.BeginTransaction()

            prog.Report(New clsProgress("Computing sine curve..."))

            ' Arrays are sized from the record count, so an empty list gives empty arrays, and the
            ' later reads of lstExistData(0) need at least one record.
            Dim allXvalues(lstExistData.Count - 1) As Double
            Dim allYvalues(lstExistData.Count - 1) As Double

            For i As Integer = 0 To lstExistData.Count - 1
                allXvalues(i) = CDate(lstExistData(i).DateTime).ToOADate
                allYvalues(i) = lstExistData(i).Result
            Next

            Dim message As String = ""

            ' Choose is 1-based: index 0 to 3 give periods of 1, 7, 30 and 365 days.
            Dim UnitsPerYear As Double = Choose(cboPeriod.SelectedIndex + 1, 1, 7, 30, 365)

            Dim MinX, MaxX As Double
            Dim XValsToComp As Double
            Dim Ycalc As Double

            If Not ComputeSineCurve(allXvalues, allYvalues, MinX, MaxX, XValsToComp, UnitsPerYear, Ycalc, message) Then Return False

            ' Yearly fits are written every 24 hours and the other periods every hour; for
            ' example, a 7-day period gives 168 points per cycle.
            Dim SpacingPerComp As Integer = IIf(cboPeriod.SelectedIndex = 3, 24, 1)
            Dim FirstDate As Date = CDate(lstExistData(0).DateTime).Date
            ' The date after the last record's day is used, and the loop's <= test also writes a
            ' point at that midnight.
            Dim LastDate As Date = CDate(lstExistData(lstExistData.Count - 1).DateTime).Date.AddDays(1)

            NumAdded = 0

            ' The percent box sets how many standard deviations the curve is shifted; for example,
            ' 90 gives NormalInv(0.1) and 50 gives NormalInv(0.5).
            Dim Zpercent As Double = NormalInv(1 - Val(cboPercent.Text) / 100)

            Dim StationID As String = lstExistData(0).StationID
            Dim Agency As String = TestNull(lstExistData(0).Agency, "")

            Dim PCodesOut As String = Project.GetPickList(cboPCodeOut)
            Dim CCodesOut As String = Project.GetPickList(cboCCodeOut)

            ' The lambda captures and advances currentdate, so the loop below resumes from
            ' wherever it was left.
            Dim currentdate As Date = FirstDate

            ' The fitted curve MinX + MaxX * sin(2 Pi / period * t + XValsToComp), shifted by Zpercent
            ' standard deviations (Ycalc), from FirstDate to LastDate every SpacingPerComp hours.
            Dim AddSineCalcs = Function(tbl As clsWRDBTable) As Boolean
                                   Do While currentdate <= LastDate
                                       Dim Result As Double = MinX + MaxX * Math.Sin(2 * Math.PI / UnitsPerYear * currentdate.ToOADate + XValsToComp) + Zpercent * Ycalc
                                       Dim r As New clsDataRecord(StationID, currentdate, PCodesOut, Math.Round(Result, 3), CCodesOut, Nothing, Nothing, Nothing, Agency)
                                       ' A failed insert or a cancellation stops the loop with
                                       ' False, and NumAdded then holds the count of records that
                                       ' were inserted.
                                       If Not tbl.InsertRecord(r) Then Return False
                                       NumAdded += 1
                                       currentdate = currentdate.AddHours(SpacingPerComp)
                                       ' Progress is counted in hours from FirstDate and reported
                                       ' no more than about every 500 ms.
                                       If IsTimeElapsed(500) Then prog.Report(New clsProgress("Saving computed data to table...", CLng(currentdate.Subtract(FirstDate).TotalHours), CLng(LastDate.Subtract(FirstDate).TotalHours), True))
                                       If ct.IsCancellationRequested Then Return False
                                   Loop
                                   Return True
                               End Function

            ' The insert loop runs on a worker thread to keep the form responsive, then control
            ' returns here to show the dialogs.
            If Not Await Task.Run(Function() AddSineCalcs(wrdbtable)) Then
                WarningMsg($"Unable to add record number {NumAdded}; the calculation has been aborted.{vbCrLf}{vbCrLf}Check your equation for validity.")
                Return False
            End If

            Dim YesNo As DialogResult = MessageBox.Show($"Do you want to proceed to add {NumAdded} computed records to {TableName}?", "Calculate New Data", MessageBoxButtons.OKCancel, MessageBoxIcon.Question)

            ' The records stay uncommitted until the user clicks OK, and Cancel rolls back every
            ' inserted row.
            If YesNo = DialogResult.OK Then
                Await wrdbtable.CloseAsync(clsWRDBTable.enumEndTransaction.Commit, True)
                ' When the target table is the one being edited, the edit time is reset.
                If wrdbtable.TableName = ActiveTableName() Then ApplicationSettings.ResetEditTime()
            Else
                Await wrdbtable.CloseAsync(clsWRDBTable.enumEndTransaction.Rollback, True)
                Return False
            End If

        End Using

        Return True

    End Function

#End Region

    Private Async Sub cboCCodeOut_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboCCodeOut.SelectionChangeCommitted
        Await CCodeSelectionCommittedAsync(cboCCodeOut)
    End Sub

    Private Async Sub cboPCodeOut_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboPCodeOut.SelectionChangeCommitted
        Await PCodeSelectionCommittedAsync(cboPCodeOut)
    End Sub

    Private Async Sub cboTableName_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboTableName.SelectionChangeCommitted
        Await TableSelectionCommittedAsync(cboTableName)
    End Sub

    Public Shared Async Function CCodeSelectionCommittedAsync(cbo As ComboBox) As Task(Of Boolean)
        With cbo
            ' Only the "(Create New)" entry does anything, and any other choice is left as it is.
            If .Text = "(Create New)" Then
                Dim NewCCode As String = InputBox("Enter the new CCode you wish to add (later you can edit the Support table to add the CCode name and description):", "Create New CCode").ToUpper
                ' InputBox returns an empty string when the user cancels, so the selection falls
                ' back to the first item.
                If NewCCode = "" Then
                    .SelectedIndex = 0
                Else
                    ' Codes longer than 3 characters and existing codes only raise a warning, and
                    ' the combo box keeps "(Create New)" selected.
                    If NewCCode.Length > 3 Then
                        WarningMsg("The CCode must be no more than 3 characters.")
                    ElseIf Project.DB.GetRecordList("CCodes", "CCode").Contains(NewCCode) Then
                        WarningMsg("The CCode you entered already exists.")
                    Else
                        ' Single quotes are doubled so that the code can sit inside a SQL string
                        ' literal.
                        Await Project.DB.ExecuteNonQueryAsync($"INSERT INTO {Project.FullTableName(clsProject.enumTableTypes.CCodes)} (CCode) VALUES ('{NewCCode.Replace("'", "''")}')")
                        ' The pick list is reloaded from CCodes, and NewCCode is passed so that it
                        ' can be chosen.
                        Await Project.FillPickListAsync(cbo, "", "CCodes", "CCode", "CCode_Name", "(Create New)", NewCCode)
                    End If
                End If
            End If
        End With

        ' Every path returns True, including cancel and rejected input.
        Return True

    End Function

End Class
