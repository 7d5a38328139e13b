' Runs the pending data-adjustment action on the time series shown in the editor. Drift correction
' and correlation first compute daily drift from the field records in the selected date window,
' and correlation then fits a linear regression of field results against their tags. Adjustment
' and drift work run with Await Task.Run off the UI thread. Afterwards the selection is cleared,
' the adjusted count is shown and the graph is redrawn.
Imports WRDB.Data
Imports WRDB.Data.modCommon
Imports WRDB.Data.modDataAdjust
Imports WRDB.Data.modProbability
Imports ZedGraph
Imports ZedGraph.PointPair

Partial Public Class frmTimeSeriesEditor
    Inherits System.Windows.Forms.Form

#Region "Button clicks"
    ''' <summary>
    ''' Both record lists are emptied at the start, so an earlier run's results never carry into
    ''' this one.
    ''' </summary>
    Private Async Sub PerformAction()
        AdjDataRecords.Clear()
        SelDataRecords.Clear()
        Dim CorrMinPts As Double = 0
        Dim LSCoefs As structFitStats
        Dim PickList As String = Project.GetPickList(cboQCode).ToUpper
        SelectedByWindow = False
        Dim sDatesText As Tuple(Of Date, Date) = GetMonDates()
        ' Drift needs at least two field records, and it must be computed before the correlation
        ' pairs below are read.
        If PendingAction = enumAction.AutoDriftCorr OrElse PendingAction = enumAction.CorrelateMissing Then
            If FldDataRecords.Count < 2 Then
                WarningMsg("You must specify the field data table and PCode that results in multiple points to use to correct the drift.")
                Return
            End If
            'Compute daily drift values
            Await Task.Run(Function() CalcDailyDrift(sDatesText))
        End If
        Select Case PendingAction
            Case enumAction.InterpolateMissing
                ' A failed parse leaves CorrMinPts at 0, so text such as "abc" or "-5" is rejected
                ' by the same check.
                Double.TryParse(txtOutlierMin.Text, CorrMinPts)
                If CorrMinPts <= 0 Then
                    WarningMsg("Invalid entry for Missing Data Threshold. Action not performed.")
                    Return
                End If
            Case enumAction.CorrelateMissing
                Double.TryParse(txtOutlierMin.Text, CorrMinPts)
                If CorrMinPts <= 0 Then
                    WarningMsg("Invalid entry for Missing Data Threshold. Action not performed.")
                    Return
                End If
                'Perform linear regression on mon vs field
                Dim LeastSquareCoefs As New List(Of Tuple(Of Double, Double))
                ' Only records inside the date window that have a non-null Tag are paired, as
                ' (Result, Tag).
                For Each mRec As clsDataRecord In FldDataRecords
                    If mRec.DateTime >= sDatesText.Item1 AndAlso mRec.DateTime <= sDatesText.Item2 Then
                        If mRec.Tag IsNot Nothing Then
                            LeastSquareCoefs.Add(New Tuple(Of Double, Double)(CDbl(mRec.Result), CDbl(mRec.Tag)))
                        End If
                    End If
                Next
                If LeastSquareCoefs.Count < 2 Then
                    WarningMsg("Fewer than 2 matching selected and field points were found. Action not performed.")
                    Return
                End If
                'Compute least-squares
                Dim CurveFit As enumCurveFit = enumCurveFit.Linear
                ' LSCoefs is filled only on this path; other actions pass its default value to
                ' Adjust.
                If modProbability.ComputeLeastSquares(LeastSquareCoefs, CurveFit, LSCoefs) = False Then
                    WarningMsg("Unable to compute correlation between selected and field points. Action not performed.")
                    Return
                Else
                    Dim msg As String = String.Format("The computed correlation coefficient for the {0} matching monitoring/field points is {1:N3}.\n\nDo you want to continue?", LSCoefs.NumPoints, LSCoefs.CorrCoef)
                    ' The user sees the correlation coefficient, and Cancel stops the run before
                    ' any data changes.
                    Dim res As DialogResult = WarningMsg(msg, "")
                    If res = DialogResult.Cancel Then Return
                End If
        End Select

        'Adjust values
        Dim FracDone As Integer = 0
        ' FracDone is passed to Adjust, which runs off the UI thread.
        Await Task.Run(Function() Adjust(sDatesText, BiasOption, CorrMinPts, LSCoefs, FracDone))

        ClearSelected()
        lblNumSelected.Text = String.Format("{0} Points Adjusted", NumChanged)
        If NumChanged() = 0 Then
            WarningMsg("No records were adjusted; check your Data Adjustment Options.")
        End If

        RefreshGraph()
        ' The Update button stays disabled when nothing changed, so an empty run commits nothing.
        If NumChanged() > 0 Then btnUpdate.Enabled = True
    End Sub

#End Region

End Class
