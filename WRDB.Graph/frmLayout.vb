' Edits the shared Layouts collection of multi-graph print layouts, each with a grid size of up to
' 3 rows by 2 columns, an orientation, margins, borders and a list of pages whose panes name the
' graph to print. Selecting a layout in cboLayout first saves the previously shown layout with
' SaveLayout, then loads the chosen one into the controls while FillingForm holds off RefreshForm.
' RefreshForm then redraws the grid and preview and resets the page scroll bar. UpdatePage copies
' the current page's pane entries into the six cell combos, and user choices in those combos are
' written straight back into PageContents. Closing with the close button saves the layout and
' applies its orientation and margins to the graph form's print document.
Imports WRDB.Controls
Imports WRDB.Controls.modHelp
Imports WRDB.Data.modCommon
Imports WRDB.Data.modSettings


Public Class frmLayout
    ''' <summary>
    ''' Layout to select in FillLayoutList when a layout of this name exists.
    ''' </summary>
    Public DefaultLayoutName As String
    ''' <summary>
    ''' True while cboLayout_SelectedIndexChanged loads controls, so that their change events do not
    ''' run RefreshForm against half-loaded values.
    ''' </summary>
    Private FillingForm As Boolean = False

    'Initialize the combo boxes to start with a list of typical graph options, along with anything
    'that might be unique to this project. These are just placeholders until we fill the form with
    'the layout information, which should be done by the calling routine before displaying this form.
    Private Sub frmLayout_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        GetWindowPos("WRDB6", Me, ApplicationSettings.SingleScreen)
        ' The saved flag is a string that is converted to Boolean here; FormClosed stores it under
        ' the form's caption, not under the fixed "Page Setup" key read here.
        chkHide.Checked = GetSetting("WRDB6", "InfoMsgHidden", "Page Setup", "False")

        Dim lst As New List(Of String)
        lst.Add("None")
        ' Every tab except the last becomes a choice, between "None" at index 0 and "Calibration
        ' Stats..." at the end.
        For i As Integer = 0 To GraphForm.TabGraph.TabCount - 2
            lst.Add(GraphForm.TabGraph.TabPages(i).Text)
        Next
        lst.Add("Calibration Stats...")
        For Row As Integer = 0 To 2
            For Col As Integer = 0 To 1
                Dim c As ComboBox = GetCombo(Col, Row)
                c.Items.Clear()
                c.Items.AddRange(lst.ToArray)
                c.SelectedIndex = 0
            Next
        Next

        ' Selecting the first layout here raises cboLayout_SelectedIndexChanged, which loads the
        ' layout into the controls. PriorLayoutName is still unset, so nothing is saved first.
        FillLayoutList()
        RefreshForm()
        AdjustControlImagesDpiScale(Me)
    End Sub
    Private Sub frmLayout_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        SaveWindowPos("WRDB6", Me)
        If chkHide.Checked = True Then SaveSetting("WRDB6", "InfoMsgHidden", Me.Text, chkHide.Checked)
    End Sub

    ''' <summary>
    ''' Runs after the close button and on any other close. Cancelling keeps the dialog open.
    ''' </summary>
    Private Sub frmLayout_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        'Check before closing form to see if we have at least one item to print in each of the cell(s) in the upper row(s).
        If chkAuto.Checked = False Then
            Dim Ok As Boolean = False
            ' Only cells inside the chosen row and column counts are checked. For example, with 1
            ' row and 2 columns, only cboC0R0 and cboC1R0 count.
            For Row As Integer = 0 To cboRows.Text - 1
                For Col As Integer = 0 To cboCols.Text - 1
                    If GetCombo(Col, Row).Text <> "None" Then Ok = True
                Next
            Next
            If Ok = False Then
                WarningMsg("You must either automatically assign graphs to cells or select one or more graphs to be printed within the cells.")
                e.Cancel = True
            End If
        End If
    End Sub

    Private Sub cboLayout_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboLayout.SelectedIndexChanged
        'Save the previously displayed layout; then fill the form with the new layout's settings
        SaveLayout(PriorLayoutName)
        FillingForm = True
        With Layouts(cboLayout.Text)
            cboRows.Text = .NumRows
            cboCols.Text = .NumCols
            chkAuto.Checked = .AutoAssign
            sclPage.Minimum = 0
            sclPage.Value = 0
            sclPage.Maximum = .PageContents.Count - 1
            ' Both options are cleared before exactly one is set, so the pair ends in a known
            ' state whatever it held before.
            optPortrait.Checked = False
            optLandscape.Checked = False
            If .Landscape = True Then optLandscape.Checked = True Else optPortrait.Checked = True
            With .Margins
                ' Margins are stored in hundredths of an inch, as in PageSettings, and shown in
                ' inches. For example, 75 is shown as 0.75.
                txtLeft.Text = .Left / 100
                txtRight.Text = .Right / 100
                txtTop.Text = .Top / 100
                txtBottom.Text = .Bottom / 100
            End With
            txtRowCol.Text = .RowColMargin
            chkBorders.Checked = .DrawBorders
        End With
        FillingForm = False
        RefreshForm()
        ' Remembered so the next layout switch can save this layout's edits before loading
        ' another.
        PriorLayoutName = cboLayout.Text
    End Sub
    Private Sub btnAddPage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddPage.Click
        Layouts(cboLayout.Text).PageContents.Add(New clsPaneContents)
        ' Raising Maximum by one and moving Value to it raises sclPage_ValueChanged, which shows
        ' the new blank page and updates the caption.
        sclPage.Maximum += 1
        sclPage.Value = sclPage.Maximum
        UpdateCaption()
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp(enumHelpManuals.RefDoc, enumHelpTopics.General_Graph_Print_Multiples_WRDB_Lab_Setup_PDB_Menu_1)
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        SaveLayout(cboLayout.Text)
        ' SaveLayout comes first, so the print settings copied below reflect the latest control
        ' values.
        GraphForm.ActiveLayoutName = cboLayout.Text
        Dim Layout As clsLayout = Layouts(cboLayout.Text)
        GraphForm.PrintDoc.DefaultPageSettings.Landscape = Layout.Landscape
        GraphForm.PrintDoc.DefaultPageSettings.Margins = Layout.Margins
        Layout = Nothing
        ' Close still passes through FormClosing, which may cancel it if no cell has a graph.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        ' WarningMsg returns OK when the user confirms.
        If WarningMsg(String.Format("Are you sure you want to delete the layout: {0}?", cboLayout.Text)) = System.Windows.Forms.DialogResult.OK Then
            Layouts.Remove(cboLayout.Text)
            ' Rebuilding reselects the first layout. The deleted name is still in PriorLayoutName,
            ' but SaveLayout skips it because the key is gone.
            FillLayoutList()
        End If
    End Sub

    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        ' Suggests "Layout N", where N is the current layout count. An empty answer, as from
        ' Cancel, adds nothing.
        Dim NewName As String = InputBox("Enter the name of the new layout:", "New Layout", "Layout " & Layouts.Count)
        If NewName <> "" Then
            ' Duplicates are detected by each layout's Name property, not by dictionary key.
            For Each l As clsLayout In Layouts.Values
                If l.Name = NewName Then
                    WarningMsg("That layout name already exists; please respecify.")
                    Exit Sub
                End If
            Next
            Layouts.Add(NewName, New clsLayout(NewName))
            FillLayoutList()
            ' Setting the text selects the new entry, which loads it through
            ' cboLayout_SelectedIndexChanged.
            cboLayout.Text = NewName
        End If
    End Sub

    ''' <summary>
    ''' SelectionChangeCommitted fires only for user choices, so programmatic text changes in
    ''' UpdatePage do not write back into the layout.
    ''' </summary>
    Private Sub cbo_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
        cboC0R0.SelectionChangeCommitted, _
        cboC1R0.SelectionChangeCommitted, _
        cboC0R1.SelectionChangeCommitted, _
        cboC1R1.SelectionChangeCommitted, _
        cboC0R2.SelectionChangeCommitted, _
        cboC1R2.SelectionChangeCommitted

        For Col As Integer = 0 To 1
            For Row As Integer = 0 To 2
                If GetCombo(Col, Row) Is sender Then
                    'check if the user wants to add a "Calibration Stats..." page.
                    If GetCombo(Col, Row).Text = "Calibration Stats..." Then
                        Dim f As New frmCalibrationRpt
                        ' The dialog is prefilled from the pane's current stored string, when that
                        ' string parses as a calibration entry.
                        clsCalibration.TryParseCalibrationString( _
                             Layouts(cboLayout.Text).PageContents(sclPage.Value)(Col, Row), _
                             f.DefaultCalibration, f.DefaultBranch, f.DefaultStations, f.DefaultParameters)
                        If f.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
                            Layouts(cboLayout.Text).PageContents(sclPage.Value)(Col, Row) = _
                                 clsCalibration.GetCalibrationString(f.cboCalibration.Text, f.cboBranch.Text, f.cboStation.Text, f.cboParameter.Text)
                        Else
                            ' On cancel the combo shows "None" again, but the pane's stored value
                            ' is not changed here.
                            GetCombo(Col, Row).SelectedIndex = 0
                        End If
                        f = Nothing
                        Exit Sub

                    Else
                        ' The pane stores the chosen tab caption or "None".
                        Layouts(cboLayout.Text).PageContents(sclPage.Value)(Col, Row) = GetCombo(Col, Row).Text
                        Exit Sub
                    End If
                End If
            Next
        Next
    End Sub

    Private Sub cntl_Changed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
        optPortrait.CheckedChanged, cboRows.SelectedIndexChanged, cboCols.SelectedIndexChanged, _
        chkAuto.CheckedChanged, chkBorders.CheckedChanged
        RefreshForm()
    End Sub

    Private Sub FillLayoutList()
        cboLayout.Items.Clear()
        Dim lyt As clsLayout
        For Each lyt In Layouts.Values
            cboLayout.Items.Add(lyt.Name)
        Next lyt
        ' With no layouts, nothing is selected and the row, column and cell combos below are
        ' disabled.
        cboLayout.SelectedIndex = IIf(cboLayout.Items.Count = 0, -1, 0)
        cboRows.Enabled = cboLayout.SelectedIndex <> -1
        cboCols.Enabled = cboLayout.SelectedIndex <> -1
        For Row As Integer = 0 To 2
            For Col As Integer = 0 To 1
                GetCombo(Col, Row).Enabled = cboLayout.SelectedIndex <> -1
            Next
        Next
        ' Setting Text to an existing item selects it, raising the same load path as a user
        ' selection.
        If cboLayout.Items.Contains(DefaultLayoutName) Then cboLayout.Text = DefaultLayoutName
    End Sub

    ''' <summary>
    ''' Maps a cell position to its combo. Positions outside 0-1 columns or 0-2 rows return Nothing.
    ''' </summary>
    Private Function GetCombo(ByVal Col As Integer, ByVal Row As Integer) As ComboBox
        If Row = 0 And Col = 0 Then GetCombo = cboC0R0
        If Row = 0 And Col = 1 Then GetCombo = cboC1R0
        If Row = 1 And Col = 0 Then GetCombo = cboC0R1
        If Row = 1 And Col = 1 Then GetCombo = cboC1R1
        If Row = 2 And Col = 0 Then GetCombo = cboC0R2
        If Row = 2 And Col = 1 Then GetCombo = cboC1R2
    End Function

    Private Sub RefreshForm()
        Try
            ' Skipped while a layout is being loaded; cboLayout_SelectedIndexChanged calls this
            ' once at the end.
            If FillingForm = True Then Exit Sub
            Dim rwSty As RowStyle
            For i As Integer = 0 To 2
                rwSty = tblLayout.RowStyles(i)
                ' Rows within the chosen count share space at 50 percent each, and the rest
                ' collapse to zero height. For example, with "2" rows, rows 0 and 1 show and row 2
                ' is hidden. Non-numeric text gives Val 0, which collapses every row.
                If i <= Val(cboRows.Text) - 1 Then
                    rwSty.SizeType = SizeType.Percent
                    rwSty.Height = 50
                Else
                    rwSty.SizeType = SizeType.Absolute
                    rwSty.Height = 0
                End If
                rwSty = Nothing
            Next
            Dim clSty As ColumnStyle
            For i As Integer = 0 To 1
                clSty = tblLayout.ColumnStyles(i)
                If i <= Val(cboCols.Text) - 1 Then
                    clSty.SizeType = SizeType.Percent
                    clSty.Width = 50
                Else
                    clSty.SizeType = SizeType.Absolute
                    clSty.Width = 0
                End If
                clSty = Nothing
            Next
            ' The first layout in the list can never be deleted.
            btnDelete.Enabled = cboLayout.SelectedIndex > 0
            Dim Layout As clsLayout = Layouts(cboLayout.Text)
            For Row As Integer = 0 To 2
                For Col As Integer = 0 To 1
                    ' With auto-assign on, the cell combos and page controls are hidden because
                    ' graphs are placed automatically.
                    GetCombo(Col, Row).Visible = chkAuto.Checked = False
                Next
            Next
            tblMultiPage.Visible = chkAuto.Checked = False

            With tblPreview
                ' The preview table is hidden while its styles change and shown again afterwards.
                ' Portrait narrows the middle column to 70 percent with 15 percent on each side;
                ' landscape does the same with rows.
                .Visible = False
                If optPortrait.Checked = True Then
                    .RowStyles.Item(0).Height = 0
                    .RowStyles.Item(1).Height = 100
                    .RowStyles.Item(2).Height = 0
                    .ColumnStyles.Item(0).Width = 15
                    .ColumnStyles.Item(1).Width = 70
                    .ColumnStyles.Item(2).Width = 15
                Else
                    .RowStyles.Item(0).Height = 15
                    .RowStyles.Item(1).Height = 70
                    .RowStyles.Item(2).Height = 15
                    .ColumnStyles.Item(0).Width = 0
                    .ColumnStyles.Item(1).Width = 100
                    .ColumnStyles.Item(2).Width = 0
                End If
                .Visible = True
            End With
            tblLayout.CellBorderStyle = IIf(chkBorders.Checked = True, TableLayoutPanelCellBorderStyle.Single, TableLayoutPanelCellBorderStyle.None)

            With Layouts(cboLayout.Text)
                sclPage.Minimum = 0
                sclPage.Maximum = .PageContents.Count - 1
                ' Every refresh returns to the first page of the layout.
                sclPage.Value = 0
            End With
            UpdatePage()
            UpdateCaption()
        Catch ex As Exception
            ' Any failure during the refresh is reported to the user instead of being thrown.
            frmError.ErrorMsg("", ex)
        End Try

    End Sub

    Private PriorLayoutName As String
    ''' <summary>
    ''' Copies only the page settings from the controls. Pane choices were already written into
    ''' PageContents when the user made them.
    ''' </summary>
    Private Sub SaveLayout(ByVal LayoutName As String)
        'Save the layout name fields: settings screen and upper grid (which might have been changed by the user)
        If Not String.IsNullOrEmpty(LayoutName) AndAlso Layouts.ContainsKey(LayoutName) Then
            Dim Layout As clsLayout = Layouts(LayoutName)
            If Layout.Name = LayoutName Then    'Note that if no layouts are left, the key could be LayoutName, but the name won't match
                ' Val gives 0 for text that is not numeric, so bad entries are stored as zero.
                Layout.NumRows = Val(cboRows.Text)
                Layout.NumCols = Val(cboCols.Text)
                Layout.Landscape = optLandscape.Checked
                Layout.AutoAssign = chkAuto.Checked
                With Layout.Margins
                    ' Inches typed by the user are stored in hundredths. For example, 0.5 becomes
                    ' 50.
                    .Left = Val(txtLeft.Text) * 100
                    .Right = Val(txtRight.Text) * 100
                    .Top = Val(txtTop.Text) * 100
                    .Bottom = Val(txtBottom.Text) * 100
                End With
                Layout.RowColMargin = Val(txtRowCol.Text)
                Layout.DrawBorders = chkBorders.Checked
                ' Flags the graph form as changed on every save, even if no value actually
                ' differs.
                GraphForm._IsModified = True
            End If
            Layout = Nothing
        End If
    End Sub

    Private Sub btnRemovePage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemovePage.Click
        Dim PageSummaries As List(Of clsPaneContents) = Layouts(cboLayout.Text).PageContents
        'Remove the page from the pane summary line
        If PageSummaries.Count > 1 Then
            PageSummaries.RemoveAt(sclPage.Value)
            sclPage.Maximum -= 1
            UpdatePage()
        Else
            WarningMsg("You must keep at least one page in your layout.")
        End If
        PageSummaries = Nothing

        UpdateCaption()
    End Sub
    Private Sub sclPage_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sclPage.ValueChanged
        ' Ignores a value of -1, which an empty range could produce.
        If sclPage.Value = -1 Then Exit Sub
        UpdatePage()
        UpdateCaption()
    End Sub
    Private Sub UpdateCaption()
        ' "&&" displays as a single ampersand. Values are zero-based, so Value 0 with Maximum 2
        ' reads "Page 1 of 3".
        lblPreview.Text = String.Format("Preview && Pane Selection (Page {0} of {1}):", sclPage.Value + 1, sclPage.Maximum + 1)
    End Sub

    Private Sub UpdatePage()
        Dim Layout As clsLayout = Layouts(cboLayout.Text)
        ' Fills only cells inside the layout's row and column counts; the other combos keep their
        ' previous text.
        For Row As Integer = 0 To Layout.NumRows - 1
            For Col As Integer = 0 To Layout.NumCols - 1
                ' Calibration entries hold more than the label, so any entry that begins with it
                ' is shown as the single "Calibration Stats..." item.
                If Layout.PageContents(sclPage.Value)(Col, Row).StartsWith("Calibration Stats...") Then
                    GetCombo(Col, Row).Text = "Calibration Stats..."
                Else
                    GetCombo(Col, Row).Text = Layout.PageContents(sclPage.Value)(Col, Row)
                End If
            Next
        Next
        Layout = Nothing
    End Sub
End Class
