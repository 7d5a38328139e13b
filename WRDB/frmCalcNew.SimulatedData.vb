' Builds a synthetic time series from a constant offset, a sine wave, a linear trend and uniform
' random noise. It inserts one record per time step into the given table and bumps the form's
' added count after each successful insert. It returns False on a failed insert or a cancellation
' request, and True once the time passes the end date.
Imports WRDB.Data

Partial Public Class frmCalcNew
    Inherits Form

    Partial Friend NotInheritable Class SimulatedData
        ' computes a simulated data table
        Friend Async Function Generate(frm As frmCalcNew, offset As Double, amp1 As Double, frq1 As Double, phs1 As Double, trend As Double, noise As Double, tbl As clsWRDBTable, prog As IProgress(Of clsProgress), ct As Threading.CancellationToken, start As Date, endd As Date, loc As String, param As String, tzCode As String, intvl As Integer, stepHours As Integer) As Task(Of Boolean)
            Dim t As Date = start
            Dim rnd As New Random
            ' loop through time steps
            Do While t <= endd
                ' generate the value
                Dim v As Double = offset + amp1 * Math.Sin(2 * Math.PI / frq1 * t.ToOADate + phs1)
                ' Trend accrues per day since start, so trend 0.5 adds 1.0 two days in, and noise
                ' is uniform in [-noise, noise).
                v += trend * t.Subtract(start).TotalDays + noise * (2 * rnd.NextDouble() - 1)
                ' add the record
                Dim rec As New clsDataRecord(loc, t, param, Math.Round(v, 3), intvl, Nothing, Nothing, Nothing, tzCode)
                ' Stops at the first failed insert, leaving earlier inserted records and NumAdded
                ' in place.
                If Not Await tbl.InsertRecordAsync(rec, ct) Then Return False
                frm.NumAdded += 1
                ' Progress counts hours from start, so 6-hour steps over 48 hours report 6 of 48
                ' after the first record.
                t = t.AddHours(stepHours)
                ' report progress
                If IsTimeElapsed(500) Then prog.Report(New clsProgress("Saving computed data to table...", CLng(t.Subtract(start).TotalHours), CLng(endd.Subtract(start).TotalHours), True))
                ' check for cancellation
                If ct.IsCancellationRequested Then Return False
            Loop
            Return True
        End Function
    End Class

End Class
