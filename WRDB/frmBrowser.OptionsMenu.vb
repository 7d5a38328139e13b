' The partial browser form loads a per-PCode significant-figures lookup, fills its grid and places
' itself on screen when first shown, and relays its options menu to the main form's edit menu. It
' also switches the grid between editing and read-only modes and warns when records owned by other
' users are hidden. FillGridAsync is the refresh step reused after loading, after menu toggles and
' after a mode change. IsLoading stays True until Shown finishes placing the form, and other
' browsers read it to skip forms that are still loading.
Imports System.Data.Common
Imports WRDB.Data
Imports WRDB.Data.clsProject
Imports WRDB.Data.modCommon
Imports WRDB.Data.modGlobal
Imports WRDB.Data.modSettings

Partial Public Class frmBrowser
    Inherits System.Windows.Forms.Form

    Private Async Sub frmBrowser_Shown(sender As Object, e As EventArgs) Handles Me.Shown

        Using conn As DbConnection = MyProject.DB.CreateConnection
            Await conn.OpenAsync()
            Using reader As DbDataReader = Await MyProject.DB.ExecuteReaderAsync($"Select PCode,Sig_Figs FROM {MyProject.FullTableName(enumTableTypes.PCodes)} WHERE PCode Is Not NULL And Sig_Figs Is Not NULL", conn)
                ' HasRows is tested before Read, so an empty result skips the loop, and reading
                ' stops at the first failed Read.
                While reader IsNot Nothing AndAlso reader.HasRows AndAlso reader.Read()
                    Dim key As String = reader.GetString(0)
                    ' The query already excludes null Sig_Figs, so the fallback of 3 passed to
                    ' TestNull only guards the conversion below.
                    Dim sigfigs As Object = TestNull(reader.GetValue(1), 3)
                    ' Dictionary.Add throws on a repeated key, so for a duplicate PCode the first
                    ' value read is kept.
                    If dictSigFigs.ContainsKey(key) = False Then dictSigFigs.Add(key, CInt(sigfigs))
                End While
            End Using
        End Using

        Await FillGridAsync()


        If MyTableType = enumTableTypes.Selected Then
            ' This is the height difference between the whole window and its client area (title
            ' bar and borders), used as the placement offset; for example, 400 minus 370 gives 30.
            Dim intY As Integer = Math.Abs(Me.ClientRectangle.Height - Me.Height)
            ' A Selected browser goes to the bottom-right of the main form's client area, inset by
            ' one offset horizontally and three offsets vertically.
            Me.Location = New Point(MainForm.ClientSize.Width - Me.Width - intY, MainForm.ClientSize.Height - Me.Height - (intY * 3))
        Else
            Dim intMaxLeft As Integer = 0
            Dim intMaxTop As Integer = 0
            ' The largest X and the largest Y are taken separately across other qualifying
            ' browsers, so each new form cascades one offset past the furthest one; with none open
            ' it lands at (30,30) for a 30 offset.
            For Each open_form As Form In System.Windows.Forms.Application.OpenForms

                If TypeOf open_form Is frmBrowser AndAlso open_form IsNot Me Then
                    Dim frm As frmBrowser = DirectCast(open_form, frmBrowser)
                    ' Selected browsers and forms still loading are skipped, so their positions do
                    ' not drive the cascade.
                    If frm.MyTableType <> enumTableTypes.Selected AndAlso Not frm.IsLoading Then
                        intMaxLeft = Math.Max(intMaxLeft, open_form.Location.X)
                        intMaxTop = Math.Max(intMaxTop, open_form.Location.Y)
                    End If
                    frm = Nothing
                End If
            Next
            ' Set the position of the new form based on the position of the last opened form
            Dim intY As Integer = Math.Abs(Me.ClientRectangle.Height - Me.Height)
            Me.Location = New Point(intMaxLeft + intY, intMaxTop + intY)

        End If

        btnClose.Focus()
        ' This is cleared only after placement, so a browser opening during this form's Shown
        ' ignores this one.
        IsLoading = False

    End Sub

    ''' <summary>
    ''' This toggles the extended view and refills the grid, the same steps as the ShowExtended
    ''' branch of mnuOptions_Click.
    ''' </summary>
    Private Async Sub mnuOptionsShowExtended_Click(sender As Object, e As EventArgs)

        mnuOptionsShowExtended.Checked = Not (mnuOptionsShowExtended.Checked)
        Await FillGridAsync()

    End Sub

    Private Async Sub mnuOptions_Click(sender As Object, e As EventArgs) Handles mnuOptionsFilter.Click, mnuOptionsDropdowns.Click, mnuOptionsFind.Click, mnuOptionsEdit.Click, mnuOptionsAppendRecord.Click, mnuOptionsDelete.Click, mnuOptionsCopy.Click, mnuOptionsPaste.Click, mnuOptionsCount.Click, mnuOptionsInfo.Click, mnuOptionsShowAll.Click, mnuOptionsRefresh.Click, mnuOptionsSort.Click, mnuOptionsShowExtended.Click, mnuOptionsFilterClear.Click
        Dim mnu As ToolStripMenuItem = sender


        With MainForm

            ' Each item is dispatched by its Name, and most simply click the matching main-form
            ' edit item.
            Select Case mnu.Name

                Case mnuOptionsAppendRecord.Name
                    .mnuEditAppendRecord.PerformClick()

                Case mnuOptionsCopy.Name
                    .mnuEditCopy.PerformClick()

                Case mnuOptionsCount.Name
                    .mnuEditCount.PerformClick()

                Case mnuOptionsDelete.Name
                    .mnuEditDeleteRecord.PerformClick()

                Case mnuOptionsDropdowns.Name
                    ' The dropdown state lives on the main form's item and is mirrored here;
                    ' ActiveBrowser is refreshed, which may not be this form.
                    .mnuEditDropdowns.Checked = Not (.mnuEditDropdowns.Checked)
                    mnuOptionsDropdowns.Checked = .mnuEditDropdowns.Checked
                    Await ActiveBrowser.FillGridAsync()

                Case mnuOptionsEdit.Name
                    .mnuEditGrid.PerformClick()

                Case mnuOptionsFilter.Name
                    .mnuEditFilter.PerformClick()

                Case mnuOptionsFilterClear.Name
                    .mnuEditFilterClear.PerformClick()

                Case mnuOptionsFind.Name
                    .mnuEditFind.PerformClick()

                Case mnuOptionsInfo.Name
                    .mnuEditInfo.PerformClick()

                Case mnuOptionsPaste.Name
                    .mnuEditPaste.PerformClick()

                Case mnuOptionsRefresh.Name
                    .mnuEditRefresh.PerformClick()

                Case mnuOptionsShowAll.Name
                    .mnuEditShowAll.PerformClick()

                Case mnuOptionsSort.Name
                    .mnuEditSort.PerformClick()

                Case mnuOptionsShowExtended.Name
                    mnuOptionsShowExtended.Checked = Not (mnuOptionsShowExtended.Checked)
                    Await FillGridAsync()

            End Select

        End With

    End Sub

    ''' <summary>
    ''' AllowEditing has already been set by the caller, and this applies it. When editing is on,
    ''' the edit items are shown. When it is off, they are hidden and pending edits are saved.
    ''' Returns False if the save fails, the refill fails or the old scroll row is out of range.
    ''' </summary>
    Friend Async Function ChangeEditingModeAsync() As Task(Of Boolean)

        If AllowEditing Then
            mnuOptionsDropdowns.Visible = True
            mnuOptionsDelete.Visible = True
            mnuOptionsAppendRecord.Visible = True
            MainForm.mnuEditDeleteRecord.Visible = True
            MainForm.mnuEditAppendRecord.Visible = True


        Else
            mnuOptionsDropdowns.Visible = False
            mnuOptionsDelete.Visible = False
            mnuOptionsAppendRecord.Visible = False
            MainForm.mnuEditDeleteRecord.Visible = False
            MainForm.mnuEditAppendRecord.Visible = False

            If SaveEdits() Then
                Await ActiveProject.UpdateBlobFields(ActiveTableName)
                AllowEditing = False
                Me.Text = Me.Text.Replace(EditCaption, "")
            Else
                ' On a failed save, editing is restored and the main edit-grid item is re-checked,
                ' and the grid is not refilled.
                MainForm.mnuEditGrid.Checked = True
                AllowEditing = True
                Return False
            End If

            CloseSelectedRecordsBrowser()

        End If

        ' The top visible row is kept so the view can be scrolled back after the refill; it is -1
        ' when no row is displayed.
        Dim CurrentIndex As Integer = dgBrowser.FirstDisplayedScrollingRowIndex

        Dim blnResult As Boolean = Await FillGridAsync()

        ' The refill may change the row count; if row 50 was on top and only 40 rows remain, the
        ' scroll is not restored and False is returned.
        If blnResult = True AndAlso CurrentIndex >= 0 AndAlso CurrentIndex <= dgBrowser.RowCount - 1 Then

            dgBrowser.FirstDisplayedScrollingRowIndex = CurrentIndex
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Returns True when the check does not apply or the Owner list holds only the current user.
    ''' Returns False after prompting once, at the first owner that differs.
    ''' </summary>
    Public Async Function CheckRecordOwnership() As Task(Of Boolean)

        If dgBrowser.RowCount > 0 AndAlso MyRecordCount > 0 AndAlso Not ShowAllOwnerRecords AndAlso MyProject.IsMinUserRole(enumRoles.Standard) Then
            Dim lstOwners As List(Of String) = MyProject.DB.GetRecordList(MyTableName, "Owner", "")
            For Each owner As String In lstOwners
                If owner <> ApplicationSettings.UserName Then
                    ' Hidden records are counted as the tracking count minus the rows shown; for
                    ' example, 1200 minus 900 gives 300.
                    Dim intTotal As Integer = Await MyProject.GetTrackingRecordCountAsync(MyTableName) - dgBrowser.RowCount
                    Select Case frmSelectOption.SelectOption(Me, "Not all records belong to you", $"This browser for data table ({MyTableName}) may appear to be missing some records because you don't own all of the records in the shared table (based on your user name of {ApplicationSettings.UserName}). There are actually a total of {intTotal:N0} records owned by other people that are not being displayed.", "Always do this action for the remainder of this session", {"Temporarily show all records regardless of ownership", "Permanently claim ownership of all the records in the table", "Just display the your records in the browser"})
                        Case frmSelectOption.enumResult.Button1
                            MainForm.mnuEditShowAll.PerformClick()
                        Case frmSelectOption.enumResult.Button2
                            MainForm.mnuEditResetOwner.PerformClick()
                        ' Button3 keeps only the user's own records, so nothing further is done.
                        Case frmSelectOption.enumResult.Button3

                    End Select
                    Return False
                End If
            Next
        End If

        Return True

    End Function

End Class
