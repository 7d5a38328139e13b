' Event handlers and a numeric helper for the aggregate calculation dialog. They switch the
' station controls on the summary field choice and save the dialog's settings under "WRDB6" when
' it closes. They also refuse to close while Cancellation.IsOKtoCancel is false and show a
' one-time notice about the tool's features. Compute stands apart from the handlers: it reduces a
' list of doubles to one statistic and returns 0 when no usable value exists.
Imports WRDB.Data
Imports WRDB.Reports
Imports WRDB.Controls

Partial Public Class frmCalcAgg
    Inherits System.Windows.Forms.Form


    Private Sub cboSummaryField_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) _
                                Handles cboSummaryField.SelectedIndexChanged
        ' The append-stations box appears for any entry after the first, while the station ID
        ' label and picker appear only for the second entry (index 1).
        chkAppendStations.Visible = cboSummaryField.SelectedIndex > 0
        lblStationID.Visible = (cboSummaryField.SelectedIndex = 1)
        cboStationID.Visible = (cboSummaryField.SelectedIndex = 1)

    End Sub

    ''' <summary>
    ''' One pass sums, counts and tracks extremes, then the Select picks the result; for GeoMean
    ''' only logs of positive values are summed, and min/max are not tracked.
    ''' </summary>
    Private Function Compute(ByVal lst As List(Of Double), ByVal Operation As frmCalcAgg.enumOperation) As Double

        Dim dblTotal As Double = 0
        Dim lngCount As Integer = 0
        ' Starting at the opposite extremes lets the first value replace each; the lngCount guards
        ' below keep these starting values from being returned for an empty list.
        Dim dblMinimum As Double = Double.MaxValue
        Dim dblMaximum As Double = Double.MinValue

        For Each dbl As Double In lst
            If (Operation = enumOperation.GeoMean) Then
                If (dbl > 0) Then
                    ' Example: 1, 10 and 100 give logs 0, 2.303 and 4.605, averaging 2.303, and
                    ' Exp returns 10; zeros and negatives are skipped, so a list of only those
                    ' yields 0.
                    dblTotal += Math.Log(dbl)
                    lngCount += 1
                End If
            Else
                dblTotal += dbl
                lngCount += 1

                dblMinimum = Math.Min(dblMinimum, dbl)
                dblMaximum = Math.Max(dblMaximum, dbl)
            End If
        Next

        Select Case Operation
            Case enumOperation.Mean
                If (lngCount = 0) Then Return 0
                Return (dblTotal / lngCount)

            Case enumOperation.Sum
                Return dblTotal

            Case enumOperation.GeoMean
                If (lngCount = 0) Then Return 0
                Return Math.Exp(dblTotal / lngCount)

            Case enumOperation.Median
                ' Sorting is in place, so the caller's list is reordered.
                lst.Sort()
                If (lst.Count = 0) Then Return 0
                If (lst.Count Mod 2 = 0) Then
                    ' Example: with 4 values indx is 1 and elements 1 and 2 are averaged; with 5
                    ' values indx is 2, the middle element.
                    Dim indx As Integer = CInt(lst.Count / 2 - 1)
                    Return (lst(indx) + lst(indx + 1)) / 2
                Else
                    Dim indx As Integer = CInt((lst.Count - 1) / 2)
                    Return lst(indx)
                End If
            Case enumOperation.Minimum
                If (lngCount = 0) Then Return 0
                Return dblMinimum
            Case enumOperation.Maximum
                If (lngCount = 0) Then Return 0
                Return dblMaximum
        End Select

        ' Reached only for an operation value that no Case handles.
        Return 0

    End Function

    Private Sub frmCalcAgg_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed

        SaveControlValues("WRDB6", Me)

        ' The aggregation text prefix picks which keys are saved: one month/day pair for Four
        ' Seasons, two for Growing, otherwise the number for indexes 1 to 3.
        If cboAggregation.Text.StartsWith("Four") Then
            SaveSetting("WRDB6", Me.Name, "WinterMonth", cboMonth1.Text)
            SaveSetting("WRDB6", Me.Name, "WinterDay", cboDay1.Text)
        ElseIf cboAggregation.Text.StartsWith("Growing") Then
            SaveSetting("WRDB6", Me.Name, "GrowingMonth1", cboMonth1.Text)
            SaveSetting("WRDB6", Me.Name, "GrowingDay1", cboDay1.Text)
            SaveSetting("WRDB6", Me.Name, "GrowingMonth2", cboMonth2.Text)
            SaveSetting("WRDB6", Me.Name, "GrowingDay2", cboDay2.Text)
        ElseIf cboAggregation.SelectedIndex >= 1 And cboAggregation.SelectedIndex <= 3 Then
            SaveSetting("WRDB6", Me.Name, "Number", udNumber.Value.ToString())
        End If

    End Sub

    Private Sub frmCalcAgg_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        e.Cancel = Not (Cancellation.IsOKtoCancel)

    End Sub

    Private Sub frmCalcAgg_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        btnCalc.Enabled = True

        ' A Static local keeps its value between calls, so the notice shows only on the first
        ' Shown event; VB applies no backslash escapes, so \n and \b reach ShowInfoMsg as literal
        ' text.
        Static bShown As Boolean = False
        If (Not bShown) Then
            Dim msg As String
            msg = "The aggregate data calculation tool has been recently enhanced in a number of ways:\n\n" & _
             "\b Spatial aggregation is now possible by selecting the Spatial tab and selecting which Station field is to be used to aggregate multiple stations together. For example, if Branch ID is chosen, data from all stations having a given Branch ID will be compiled, aggregated in time, and assigned a new Station ID equal to the value of the Branch ID. If you choose, you can add new Stations support records that match these calculated records.\n\n" & _
             "\b A new Operation type has been added: median value.\n\n" & _
             "\b You can now also specify LCode and SCode values to be assigned to the newly computed records.\n\n" & _
             "\b You now have the option to create a new table into which computed values will be placed.\n\n" & _
             "\b A new Aggregation Period option has been added called 'Four Seasons (Annual Summary)'. This is a special option in which data (possibly spatially aggregated) will be combined using the indicated Operation (e.g., mean, median, etc.) for each of the four seasons. If data for all four are present, these will then be combined using 'Operation to Combine Seasons' to compute an annual value which will then be added to the output table. The 'Sort by Date-Time' report will be the best way to output these new data."

            frmInfoMsg.ShowInfoMsg("Aggregate Data", msg)
        End If
        bShown = True

    End Sub


End Class
