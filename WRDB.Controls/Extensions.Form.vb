Imports System.Runtime.CompilerServices

' In namespace WRDB, which every part's files sit in, so that callers in all parts see it without an import.
Namespace Global.WRDB

''' <summary>
''' Enabling sets every control to True, including controls that were disabled before the matching
''' disable call, because earlier states are not saved.
''' </summary>
Public Module Extensions_Form

    ''' <summary>
    ''' One flag serves the whole module, so it reflects the last call on any form, not on a
    ''' particular form.
    ''' </summary>
    Private allowFormClose As Boolean = True

    ''' <summary>
    ''' Disables user interaction in the specified form
    ''' </summary>
    ''' <param name="frm">The form to disable user interaction.</param>
    <Extension()>
    Public Sub DisableFormInteraction(ByVal frm As Form)

        ' Marks the form as not allowed to be closed
        allowFormClose = False

        ' Recursively disable all controls in the form
        EnableControls(frm, False)

    End Sub

    ''' <summary>
    ''' Recursively enables or disables all controls in a given parent control.
    ''' </summary>
    ''' <param name="parent">The parent control whose child controls will be enabled or disabled.</param>
    ''' <param name="enabled">A boolean value indicating whether to enable or disable the controls.</param>
    Private Sub EnableControls(ByVal parent As Control, ByVal enabled As Boolean)

        ' Loop through each control in the parent control
        For Each ctrl As Control In parent.Controls

            ' Set the control's enabled state based on the provided boolean value
            ctrl.Enabled = enabled

            ' If the control has child controls, recursively enable or disable them
            If ctrl.HasChildren Then
                ' Recursing through containers such as panels and group boxes reaches nested
                ' controls too; the form's own Enabled property is never changed.
                EnableControls(ctrl, enabled)
            End If

        Next

    End Sub

    ''' <summary>
    ''' Re-enables user interaction in the specified form
    ''' </summary>
    ''' <param name="frm">The form to re-enable user interaction.</param>
    <Extension()>
    Public Sub EnableFormInteraction(ByVal frm As Form)

        ' Marks the form as allowed to be closed
        allowFormClose = True

        ' Recursively enable all controls in the form
        EnableControls(frm, True)

    End Sub

End Module

End Namespace
