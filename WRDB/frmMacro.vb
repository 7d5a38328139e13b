Imports WRDB.Data
Imports System.IO

Public Class frmMacro
    ' used to indicate if the list has been changed (need to save before exit)
    Private hasChanged As Boolean = False
    ' Private Property to store the last height of the form before it was minimized (used to restore the form on activation)
    Private LastHeight As Integer = 0
    Private lstForms As New List(Of Form)
    ' Private Property to store the height of the title bar (used to shrink the form on deactivation)
    Private TitleBarHeight As Integer

#Region "Properties"
    ' Property to indicate the current mode of the macro form (record, playback, or paused)
    Public Enum enumMode
        None
        Recording
        Paused
        Playback
    End Enum

    ' Property to indicate the current mode of the macro form (record, playback, or paused)
    Private _Mode As enumMode = enumMode.None

    Public Property Mode As enumMode
        Get
            Return _Mode
        End Get
        Set(value As enumMode)
            _Mode = value
            Me.Text = $"WRDB Macro Recorder ({_Mode.ToString})"
            ' The same button both pauses and resumes, so its caption follows the mode.
            Me.btnPause.Text = If(_Mode = enumMode.Paused, "&Resume", "&Pause")
        End Set
    End Property

#End Region

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnClose.Click

        Me.Close()

    End Sub
    Private Sub btnClear_Click(sender As Object, e As EventArgs) Handles btnClear.Click

        Me.lstMacro.Items.Clear()
        Me.Mode = enumMode.Recording


    End Sub

    Private Sub btnDelete_Click(sender As Object, e As EventArgs) Handles btnDelete.Click

        If lstMacro.SelectedIndex <> -1 Then
            lstMacro.Items.RemoveAt(lstMacro.SelectedIndex)
            hasChanged = True
        End If

    End Sub

    Private Sub btnLoad_Click(sender As Object, e As EventArgs) Handles btnLoad.Click

        Dim openDlg As New OpenFileDialog
        With openDlg
            .InitialDirectory = WRDBPath()
            .Filter = "Macro Files|*.macro|All Files|*.*"
            .Title = "Load Macro File"
            .DefaultExt = ".macro"

            If .ShowDialog() = DialogResult.OK Then
                ' Load macro from file
                Dim macroContent As String = File.ReadAllText(.FileName)
                ' Parse the macro content and load it into the listbox
                ' (Assuming a simple format where each line is a macro command)
                lstMacro.Items.Clear()
                ' The text is split on the whole CR LF sequence written by WriteLine in
                ' btnSave_Click, so saved files load back line for line. Whitespace-only lines are
                ' dropped.
                Dim commands As String() = macroContent.Split({Environment.NewLine}, StringSplitOptions.None)
                For Each command As String In commands
                    If Not command.Trim = "" Then
                        lstMacro.Items.Add(command)
                    End If
                Next

                ' A freshly loaded list counts as unchanged.
                hasChanged = False
            End If
        End With

    End Sub

    Private Sub btnPause_Click(sender As Object, e As EventArgs) Handles btnPause.Click

        If Me.Mode = enumMode.Recording Then
            Me.Mode = enumMode.Paused
        Else
            Me.Mode = enumMode.Recording
        End If

    End Sub

    Private Sub btnPlay_Click(sender As Object, e As EventArgs) Handles btnPlay.Click

        ' Start playback from the beginning
        MacroForm.Mode = enumMode.Playback

        ' The mode is already Playback here, even when the list is empty.
        If lstMacro.Items.Count = 0 Then Exit Sub
        ' Set the index to the start of the macro
        lstMacro.SelectedIndex = 0

        ' Load the contents of the macro directly in the form
        If lstMacro.Items(0).ToString.Contains(":") Then
            ' Splitting "frmA::txtName==abc" on a single ":" gives "frmA", "", "txtName==abc", so
            ' the first part is still the form name.
            Dim formName = lstMacro.Items(0).split(":")(0)
            Me.PlaybackMacroForm(formName)
        End If

    End Sub

#Region "File Menu Handling"

    ''' <summary>
    ''' Exports the current list of macro commands to a .macro file.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click

        Dim saveDlg As New SaveFileDialog
        With saveDlg
            .InitialDirectory = WRDBPath()
            .Filter = "Macro Files|*.macro|All Files|*.*"
            .Title = "Save Macro File"
            .DefaultExt = ".macro"

            .OverwritePrompt = True

            If .ShowDialog() = DialogResult.OK Then
                '   Export the current list of macro commands to the selected file
                Using wrt As New StreamWriter(.FileName)
                    For Each txt In lstMacro.Items
                        wrt.WriteLine(txt.ToString)
                    Next
                End Using
                ' The list now matches the saved file.
                hasChanged = False
            End If

        End With

    End Sub

    ''' <summary>
    ''' Finds the first button with the specified DialogResult in a container
    ''' </summary>
    ''' <param name="container"></param>
    ''' <param name="result"></param>
    ''' <returns></returns>
    Private Function FindButtonByDialogResult(ByVal container As Control, ByVal result As DialogResult) As Button

        ' The search is depth first in Controls order and returns the first match. A Button's own
        ' children are not searched.
        For Each ctl As Control In container.Controls
            If TypeOf ctl Is Button Then
                Dim btn = CType(ctl, Button)
                If btn.DialogResult = result Then
                    Return btn
                End If
            ElseIf ctl.HasChildren Then
                Dim btn = FindButtonByDialogResult(ctl, result)
                If btn IsNot Nothing Then
                    Return btn
                End If
            End If
        Next

        ' If we get here, I didn't find a button to close the form, so we'll need
        ' to leave the form open
        Return Nothing

    End Function

#End Region

#Region "Form Handling"

    Private Sub frmMacro_Activated(sender As Object, e As EventArgs) Handles Me.Activated

        If LastHeight > 0 Then Me.Height = LastHeight

    End Sub

    Private Sub frmMacro_Deactivate(sender As Object, e As EventArgs) Handles Me.Deactivate

        LastHeight = Me.Height
        ' The form shrinks to just its title bar while another window is active. Activated
        ' restores the stored height.
        Me.Height = TitleBarHeight

    End Sub

    Private Sub frmMacro_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed

        ' The shared reference is cleared before the window position is saved.
        MacroForm = Nothing
        SaveWindowPos("WRDB6", Me)

    End Sub

    Private Sub frmMacro_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        GetWindowPos("WRDB6", Me, ApplicationSettings.SingleScreen)
        Control.CheckForIllegalCrossThreadCalls = True

        Me.Mode = enumMode.Recording

    End Sub

    Private Sub frmMacro_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown

        Dim RctCli As Rectangle = Me.RectangleToScreen(Me.ClientRectangle)
        ' This gives the distance from the window top to the client area, e.g. form top 100 and
        ' client top 131 gives 31. It is measured in Shown, once the window has its final
        ' position.
        TitleBarHeight = RctCli.Top - Me.Top

        WRDB.Controls.frmInfoMsg.ShowInfoMsg("Macro Recorder/Player", $"This window allows you to record and play back macros to automate repetitive tasks. To record a macro, simply perform the desired actions in the application while this window is open. The actions will be recorded in the list. You can pause and resume recording using the 'Pause' button. To play back a recorded macro, click the 'Play' button or select the saved macro from the Macro menu. You can also step through the macro one action at a time using the 'Step' button.\n\nOnce you are satisfied with your macro, you can save it to a file for future use.\n\nPlease note that this feature is currently under development and initially will work in only a selected set of circumstances.".ToFmt())

    End Sub

#End Region

    ''' <summary>
    ''' Note This code in nehter clean, nor complete, but it seems to work well enough for the current macro functionality.
    ''' </summary>
    Public Sub PlaybackMacroForm(ByVal formName As String)

        ' Expert mode is forced on during playback. The Finally block always puts the caller's
        ' setting back, even when a command throws.
        Dim expertMode = ApplicationSettings.ExpertMode
        ApplicationSettings.ExpertMode = True ' Turn on expert mode during playback
        Try
            ' Make sure that illegal cross-thread calls are detected
            Control.CheckForIllegalCrossThreadCalls = True

            ' Check if the form already exists and is visible
            Dim i As Boolean = False
            Dim frm As Form = Nothing
            For Each fr As Form In Application.OpenForms
                ' The form is matched by Name, and the first open form with that name wins.
                If fr.Name = formName Then
                    i = True
                    frm = fr
                    Exit For
                End If
            Next

            If Not i Then
                WarningMsg($"Requested form ({formName}) was not found in OpenForms collection.\n\nMacro playback was aborted.".ToFmt, "", Nothing, False, "WRDB Warning")
                Me.Mode = enumMode.None
                Exit Sub
            End If

            ' This code will enter values into the form control specified by the next line of text in the macro listbox

            Dim pauseRequested As Boolean = False

            ' Loop through the macro list and execute each command
            Do
                ' Text is the selected line, and it is empty when nothing is selected.
                Dim strMacro As String = lstMacro.Text
                If strMacro = "" Then
                    ' End of macro reached                   
                    pauseRequested = True ' Automatically pause at the end of macro 
                    Exit Do
                ElseIf Not strMacro.StartsWith(formName & "::") Then
                    ' Next command is destined for another form, so we need to stop playback
                    Me.Mode = enumMode.None
                    Exit Sub
                End If

                ' Each line in the macro list is in this format frmName::cntlName==value
                Dim arr = strMacro.Split({"::"}, StringSplitOptions.None)
                If arr.Length <> 2 Then Exit Sub
                Dim frmName = arr(0)
                Dim valu = arr(1)
                Dim arr1 = valu.Split({"=="}, StringSplitOptions.None)
                If arr1.Length <> 2 Then Exit Sub
                Dim cntlName = arr1(0)
                Dim cntlValue = arr1(1)

                ' Increment the index for the next step
                If lstMacro.SelectedIndex = lstMacro.Items.Count - 1 Then
                    pauseRequested = True ' Automatically pause at the end of macro
                Else
                    lstMacro.SelectedIndex += 1
                End If

                Application.DoEvents()
                Dim ctrl = frm.Controls.Find(cntlName, True).FirstOrDefault()
                ' Missing or hidden controls are skipped silently. The line was already consumed
                ' above.
                If ctrl Is Nothing OrElse ctrl.Visible = False Then Continue Do

                If TypeOf ctrl Is TextBox Then
                    Dim txt = CType(ctrl, TextBox)
                    txt.Text = cntlValue
                ElseIf TypeOf ctrl Is CheckBox Then
                    Dim chk = CType(ctrl, CheckBox)
                    ' Boolean.Parse accepts the "True"/"False" text written by Checked.ToString
                    ' when recording. Other text throws, and the Catch below rethrows it.
                    chk.Checked = Boolean.Parse(cntlValue)
                ElseIf TypeOf ctrl Is RadioButton Then
                    Dim rad = CType(ctrl, RadioButton)
                    rad.Checked = Boolean.Parse(cntlValue)
                ElseIf TypeOf ctrl Is ComboBox Then
                    Dim cbo = CType(ctrl, ComboBox)
                    cbo.Text = cntlValue
                ElseIf TypeOf ctrl Is ListBox Then
                    Dim lst = CType(ctrl, ListBox)
                    lst.Text = cntlValue
                ElseIf TypeOf ctrl Is DateTimePicker Then
                    Dim dtp = CType(ctrl, DateTimePicker)
                    ' The date is parsed with the current culture, the same one Value.ToString
                    ' used when the line was recorded.
                    dtp.Value = DateTime.Parse(cntlValue)
                ElseIf TypeOf ctrl Is TreeView Then
                    Throw New NotImplementedException("TreeView macro playback not implemented.")
                ElseIf TypeOf ctrl Is Button Then
                    Dim btn = CType(ctrl, Button)
                    btn.PerformClick()
                ElseIf TypeOf ctrl Is ToolStrip Then
                    Dim ts As ToolStrip = CType(ctrl, ToolStrip)
                    ' In this case, the cntlValue is the name of the toolStripItem to be clicked
                    Dim item = FindItems(ts.Items, cntlValue)                   ' Use the control name to find the item; this accommodates differences between tool-bar and menu names
                    If item.Length > 0 AndAlso TypeOf item(0) Is ToolStripItem Then
                        CType(item(0), ToolStripItem).PerformClick()
                        ' The UI thread runs first, so that the form the click opens plays its own lines.
                        Application.DoEvents()
                    End If
                End If
            Loop Until pauseRequested OrElse Not lstMacro.Text.StartsWith(frm.Name & ":")

        Catch ex As Exception
            Throw

        Finally
            ' Restore the value of Expert mode prior to this routine
            ApplicationSettings.ExpertMode = expertMode

        End Try

    End Sub

    ''' <summary>The items named ItemName in Items and their drop-downs, as Items.Find(ItemName, True) gives them (Mono's Find searches no drop-down).</summary>
    Private Function FindItems(Items As ToolStripItemCollection, ItemName As String) As ToolStripItem()
        Return Items.Find(ItemName, False).Concat(Items.OfType(Of ToolStripDropDownItem).SelectMany(Function(d) FindItems(d.DropDownItems, ItemName))).ToArray
    End Function

    ''' <summary>
    ''' This routine receives a reference to a control inside of the current form. If that control contains a value, it stores that value in the current macro list.
    ''' </summary>
    ''' <param name="Cntl"></param>
    ''' <remarks></remarks>
    Friend Sub SaveMacroValue(ByRef Cntl As Control)

        ' Only visible controls are recorded.
        If Cntl.Visible Then
            Dim cValue As String = ""

            If TypeOf Cntl Is TextBox Then
                ' Read-only text boxes hold no user input, so they are not recorded.
                If CType(Cntl, TextBox).ReadOnly Then Exit Sub
                cValue = CType(Cntl, TextBox).Text
            ElseIf TypeOf Cntl Is CheckBox Then
                cValue = CType(Cntl, CheckBox).Checked.ToString
            ElseIf TypeOf Cntl Is RadioButton Then
                cValue = CType(Cntl, RadioButton).Checked.ToString
            ElseIf TypeOf Cntl Is ComboBox Then
                cValue = CType(Cntl, ComboBox).Text
            ElseIf TypeOf Cntl Is ListBox Then
                cValue = CType(Cntl, ListBox).Text
            ElseIf TypeOf Cntl Is DateTimePicker Then
                cValue = CType(Cntl, DateTimePicker).Value.ToString
            ElseIf TypeOf Cntl Is TreeView Then
                Dim tVw As TreeView = CType(Cntl, TreeView)
                If tVw.CheckBoxes Then
                    ' In this case, we create a treeNodeList and save each key with it;s value
                    Dim tvd As New Dictionary(Of String, Boolean)
                    GetTreeNodeList(tVw.Nodes, tvd)
                    For Each kvp In tvd
                        ' Each checked-box node gets its own line, named as the tree's name, "_"
                        ' and the node key.
                        Me.lstMacro.Items.Add($"{Cntl.FindForm.Name}::{Cntl.Name}_{kvp.Key}=={kvp.Value.ToString()}")
                    Next
                End If
                tVw = Nothing
            End If

            ' Empty values are never recorded, so playback cannot clear a field. TreeView nodes
            ' were already added above, because cValue stays empty for a TreeView.
            If Not String.IsNullOrEmpty(Cntl.Name) AndAlso Cntl.FindForm IsNot Nothing AndAlso cValue <> "" Then
                Me.lstMacro.Items.Add($"{Cntl.FindForm.Name}::{Cntl.Name}=={cValue}")
                hasChanged = True
            End If


        End If

    End Sub

    ''' <summary>
    ''' Recursively search the passed container (including controls nested inside other controls, for controls that have a value that should be stored in the current
    ''' macro.
    ''' </summary>
    ''' <param name="Container"></param>
    Public Sub SaveMacroValues(ByRef Container As Control)

        ' Paused, Playback and None all ignore recording requests, including the recursive calls.
        If Me.Mode <> enumMode.Recording Then Exit Sub

        ' First step is to scan the current forms control objects to see which ones are "in-play"
        For intJx = 0 To Container.Controls.Cast(Of Control).Select(Function(c) c.TabIndex).DefaultIfEmpty(-1).Max()
            Dim ctl As Control
            For Each ctl In Container.Controls
                ' A disabled control is skipped together with everything nested inside it. An
                ' enabled one is recorded before its children.
                If ctl.TabIndex = intJx AndAlso ctl.Enabled Then
                    SaveMacroValue(ctl)
                    SaveMacroValues(ctl)
                End If
            Next
        Next

    End Sub

    ''' <summary>
    ''' Adds each node of the tree (and its children) to the dictionary: key is the node's Name (its Text where it has none), value its check state.
    ''' </summary>
    Private Sub GetTreeNodeList(Nodes As TreeNodeCollection, dict As Dictionary(Of String, Boolean))
        For Each nd As TreeNode In Nodes
            Dim key = If(String.IsNullOrEmpty(nd.Name), nd.Text, nd.Name)
            If Not dict.ContainsKey(key) Then dict.Add(key, nd.Checked)
            GetTreeNodeList(nd.Nodes, dict)
        Next
    End Sub

End Class
