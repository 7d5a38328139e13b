' Adds Show and ShowDialog replacements that hook the Shown event of every form other than the
' main form, so a macro recorder can capture or replay user actions on it. When the form appears
' and the shared MacroForm is recording, OnShown wires handlers onto the form's buttons, combo
' boxes and context-menu items. Each of those handlers appends a "FormName::ControlName==Value"
' line to the macro list. When MacroForm is in playback instead, OnShown hands the form's name to
' the player. Nothing is hooked or recorded while MacroForm is Nothing.
Imports System.ComponentModel
Imports System.Runtime.CompilerServices
Imports System.Security.Principal
Imports System.Windows.Forms

Public Module Extensions_Forms

    ''' <summary>
    ''' Remembers the form each recorded button was found on, so ButtonClick can still name the form
    ''' when the button's FindForm returns Nothing; each button is added once and entries are never
    ''' removed.
    ''' </summary>
    Private dictButtonForms As New Dictionary(Of Button, Form)
    ''' <summary>
    ''' A replacement for ShowDialog() that allows the MacroRecorder
    ''' to record macros inside children forms.
    ''' </summary>
    <Extension()>
    Public Function ShowDialogEx(frm As Form, Optional owner As Form = Nothing) As DialogResult

        ' The main form is left unhooked, so its controls are never recorded or played back
        ' through OnShown.
        If Not frm Is MainForm Then
            AddHandler frm.Shown, AddressOf OnShown
        End If

        If owner Is Nothing Then
            Return frm.ShowDialog
        Else
            Return frm.ShowDialog(owner)
        End If

    End Function

    ''' <summary>
    ''' A replacement for Show() that allows the MacroRecorder
    ''' to record macros inside children forms.
    ''' </summary>
    <Extension()>
    Public Sub ShowEx(frm As Form, Optional owner As Form = Nothing)

        If Not frm Is MainForm Then
            AddHandler frm.Shown, AddressOf OnShown
        End If

        If owner Is Nothing Then
            frm.Show()
        Else
            frm.Show(owner)
        End If

    End Sub

    Private Sub OnShown(sender As Object, e As EventArgs)

        Dim Form As Form = DirectCast(sender, Form)

        If MacroForm IsNot Nothing Then

            Select Case MacroForm.Mode

                Case frmMacro.enumMode.Recording

                    'record controls 
                    For Each btn In FindAllButtons(Form)
                        If Not dictButtonForms.ContainsKey(btn) Then dictButtonForms.Add(btn, Form)
                        AddHandler btn.Click, AddressOf ButtonClick
                    Next

                    For Each cb In FindAllCombos(Form)
                        AddHandler cb.SelectedIndexChanged, AddressOf ComboBoxChanged
                    Next

                    For Each item In FindAllToolStripItems(Form)
                        AddHandler item.Click, AddressOf ToolStripItemClick
                    Next

                Case frmMacro.enumMode.Playback

                    ' Processes pending window messages so the newly shown form is up before
                    ' playback starts driving its controls.
                    Application.DoEvents()
                    MacroForm.PlaybackMacroForm(Form.Name)

            End Select
        End If

    End Sub

    Private Sub ButtonClick(sender As Object, e As EventArgs)

        If MacroForm IsNot Nothing Then
            With MacroForm
                If .Mode = frmMacro.enumMode.Recording Then

                    Dim btn As Button = DirectCast(sender, Button)

                    Dim Form As Form = btn.FindForm
                    If Form Is Nothing Then Form = dictButtonForms(btn)

                    ' Pressing a button whose DialogResult is OK saves the form's current values
                    ' into the macro before the click line is logged.
                    If btn.DialogResult = DialogResult.OK Then
                        .SaveMacroValues(Form)
                    End If

                    ' For a button btnRun on form frmMain this adds the line
                    ' frmMain::btnRun==Click.
                    .lstMacro.Items.Add(String.Format("{0}::{1}==Click", Form.Name, btn.Name))

                End If
            End With
        End If

    End Sub

    Private Sub ToolStripItemClick(sender As Object, e As EventArgs)

        If MacroForm IsNot Nothing Then
            With MacroForm

                If .Mode = frmMacro.enumMode.Recording Then

                    Dim item As ToolStripItem = DirectCast(sender, ToolStripItem)
                    Dim parent As ToolStrip = item.GetCurrentParent
                    ' The form is found through the item's current ToolStrip parent rather than
                    ' through the item itself.
                    Dim form As Form = parent.FindForm

                    .lstMacro.Items.Add(String.Format("{0}::{1}==Click", form.Name, item.Name))

                End If
            End With
        End If

    End Sub

    Private Sub ComboBoxChanged(sender As Object, e As EventArgs)

        If MacroForm IsNot Nothing Then
            With MacroForm
                If .Mode = frmMacro.enumMode.Recording Then

                    Dim cmbo As ComboBox = DirectCast(sender, ComboBox)
                    Dim Form As Form = cmbo.FindForm

                    ' A cleared selection (index -1) also saves the form's values, and the logged
                    ' line holds the combo's displayed text rather than its index.
                    If cmbo.SelectedIndex = -1 Then
                        .SaveMacroValues(Form)
                    End If

                    .lstMacro.Items.Add(String.Format("{0}::{1}=={2}", Form.Name, cmbo.Name, cmbo.Text))

                End If
            End With
        End If

    End Sub

    Private Function FindAllButtons(ByVal container As Control) As List(Of Button)

        Dim li As New List(Of Button)

        For Each ctl As Control In container.Controls
            ' Buttons whose Tag reads NOMACRO in any letter case are skipped; a matched button is
            ' not searched further, while every other control with children is searched
            ' recursively.
            If TypeOf ctl Is Button AndAlso (ctl.Tag Is Nothing OrElse ctl.Tag.ToString.ToUpper <> "NOMACRO") Then
                li.Add(DirectCast(ctl, Button))
            Else
                If ctl.HasChildren Then li.AddRange(FindAllButtons(ctl))
            End If
        Next

        Return li

    End Function

    Private Function FindAllCombos(ByVal container As Control) As List(Of ComboBox)

        Dim li As New List(Of ComboBox)

        For Each ctl As Control In container.Controls
            If TypeOf ctl Is ComboBox Then
                li.Add(DirectCast(ctl, ComboBox))
            Else
                If ctl.HasChildren Then li.AddRange(FindAllCombos(ctl))
            End If
        Next

        Return li

    End Function

    Private Function FindAllToolStripItems(ByVal frm As Form) As List(Of ToolStripItem)

        Dim li As New List(Of ToolStripItem)
        Dim ToolStrip As ToolStrip
        Dim HasDropDownItems As Boolean

        ' Only context menu strips placed directly in the form's Controls collection are examined;
        ' for an item with a submenu, its one level of dropdown items is collected instead of the
        ' item itself.
        For Each ctl As Control In frm.Controls

            If TypeOf ctl Is ContextMenuStrip Then

                ToolStrip = DirectCast(ctl, ContextMenuStrip)
                For Each item In ToolStrip.Items

                    HasDropDownItems = CBool(item.HasDropDownItems)

                    If HasDropDownItems Then
                        For Each downItem In item.DropDownItems
                            li.Add(DirectCast(downItem, ToolStripItem))
                        Next
                    Else
                        li.Add(DirectCast(item, ToolStripItem))
                    End If

                Next
            End If

        Next

        Return li

    End Function

End Module
