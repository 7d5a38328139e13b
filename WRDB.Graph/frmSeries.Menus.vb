' Menu and context-menu handlers for the series form, most of which forward to a button on this
' form or to a menu item on the owning GraphForm through PerformClick. The build tools close this
' form and pump messages before firing the matching GraphForm command. The helpers keep several
' pieces in step: lstFiles with OpenTables (same order), series grid rows with
' ActiveGraphTab.Series (same index), and the station and PCode selections. AddSeries hides and
' locks the grid while series are added, and for profile graphs it repeats the add once per
' branch.
Imports WRDB.Controls
Imports WRDB.Data
Imports ZedGraph

Partial Public Class frmSeries
    Inherits System.Windows.Forms.Form

#Region "Events"

    Private Sub mnuBuildCalibrate_Click(sender As System.Object, e As System.EventArgs) Handles mnuToolsBuildCalibrate.Click

        'Open calibration tab
        GraphForm.mnuFileCalibration.PerformClick()

        'Fill Tables list
        With lstFiles
            ' The list is rebuilt in OpenTables order, so a list index can be used directly as an
            ' OpenTables index elsewhere.
            .Items.Clear()

            For Each t In OpenTables
                .Items.Add(t.ToString)
                ' Setting Text selects the matching entry; if several calibration tables are open,
                ' the last one in OpenTables ends up selected.
                If t.TableType = clsTable.enumTableType.Calibration Then .Text = t.ToString
            Next t

        End With

    End Sub
    Private Sub mnuFilesCalibRpt_Click(sender As Object, e As EventArgs) Handles mnuFilesCalibRpt.Click
        ' The manager is shown, owned by this form, only long enough to run its statistics, and is
        ' then closed again.
        Dim f As New frmCalibrationMgr
        f.Show(Me)
        f.btnStats.PerformClick()
        f.Close()
        f.Dispose()
        ' The graph is refreshed and flagged as modified only when the manager reports that
        ' something changed.
        If f.HasChanged Then
            GraphForm.mnuViewRefresh.PerformClick()
            GraphForm._IsModified = True
        End If
    End Sub
    Private Sub mnuFilesCalibTabs_Click(sender As Object, e As EventArgs) Handles mnuFilesCalibTabs.Click
        ' This forwards to the build-calibration tool, which closes this form first.
        mnuToolsBuildCalib.PerformClick()
    End Sub
    Private Sub mnuFilesClose_Click(sender As System.Object, e As System.EventArgs) Handles mnuFilesClose.Click
        ' This reuses the close button so both paths run the same close logic.
        btnFileClose.PerformClick()
    End Sub
    Private Sub mnuFilesManageCal_Click(sender As Object, e As EventArgs) Handles mnuFilesCalibManage.Click
        ' Managing a calibration table goes through the calibration tab handler above.
        mnuToolsBuildCalibrate.PerformClick()
    End Sub
    Private Sub mnuFiles_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles mnuFiles.Opening

        'Set visibility status for calibration or other table types
        If lstFiles.SelectedIndex = -1 Then Exit Sub
        ' The selected index is used to index OpenTables, which relies on the fill order above.
        ' Calibration tables cannot be closed from this menu; they get the calibration items
        ' instead.
        If OpenTables(lstFiles.SelectedIndex).TableType = clsTable.enumTableType.Calibration Then
            mnuFilesClose.Visible = False
            mnuFilesCalibManage.Visible = True
            mnuFilesCalibTabs.Visible = True
            mnuFilesCalibRpt.Visible = True
        Else
            mnuFilesClose.Visible = True
            mnuFilesCalibManage.Visible = False
            mnuFilesCalibTabs.Visible = False
            mnuFilesCalibRpt.Visible = False
        End If

    End Sub 'Opening
    Private Sub mnuFilter_Click(sender As System.Object, e As System.EventArgs) Handles mnuFilter.Click
        ' One context menu serves both lists, so SourceControl tells which list opened it.
        If CType(CType(sender, ToolStripMenuItem).GetCurrentParent, ContextMenuStrip).SourceControl Is lstStations Then
            btnStations.PerformClick()
        Else
            btnPCodes.PerformClick()
        End If
    End Sub
    Private Sub mnuOpenFile_Click(sender As System.Object, e As System.EventArgs) Handles mnuOpenFile.Click, mnuOpenTable.Click
        ' The choice is stored in the user settings before the open button runs, so the open
        ' routine can tell a file open from a table open.
        SaveSetting("WRDB6", "General", "LastOpenType", IIf(sender Is mnuOpenFile, "File", "Table"))
        btnFileOpen.PerformClick()
    End Sub
    Private Sub mnuSelectAll_Click(sender As System.Object, e As System.EventArgs) Handles mnuSelectAll.Click
        If CType(CType(sender, ToolStripMenuItem).GetCurrentParent, ContextMenuStrip).SourceControl Is lstStations Then
            SelectAllStations()
        Else
            SelectAllPCodes()
        End If
    End Sub
    Private Sub mnuToolsBuildCalib_Click(sender As System.Object, e As System.EventArgs) Handles mnuToolsBuildCalib.Click
        ' The form closes first, and DoEvents lets the close finish before the graph form starts
        ' its builder.
        Me.Close()
        Application.DoEvents()
        GraphForm.mnuToolsBuildCalib.PerformClick()
    End Sub
    Private Sub mnuToolsBuildMultiP_Click(sender As System.Object, e As System.EventArgs) Handles mnuToolsBuildMultiP.Click
        Me.Close()
        Application.DoEvents()
        GraphForm.mnuToolsBuildMultiP.PerformClick()
    End Sub
    Private Sub mnuToolsBuildMultiSP_Click(sender As System.Object, e As System.EventArgs) Handles mnuToolsBuildMultiSP.Click
        Me.Close()
        Application.DoEvents()
        GraphForm.mnuToolsBuildMultiSP.PerformClick()
    End Sub
    Private Sub mnuToolsBuildPaste_Click(sender As System.Object, e As System.EventArgs) Handles mnuToolsBuildPaste.Click

        ' Pasting changes ActiveGraphTab.Series. The grid is then cleared and refilled so that row
        ' i matches series i again.
        GraphForm.mnuToolsPaste.PerformClick()

        'Rebuild series list
        dgSeries.Rows.Clear()
        For Each ser As clsSeries In ActiveGraphTab.Series
            AddSeriesToGrid(ser)
        Next ser


    End Sub
    Private Sub mnuToolsBuildSingle_Click(sender As System.Object, e As System.EventArgs) Handles mnuToolsBuildSingle.Click
        Me.Close()
        Application.DoEvents()
        GraphForm.mnuToolsBuildSingle.PerformClick()
    End Sub

    Private Sub SelectAllPCodes()
        Try
            With lstPCodes
                .SelectedItems.Clear()
                ' Each item is added one at a time; on an empty list the loop does nothing.
                For iRow As Integer = 0 To .Items.Count - 1
                    .SelectedItems.Add(.Items(iRow))
                Next iRow
            End With
        Catch ex As Exception
            frmError.ErrorMsg("", ex, Nothing)
        End Try

    End Sub
    Private Sub SelectAllStations()
        Try
            With lstStations
                'Clear any selected stations
                .SelectedItems.Clear()
                'Set tag to Busy for all but the last station to
                'prevent RefreshGraph sub from special processing with each call
                For iRow As Integer = 0 To .Items.Count - 1
                    ' With three stations, rows 0 and 1 get "Busy" and row 2 gets "", so only the
                    ' last selection change is treated as final.
                    .Tag = IIf(iRow < .Items.Count - 1, "Busy", "")
                    .SelectedItems.Add(.Items(iRow))
                Next iRow
            End With
        Catch ex As Exception
            frmError.ErrorMsg("", ex, Nothing)
        End Try

    End Sub

    Private Sub TableLayoutPanel1_Paint(sender As System.Object, e As System.Windows.Forms.PaintEventArgs) Handles TableLayoutPanel1.Paint
    End Sub
    Private Sub txtStations_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtStations.TextChanged
        ' Every keystroke in the filter box rebuilds the station list.
        FillStationList()
    End Sub
    Private Sub txt_Enter(sender As Object, e As System.EventArgs) Handles txtStations.Enter, txtPCodes.Enter
        'Select all text
        Me.BeginInvoke(New Action(Sub()
                                      CType(sender, TextBox).SelectAll()
                                  End Sub))
    End Sub

#End Region

#Region "Subs"
    Private Sub UpdateTableList()
        'Update table lists after creating a new calibration.

        Try
            ' The combo choices for grid column 8 are the current table names, taken in lstFiles
            ' order.
            Dim Units = New List(Of String)
            For Each u In lstFiles.Items
                Units.Add(CStr(u))
            Next

            dgvSeries.SetColumnFormat(DGVEditor.enumColumnTypes.ComboBox, 8, Units)
            ' The loop relies on row ri of the grid belonging to series ri.
            For ri As Integer = 0 To ActiveGraphTab.Series.Count - 1
                With ActiveGraphTab.Series(ri)
                    ' A calculated series has no table, so its cell gets a single-entry list
                    ' holding its own "Calculated:" label.
                    If .IsCalc Then
                        Dim s = "Calculated: " & .Label
                        dgSeries(8, ri).Value = s
                        dgvSeries.SetCellFormatList(8, ri, s, "", False)
                    Else
                        dgSeries(8, ri).Value = .Table.ToString
                    End If
                End With  'Series
            Next  'Each Series Index (i.e.  check next series)

        Catch ex As Exception
            frmError.ErrorMsg("", ex, Nothing)
        End Try
    End Sub

#End Region

    Private Sub ctlMoreCriteria_CriteriaChanged() Handles ctlMoreCriteria.CriteriaChanged
        RefreshCriteriaCheckButton()
    End Sub

    Private Async Function AddSeries(IsLeftAxis As Boolean, AutoYAxisIndex As Boolean, CombineData As Boolean, prog As IProgress(Of clsProgress), ct As Threading.CancellationToken) As Task(Of Boolean)

        prog.Report(New clsProgress("Adding series"))

        'Turn off the series list for refresh
        tblSeries.Visible = False
        ' (and kept from editing, so selecting the new row starts no edit of a rebuilt cell; see AddSeriesToGrid)
        dgSeries.ReadOnly = True
        ' The grid stays hidden and read-only until the end of this function, where both are
        ' restored.
        lblRefreshing.Visible = True

        'Add the new series to the graph
        If GraphType = enumGraphType.Profile And cboBranch.SelectedIndex = 0 And cboBranch.Items.Count > 1 Then


            'For profile graphs, process every branch that was selected by allowing "add series" to
            'loop through each one.
            Dim DepthIndices As New List(Of Integer)
            ' The selected PCodes are kept by text so they can be reselected under each branch.
            ' They are also kept by index so the original selection can be restored once entry 0
            ' is set again.
            Dim DepthPCodes As New List(Of String)
            For Each DepthIndex As Integer In lstPCodes.SelectedIndices
                DepthIndices.Add(DepthIndex)
                DepthPCodes.Add(CStr(lstPCodes.Items(DepthIndex)))
            Next
            ' This runs only when entry 0 is selected and more entries exist. With four entries it
            ' adds series for entries 1, 2 and 3, reporting progress as 1/3, 2/3 and 3/3.
            For bi As Integer = 1 To cboBranch.Items.Count - 1


                cboBranch.SelectedIndex = bi
                lstPCodes.SelectedIndices.Clear()
                For Each sPCode As String In DepthPCodes
                    lstPCodes.SelectedItems.Add(sPCode)
                Next
                Await AddSeriesToGraph(IsLeftAxis, AutoYAxisIndex, CombineData, prog, ct)
                prog.Report(New clsProgress("Adding series", bi, cboBranch.Items.Count - 1, False))
                ' The function returns False immediately once the form is shutting down, leaving
                ' the remaining branches unprocessed.
                If IsClosing Then Return False 'Exit routine if in shutdown mode
            Next 'Each branch index
            'Return back to original selected branch when done
            cboBranch.SelectedIndex = 0
            lstPCodes.SelectedIndices.Clear()
            For Each DepthIndex In DepthIndices
                lstPCodes.SelectedIndices.Add(DepthIndex)
            Next

        Else
            Await AddSeriesToGraph(IsLeftAxis, AutoYAxisIndex, CombineData, prog, ct)
        End If

        ' Profile scales are reset once, after all branches have been added.
        If GraphType = enumGraphType.Profile Then Await ActiveGraphTab.ResetProfileScales()

        GraphForm.EnableMenus()
        GraphForm.ResetAnimationLimits()
        GraphForm.EnableGraphMenus()

        'Remind user what happened to the scatter series and the fact they need to update this series
        If GraphType = enumGraphType.Scatter And Not AlreadyPromptedAddScatter Then
            frmInfoMsg.ShowInfoMsg("New Scatter Series", "This scatter series was initially assigned the same Station ID and PCode for both the X and Y axes (resulting in a one-to-one match on the scatter plot). Reselect the values for the X or Y axes in the series grid below to obtain the scatter graph you desire." & "\n\n" & "This message will not be repeated this session.")
            ' This flag keeps the scatter reminder to once per session.
            AlreadyPromptedAddScatter = True
        End If


        'Turn list screen back on
        tblSeries.Visible = True
        dgSeries.ReadOnly = False
        lblRefreshing.Visible = False

        'Refresh series grid
        dgSeries.Refresh()

        'Turn off progress bar
        prog.Report(New clsProgress())

        ' True means the add ran to completion.
        Return True
    End Function

End Class
