' Presents a zone choice as radio buttons named "opt" plus a number, which SelectedZoneNumber
' converts to and from an integer. OK and Cancel set DialogResult and close; Load and FormClosed
' pass the form to the WRDB.Data control-value helpers under the same "WRDB6" key.
Imports System.ComponentModel
Imports WRDB.Data

Public Class frmUTMProjection

  <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
  Friend Property SelectedZoneNumber As Integer
    Get
      For Each ctl As Control In tblZone.Controls
        If ctl.Name.StartsWith("opt") AndAlso CType(ctl, RadioButton).Checked Then
          ' Strips the prefix, so a checked "opt17" yields 17.
          Return CInt(Val(ctl.Name.Replace("opt", "")))
        End If
      Next
      ' A result of 0 means no option button is checked.
      Return 0
    End Get
    Set(ByVal value As Integer)
      For Each ctl As Control In tblZone.Controls
        ' A value with no matching button leaves the current selection unchanged.
        If ctl.Name.StartsWith("opt") AndAlso Val(ctl.Name.Replace("opt", "")) = value Then
          CType(ctl, RadioButton).Checked = True
        End If
      Next
    End Set
  End Property

  Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
    Me.DialogResult = DialogResult.Cancel
    Me.Close()
  End Sub

  Private Sub frmUTMProjection_FormClosed(sender As Object, e As EventArgs) Handles Me.FormClosed
    WRDB.Data.SetControlValues("WRDB6", Me)
  End Sub

  Private Sub frmUTMProjection_Load(sender As Object, e As EventArgs) Handles MyBase.Load
    WRDB.Data.GetControlValues("WRDB6", Me)
  End Sub

  Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles btnOK.Click
    Me.DialogResult = DialogResult.OK
    Me.Close()
  End Sub

End Class
