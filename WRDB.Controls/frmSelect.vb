Public Class frmSelect
    Public Sub New(AllowMultiSelect As Boolean)
        InitializeComponent()
        ' MultiExtended allows the Ctrl and Shift selection that the tooltip describes.
        lstItems.SelectionMode = IIf(AllowMultiSelect, SelectionMode.MultiExtended, SelectionMode.One)
        ' Select All is offered only in multi-select mode.
        btnSelectAll.Visible = AllowMultiSelect
    End Sub

    Private Sub btnSelectAll_Click(sender As Object, e As EventArgs) Handles btnSelectAll.Click
        For N = 0 To lstItems.Items.Count - 1
            lstItems.SetSelected(N, True)
        Next
        lstItems.TopIndex = 0
    End Sub

    Private Sub lstItemsMulti_DoubleClick(sender As Object, e As EventArgs) Handles lstItems.DoubleClick
        ' PerformClick goes through btnOK, whose DialogResult is OK, so a double-click closes the
        ' dialog exactly as OK does.
        btnOK.PerformClick()
    End Sub

    ' Shown, not Load: before the form is shown btnSelectAll reports not visible. Callers may hide
    ' Select All to ask for a single item, so its visibility decides the wording.
    Private Sub frmSelect_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        Dim sp As String = ""
        If btnSelectAll.Visible Then sp = "(s)"
        If Text = "" Then Text = $"Select Item{sp} from List"

        sp = "Select an item from the list and click OK to select it."
        If btnSelectAll.Visible Then sp =
            "Select multiple items by holding down the Ctrl or Shift keys while clicking, and then clicking OK to select them."

        ToolTip1.SetToolTip(lstItems, $"{sp}{vbCrLf}Double-clicking an item will also select it.")
    End Sub

End Class
