' Keeps named calculation definitions as sections of an INI file held in iniSaved, with one key
' per input control and each key named after the control. Saving writes the current control texts
' into a section, and Restore copies them back. "Calculate All" restores each section in turn and
' runs it by clicking btnCalc with BatchMode set, then resets BatchMode in a Finally block. The
' context menu is rebuilt from the section names each time it opens. The file also switches the
' visible input panels by calculation type and changes a typed period into the culture's decimal
' separator.
Imports System.ComponentModel
Imports System.IO
Imports WRDB.Controls.frmError
Imports WRDB.Data
Imports WRDB.Data.modCommon
Imports WRDB.Data.modFunctions
Imports WRDB.Data.modLayer
Imports WRDB.Reports

Partial Public Class frmCalcNew
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Handles SelectedIndexChanged, so it runs on programmatic index changes as well as on user
    ''' picks. Indexes 0 to 4 each pick one panel layout, and any other index (such as -1) leaves
    ''' visibility as it was.
    ''' </summary>
    Private Sub cboCalcType_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboCalcType.SelectedIndexChanged

        ' Suspending layout lets the many visibility changes be laid out once at ResumeLayout
        ' instead of once per change.
        SuspendLayout()

        Select Case cboCalcType.SelectedIndex
            Case 0 ' equation
                pnlEquation.Visible = True
                lblPCodeIn2.Visible = False
                cboPCodeIn2.Visible = False
                lblPCodeIn.Text = "&PCode:"
                ' VB string literals do not treat \n as an escape, so Replace turns it into a real
                ' CRLF line break for the label.
                lblEquation.Text = "&Equation: use # for placeholder like:\n\n0.123 + 4.567 * #".Replace("\n", vbCrLf)
                pnlAverages.Visible = False
                pnlSine.Visible = False
                pnlFilter.Visible = False
            Case 1 ' two-variable
                pnlEquation.Visible = True
                lblPCodeIn2.Visible = True
                cboPCodeIn2.Visible = True
                lblPCodeIn.Text = "&PCode 1:"
                lblEquation.Text = "&Equation: use # and $ for placeholders 1 and 2 like:\n\n0.123 * # + 4.567 * $".Replace("\n", vbCrLf)
                pnlAverages.Visible = False
                pnlSine.Visible = False
                pnlFilter.Visible = False
            Case 2 ' averages
                lblPCodeIn2.Visible = False
                cboPCodeIn2.Visible = False
                pnlEquation.Visible = False
                pnlAverages.Visible = True
                pnlSine.Visible = False
                pnlFilter.Visible = False
            Case 3 'flag
                lblPCodeIn2.Visible = False
                cboPCodeIn2.Visible = False
                pnlEquation.Visible = False
                pnlAverages.Visible = False
                pnlSine.Visible = False
                pnlFilter.Visible = True
            Case 4 'sine
                lblPCodeIn2.Visible = False
                cboPCodeIn2.Visible = False
                pnlEquation.Visible = False
                pnlAverages.Visible = False
                pnlSine.Visible = True
                pnlFilter.Visible = False
        End Select

        ResumeLayout()

    End Sub

    Private Sub frmCalcNew_FormClosing(sender As Object, e As CancelEventArgs)

        e.Cancel = Not Cancellation.IsOKtoCancel

    End Sub

    Private Sub frmCalcNew_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        ' Closing is cancelled whenever Cancellation.IsOKtoCancel returns False.
        e.Cancel = Not Cancellation.IsOKtoCancel

    End Sub

    Private Sub frmCalcNew_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed

        SetControlValues("WRDB6", Me)

        ' iniSaved may not have been assigned, so Save is called only when it exists.
        If iniSaved IsNot Nothing Then
            iniSaved.Save("")
        End If

    End Sub

    Private Sub mnuCalcAll_Click(sender As Object, e As EventArgs) Handles mnuCalcAll.Click

        Try
            ' Only a Cancel answer stops the run; any other result goes on to the batch.
            If WarningMsg("This will perform all calculations as a single batch operation. Please note that all existing records in the output Working table(s) that have the specified PCodes and CCodes will be deleted first to prevent duplicates from being created.\n\nDo you want to continue?", "", Nothing, False, "Calculate All") = DialogResult.Cancel Then
                Return
            End If
            ' Each section is restored and then calculated in the order GetSectionNames returns
            ' them. If an exception stops the loop partway, the sections already run stay done,
            ' and the Finally block still clears BatchMode.
            For Each SectionName As String In iniSaved.GetSectionNames
                Restore(SectionName)
                ' BatchMode is set again before every click, and it has to be set before
                ' PerformClick so the calculation sees batch mode.
                BatchMode = True
                btnCalc.PerformClick()
            Next
        Catch ex As Exception
            ErrorMsg("", ex, Nothing)
        Finally
            BatchMode = False
        End Try

    End Sub

    Private Sub mnuCalcDelete_Click(sender As Object, e As EventArgs) Handles mnuCalcDelete.Click

        ' frmList serves as a multi-select picker, and only the checked names are deleted. The
        ' file is saved even when the dialog is cancelled.
        Dim list As New frmList

        list.ListBox1.Items.AddRange(iniSaved.GetSectionNames.ToArray)
        list.ListBox1.SelectionMode = SelectionMode.MultiSimple
        If list.ShowDialog = DialogResult.OK Then
            For Each SectionName As String In list.ListBox1.SelectedItems
                iniSaved.DeleteSection(SectionName)
            Next
        End If
        list.Dispose()
        list = Nothing

        iniSaved.Save("")

    End Sub

    Private Sub mnuCalcSave_Click(sender As Object, e As EventArgs) Handles mnuCalcSave.Click

        ' InputBox returns an empty string both on Cancel and on blank input, and both cases exit
        ' without saving.
        Dim sSectionName As String = InputBox("Enter the name to be assigned to this saved calculation defined by the inputs currently on the form:", "Save New Calculation")

        If sSectionName = "" Then
            Exit Sub
        End If

        ' OrElse short-circuits, so the overwrite warning appears only when the name already
        ' exists. Any answer other than Cancel then overwrites the section.
        If Not iniSaved.GetSectionNames.Contains(sSectionName) OrElse WarningMsg("A calculation with this name already exists; do you want to overwrite its definition?", "", Nothing, False, "Save Calculation") <> DialogResult.Cancel Then

            ' Each key is the control's Name and its value is the control's Text. For example,
            ' section "Daily" gets a line like cboCalcType=<selected text>. Renaming a control
            ' leaves its old saved values unread by Restore.
            With cboCalcType
                iniSaved.SetKeyText(sSectionName, .Name, .Text, "alwayscreate")
            End With
            With cboPCodeIn
                iniSaved.SetKeyText(sSectionName, .Name, .Text, "alwayscreate")
            End With
            With cboPCodeIn2
                iniSaved.SetKeyText(sSectionName, .Name, .Text, "alwayscreate")
            End With
            With txtEquation
                iniSaved.SetKeyText(sSectionName, .Name, .Text, "alwayscreate")
            End With
            With cboPeriod
                iniSaved.SetKeyText(sSectionName, .Name, .Text, "alwayscreate")
            End With
            With cboPercent
                iniSaved.SetKeyText(sSectionName, .Name, .Text, "alwayscreate")
            End With
            With cboPCodeOut
                iniSaved.SetKeyText(sSectionName, .Name, .Text, "alwayscreate")
            End With
            With cboCCodeOut
                iniSaved.SetKeyText(sSectionName, .Name, .Text, "alwayscreate")
            End With
            With cboTableName
                iniSaved.SetKeyText(sSectionName, .Name, .Text, "alwayscreate")
            End With
            With cboConvert
                iniSaved.SetKeyText(sSectionName, .Name, .Text, "alwayscreate")
            End With
            With cboOperation
                iniSaved.SetKeyText(sSectionName, .Name, .Text, "alwayscreate")
            End With
            With txtThreshDev
                iniSaved.SetKeyText(sSectionName, .Name, .Text, "alwayscreate")
            End With

            iniSaved.Save("")

        End If

    End Sub

    Private Sub mnuCalcSelect_Click(sender As Object, e As EventArgs) Handles mnuCalcSelect.Click

        Dim dlg As New OpenFileDialog

        With dlg
            .AddExtension = True
            ' CheckFileExists is False so the user can type a new file name as well as pick an
            ' existing one.
            .CheckFileExists = False
            .CheckPathExists = True
            .DefaultExt = ".ini"
            .FileName = IO.Path.GetFileName(iniSaved.FileName)
            .Filter = "Configuration File|*.ini"
            .InitialDirectory = IO.Path.GetDirectoryName(iniSaved.FileName)
            .Multiselect = False
            .Title = "Select or Create Saved Calculation Configuration File"
            If .ShowDialog(Me) = DialogResult.OK Then
                iniSaved = New clsIniFile(.FileName, True)
                ' SaveSetting stores the chosen path under WRDB6/Settings/SavedCalcs so the choice
                ' persists across sessions.
                SaveSetting("WRDB6", "Settings", "SavedCalcs", .FileName)
            End If
        End With
        dlg = Nothing
    End Sub

    Private Sub mnuSaved_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles mnuSaved.ItemClicked

        ' Only items from position 7 onward are restored as saved calculations; clicks on the
        ' fixed commands above them are ignored.
        If mnuSaved.Items.IndexOf(e.ClickedItem) >= 7 Then
            ' Menu item texts are section names, because mnuSaved_Opening adds them that way, so
            ' the text selects the section to restore.
            Restore(e.ClickedItem.Text)
        End If

    End Sub

    Private Sub mnuSaved_Opening(sender As Object, e As CancelEventArgs) Handles mnuSaved.Opening

        Dim i As Integer

        ' Items are removed from the end backward so the remaining indexes stay valid. The first
        ' seven fixed items (0 to 6) are kept; with 10 items, indexes 9, 8 and 7 are removed.
        For i = mnuSaved.Items.Count - 1 To 7 Step -1
            mnuSaved.Items.RemoveAt(i)
        Next

        ' The list is rebuilt on every opening, so deletions, new saves and a newly selected file
        ' appear at once.
        For Each SectionName As String In iniSaved.GetSectionNames
            mnuSaved.Items.Add(SectionName)
        Next

        ' update tooltip manually
        mnuCalcSelect.ToolTipText = $"Current active configursation file: {iniSaved.FileName}"

    End Sub

    Public Shared Sub RefreshTableList(ByRef cbo As ComboBox)
        With cbo.Items
            .Clear()
            ' "(Current Table)" is added only for the Working table type, so the position of "(New
            ' Table)" depends on that setting.
            If ActiveTableType() = clsProject.enumTableTypes.Working Then .Add("(Current Table)")
            ' For a Working table type the list starts "(Current Table)", "(New Table)" and then
            ' the project tables. Otherwise "(New Table)" comes first.
            .Add("(New Table)")
            .AddRange(Project.GetTableList().ToArray)
        End With
    End Sub

    Private Sub Restore(SectionName As String)

        ' restore settings for a given saved calculation
        With cboCalcType
            ' The first nine controls default to an empty string, so a key missing from the
            ' section blanks that control.
            .Text = iniSaved.GetKeyText(SectionName, .Name, "")
        End With
        With cboPCodeIn
            .Text = iniSaved.GetKeyText(SectionName, .Name, "")
        End With
        With cboPCodeIn2
            .Text = iniSaved.GetKeyText(SectionName, .Name, "")
        End With
        With txtEquation
            .Text = iniSaved.GetKeyText(SectionName, .Name, "")
        End With
        With cboPeriod
            .Text = iniSaved.GetKeyText(SectionName, .Name, "")
        End With
        With cboPercent
            .Text = iniSaved.GetKeyText(SectionName, .Name, "")
        End With
        With cboPCodeOut
            .Text = iniSaved.GetKeyText(SectionName, .Name, "")
        End With
        With cboCCodeOut
            .Text = iniSaved.GetKeyText(SectionName, .Name, "")
        End With
        With cboTableName
            .Text = iniSaved.GetKeyText(SectionName, .Name, "")
        End With
        ' Calculations saved without these keys keep the values on the form.
        With cboConvert
            .Text = iniSaved.GetKeyText(SectionName, .Name, .Text)
        End With
        With cboOperation
            .Text = iniSaved.GetKeyText(SectionName, .Name, .Text)
        End With
        With txtThreshDev
            .Text = iniSaved.GetKeyText(SectionName, .Name, .Text)
        End With

    End Sub

    ''' <summary>
    ''' Only a typed "." is changed; for example, where the separator is ",", typing 0.5 yields 0,5.
    ''' CChar keeps just the first character of the separator, and all other keys pass through
    ''' unchanged.
    ''' </summary>
    Private Sub txt_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtEquation.KeyPress, txtThreshDev.KeyPress

        Dim sSeparator As String

        If e.KeyChar = "." Then
            sSeparator = System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator
            e.KeyChar = CChar(sSeparator)
        End If

    End Sub

End Class
