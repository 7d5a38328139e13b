Imports ICSharpCode.SharpZipLib
Imports Ookii.Dialogs.WinForms
Imports WRDB.Data

''' <summary>
''' Keys are the checked project entries and values their override folders, with "" meaning the
''' default folder. Saving writes keys and values as two "~"-joined lists read back by position.
''' </summary>
Public Class frmArchiveScheduled : Dim dictProjects As New Dictionary(Of String, String)

    ''' <summary>
    ''' Opens a folder-picker dialog and sets the target folder path.
    ''' </summary>
    ''' <param name="sender">The Browse button.</param>
    ''' <param name="e">Standard event arguments.</param>
    Private Sub btnFolder_Click(sender As Object, e As EventArgs) Handles btnFolder.Click
        ' Start browsing at the current folder only when it exists.
        Dim fldBrowseDialog As New VistaFolderBrowserDialog
        fldBrowseDialog.ShowNewFolderButton = True
        If My.Computer.FileSystem.DirectoryExists(txtFolder.Text) Then
            fldBrowseDialog.SelectedPath = txtFolder.Text
        End If
        If fldBrowseDialog.ShowDialog(Me) = DialogResult.OK Then txtFolder.Text = fldBrowseDialog.SelectedPath
    End Sub

    ''' <summary>
    ''' Saves dialog settings and closes, returning Yes when Run Now was clicked.
    ''' </summary>
    ''' <param name="sender">The OK or Run button.</param>
    ''' <param name="e">Standard event arguments.</param>
    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click, btnRun.Click

        ' Bring the dictionary in line with the check boxes before saving. Newly checked projects
        ' get an empty override, projects already present keep theirs, and unchecked ones are
        ' dropped.
        With lstProjects
            For i = 0 To .Items.Count - 1
                If .GetItemChecked(i) Then
                    If Not dictProjects.ContainsKey(.Items.Item(i).ToString) Then dictProjects.Add(.Items.Item(i).ToString, "")
                ElseIf dictProjects.ContainsKey(.Items.Item(i).ToString) Then
                    dictProjects.Remove(.Items.Item(i).ToString)
                End If
            Next
        End With

        SetKey(enumTaskKey.BackupActivated, chkActivate.Checked)
        SetKey(enumTaskKey.Folder, txtFolder.Text)
        SetKey(enumTaskKey.BackupTime, txtTime.Text)
        SetKey(enumTaskKey.MaxArchives, udMax.Value)
        ' When no project is checked, the marker NONE is saved instead of an empty list.
        If dictProjects.Count = 0 Then
            SetKey(enumTaskKey.ProjectList, "NONE")
            SetKey(enumTaskKey.OverrideList, "")
        Else
            ' A Dictionary enumerates Keys and Values in the same order, so entry i of both lists
            ' belongs to the same project.
            SetKey(enumTaskKey.ProjectList, Extensions_List.ToCSV(dictProjects.Keys.ToList, "~"))
            SetKey(enumTaskKey.OverrideList, Extensions_List.ToCSV(dictProjects.Values.ToList, "~"))
        End If

        ' Both buttons save first. Run Now returns Yes so the caller can tell it apart from OK.
        Me.DialogResult = IIf(sender Is btnOK, DialogResult.OK, DialogResult.Yes)
        Me.Close()

    End Sub

    ''' <summary>
    ''' Opens a folder-picker dialog and stores the selected override folder for the selected project.
    ''' </summary>
    ''' <param name="sender">The override Browse button.</param>
    ''' <param name="e">Standard event arguments.</param>
    Private Sub btnOverride_Click(sender As Object, e As EventArgs) Handles btnOverride.Click
        Dim fldBrowseDialog As New VistaFolderBrowserDialog
        fldBrowseDialog.ShowNewFolderButton = True
        If My.Computer.FileSystem.DirectoryExists(txtOverride.Text) Then
            fldBrowseDialog.SelectedPath = txtOverride.Text
        End If
        If fldBrowseDialog.ShowDialog(Me) = DialogResult.OK Then
            txtOverride.Text = fldBrowseDialog.SelectedPath
            With lstProjects
                ' With no project selected, the chosen path only fills the box and is not stored.
                If .SelectedItem IsNot Nothing Then
                    If dictProjects.ContainsKey(.SelectedItem.ToString) Then
                        dictProjects(.SelectedItem.ToString) = txtOverride.Text
                    Else
                        dictProjects.Add(.SelectedItem.ToString, txtOverride.Text)
                    End If
                End If
            End With
        End If
    End Sub

    ''' <summary>
    ''' Checks or unchecks all projects in the list depending on which button was clicked.
    ''' </summary>
    ''' <param name="sender">Select All or Select None button.</param>
    ''' <param name="e">Standard event arguments.</param>
    Private Sub btnProjects_Click(sender As Object, e As EventArgs) Handles btnProjectsAll.Click, btnProjectsNone.Click
        With lstProjects
            For i = 0 To .Items.Count - 1
                .SetItemChecked(i, sender Is btnProjectsAll)
            Next
        End With
    End Sub

    ''' <summary>
    ''' Closes the dialog without saving.
    ''' </summary>
    ''' <param name="sender">The Cancel button.</param>
    ''' <param name="e">Standard event arguments.</param>
    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Saves the form position and releases the reference.
    ''' </summary>
    ''' <param name="sender">The form.</param>
    ''' <param name="e">Standard event arguments.</param>
    Private Sub frmArchiveScheduled_FormClosed(sender As Object, e As EventArgs) Handles Me.FormClosed
        SaveWindowPos("WRDBTasks", Me)
        ' Clears the reference set in Load, so it is only set while this form is open.
        BackupForm = Nothing
    End Sub

    ''' <summary>
    ''' Loads saved settings and populates controls.
    ''' </summary>
    ''' <param name="sender">The form.</param>
    ''' <param name="e">Standard event arguments.</param>
    Private Sub frmArchiveScheduled_Load(sender As Object, e As EventArgs) Handles Me.Load
        GetWindowPos("WRDBTasks", Me, ApplicationSettings.SingleScreen)
        chkActivate.Checked = GetKey(enumTaskKey.BackupActivated, False)
        txtFolder.Text = GetKey(enumTaskKey.Folder,
                                ApplicationSettings.WorkspacePath & "\Archives")
        ' Normalises the stored time to 24-hour text, e.g. "3:00 PM" becomes "15:00". CDate throws
        ' if the stored value is not a date.
        txtTime.Text = CDate(GetKey(enumTaskKey.BackupTime, "03:00")).ToString("HH:mm")
        ' Zero keeps all archives. Assigning a value outside udMax's Minimum..Maximum throws.
        udMax.Value = Val(GetKey(enumTaskKey.MaxArchives, "0"))
        BackupForm = Me
        With lstProjects
            .Items.Clear()
            ' The two lists are matched by position. Missing trailing overrides become "". A
            ' repeated project name makes Add throw. Saving writes empty entries as <NULL> (ToCSV)
            ' and no checked project as NONE: neither is a project.
            Dim ProjectList As String = GetKey(enumTaskKey.ProjectList, "")
            Dim buffer() As String = ProjectList.Split("~")
            Dim [overrides]() As String = GetKey(enumTaskKey.OverrideList, "").Replace("<NULL>", "").Split("~")
            dictProjects.Clear()
            For i = 0 To buffer.Count - 1
                Dim strOverride As String = ""
                If i <= [overrides].Count - 1 Then strOverride = [overrides](i)
                If Not {"", "<NULL>", "NONE"}.Contains(buffer(i)) Then dictProjects.Add(buffer(i), strOverride)
            Next

            Dim dictAllProjects = clsConnections.GetProjectList()
            For Each path In dictAllProjects.Keys
                ' A project starts checked if it is in the saved list, or if no list was saved.
                .Items.Add(path, ProjectList = "" OrElse dictProjects.ContainsKey(path))
            Next
        End With

        UpdateCheckedLabel()

    End Sub

    ''' <summary>
    ''' Updates the project count label when the user checks or unchecks a project.
    ''' </summary>
    ''' <param name="sender">The checked list box.</param>
    ''' <param name="e">Item check event arguments.</param>
    Private Sub lstProjects_ItemCheck(sender As Object, e As ItemCheckEventArgs) Handles lstProjects.ItemCheck
        ' ItemCheck is raised before the new check state is applied.
        UpdateCheckedLabel(e)
    End Sub

    Private Sub txtFolder_Validated(sender As Object, e As EventArgs) Handles txtFolder.Validated
        ' Strips trailing backslashes, e.g. "D:\Archives\" becomes "D:\Archives".
        txtFolder.Text = txtFolder.Text.TrimEnd("\"c)
    End Sub

    Private Sub txtOverride_Validated(sender As Object, e As EventArgs) Handles txtOverride.Validated
        With lstProjects
            If .SelectedItem Is Nothing Then Exit Sub
            If dictProjects.ContainsKey(.SelectedItem.ToString) Then
                dictProjects(.SelectedItem.ToString) = txtOverride.Text
            Else
                dictProjects.Add(.SelectedItem.ToString, txtOverride.Text)
            End If
        End With
    End Sub
    ''' <summary>
    ''' Reformats the time entry to HH:mm when focus leaves the time field.
    ''' </summary>
    ''' <param name="sender">The time textbox.</param>
    ''' <param name="e">Standard event arguments.</param>
    Private Sub txtTime_Validated(sender As Object, e As EventArgs) Handles txtTime.Validated
        ' Validated only follows a Validating that was not cancelled, so this text always parses
        ' as a date here.
        txtTime.Text = CDate(txtTime.Text).ToString("HH:mm")
    End Sub

    ''' <summary>
    ''' Cancels validation if the entered time text cannot be parsed as a date.
    ''' </summary>
    ''' <param name="sender">The time textbox.</param>
    ''' <param name="e">Validating event arguments; Cancel is set to True on invalid input.</param>
    Private Sub txtTime_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txtTime.Validating
        ' Cancelling keeps focus in the box until a parseable time is entered.
        If Not IsDate(txtTime.Text) Then e.Cancel = True
    End Sub

    ''' <summary>
    ''' Updates the count label to show how many projects are currently checked.
    ''' </summary>
    ''' <param name="e">Optional item check event args; Nothing means use the current count.</param>
    Private Sub UpdateCheckedLabel(Optional e As ItemCheckEventArgs = Nothing)
        With lstProjects
            ' Shows checked projects over listed projects, e.g. "(3/12)"; in ItemCheck the item's new state counts.
            Dim intChecked As Integer = .CheckedItems.Count
            If e IsNot Nothing Then intChecked += If(e.NewValue = CheckState.Unchecked, 0, 1) - If(e.CurrentValue = CheckState.Unchecked, 0, 1)
            lblProjectsChecked.Text = $"({intChecked:N0}/{.Items.Count:N0})"
        End With
    End Sub

    ''' <summary>
    ''' When the user selects a project in the list, enables or disables the override
    ''' controls based on whether the project is checked, and shows any stored override path.
    ''' </summary>
    ''' <param name="sender">The checked list box.</param>
    ''' <param name="e">Standard event arguments.</param>
    Private Sub lstProjects_SelectedValueChanged(sender As Object, e As EventArgs) Handles lstProjects.SelectedValueChanged
        With lstProjects
            If .SelectedItem Is Nothing Then
                txtOverride.Text = ""
                Exit Sub
            End If
            Dim strKey As String = .SelectedItem.ToString
            If dictProjects.ContainsKey(strKey) Then
                txtOverride.Text = dictProjects(strKey)
            Else
                txtOverride.Text = ""
            End If
            ' Override controls are enabled only while the selected project is checked.
            If .CheckedItems.Contains(.SelectedItem) Then
                lblOverride.Enabled = True
                txtOverride.Enabled = True
                btnOverride.Enabled = True
            Else
                lblOverride.Enabled = False
                txtOverride.Enabled = False
                btnOverride.Enabled = False
                ' Selecting an unchecked project discards its stored override, so re-checking it
                ' starts with the default folder.
                If dictProjects.ContainsKey(.SelectedItem.ToString) Then
                    dictProjects.Remove(.SelectedItem.ToString)
                    txtOverride.Text = ""
                End If
            End If
        End With
    End Sub
End Class
