' Routes the listed calculation menu items and toolbar buttons to one handler. It checks the
' active table's schema and confirms the selection, then opens the matching calculation form as a
' modal dialog, or runs the flow calculation directly. Afterwards it refreshes all forms and
' closes the selected-records browser.
Partial Public Class frmMain
    Inherits Form

    'Calc events
#Region "Calculate"
    Private Async Sub mnuCalc_Click(sender As Object, e As EventArgs) _
        Handles mnuCalcAgg.Click, mnuCalcDO.Click, mnuCalcFlow.Click, mnuCalcLoad.Click, mnuCalcNew.Click,
                mnuCalcTSI.Click, tbCalcNew.Click, tbCalcAgg.Click, tbCalcDO.Click, tbCalcLoad.Click, tbCalcTSI.Click, tbCalcFlow.Click,
                mnuCalcWQI.Click, tbCalcWQI.Click, mnuCalcSynth.Click,
                mnuCalcLSI.Click, tbCalcLSI.Click, mnuCalcBMWP.Click, tbCalcBMWP.Click

        ' Either check returning False ends the handler before any form is created.
        If Not Await CheckDataTableSchemaAsync(ActiveTableName, prog) Then Exit Sub
        If Not Await ConfirmSelectionAsync() Then Exit Sub

        Dim frmCalcType As Type = Nothing

        ' Matching on the sender's Name lets a menu item and its toolbar twin share one case;
        ' mnuCalcSynth has no toolbar twin.
        Select Case CType(sender, ToolStripItem).Name
            Case mnuCalcAgg.Name, tbCalcAgg.Name
                frmCalcType = GetType(frmCalcAgg)
            Case mnuCalcDO.Name, tbCalcDO.Name
                frmCalcType = GetType(frmCalcDO)
            Case mnuCalcLoad.Name, tbCalcLoad.Name
                frmCalcType = GetType(frmCalcLoad)
            Case mnuCalcFlow.Name, tbCalcFlow.Name
                ' Exiting here also skips the refresh and browser close below.
                Await CalcFlow() 'Don't use a form for this one
                Exit Sub
            Case mnuCalcNew.Name, tbCalcNew.Name
                frmCalcType = GetType(frmCalcNew)
            Case mnuCalcTSI.Name, tbCalcTSI.Name
                frmCalcType = GetType(frmCalcTSI)
            Case mnuCalcBMWP.Name, tbCalcBMWP.Name
                frmCalcType = GetType(frmCalcBMWP)
            Case mnuCalcWQI.Name, tbCalcWQI.Name
                frmCalcType = GetType(frmCalcWQI)
            Case mnuCalcLSI.Name, tbCalcLSI.Name
                frmCalcType = GetType(frmCalcLSI)
            Case mnuCalcSynth.Name
                frmCalcType = GetType(frmCalcSynth)
            Case Else
                Throw New ArgumentException
        End Select
        ' Each form type must have a constructor taking prog, or CreateInstance throws at run
        ' time.
        Dim frmCalc As Form = CType(Activator.CreateInstance(frmCalcType, prog), Form)
        frmCalc.ShowDialogEx(Me)
        frmCalc.Dispose()

        ' Runs only after the dialog has closed and been disposed.
        Await RefreshAllFormsAsync(prog)
        If ActiveBrowser IsNot Nothing Then
            ActiveBrowser.CloseSelectedRecordsBrowser()
        End If
    End Sub
#End Region

End Class
