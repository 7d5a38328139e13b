' Lets the user build an ordered sort list from the working table template's columns, each entry a
' column name plus " ASC" or " DESC". Every add or remove rebuilds the available list, so a column
' appears in only one list, and RECID is never offered.
Imports WRDB.Data

Public Class frmSort

    Private Sub btnAdd_Click(sender As Object, e As EventArgs) Handles btnAddAsc.Click, btnAddDesc.Click
        ' The sender picks the direction, so column Flow added with the descending button appends
        ' "Flow DESC" to the end.
        lstSort.Items.Add(lstAvailable.Text & IIf(sender Is btnAddAsc, " ASC", " DESC"))
        FillAvailableList()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Close()
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        DialogResult = System.Windows.Forms.DialogResult.OK
        Close()
    End Sub

    Private Sub btnRemoveAll_Click(sender As Object, e As EventArgs) Handles btnRemoveAll.Click
        lstSort.Items.Clear()
        FillAvailableList()
    End Sub

    Private Sub btnRemove_Click(sender As Object, e As EventArgs) Handles btnRemove.Click
        ' Removal matches the selected entry's text, and each column occurs at most once.
        lstSort.Items.Remove(lstSort.Text)
        FillAvailableList()
    End Sub

    Private Sub FillAvailableList()
        Dim dc As DataColumn
        lstAvailable.Items.Clear()
        ' Rebuilt from scratch each time, in template column order.
        For Each dc In Project.GetTableTemplate(clsProject.enumTableTypes.Working).Columns
            If dc.ColumnName.ToUpper <> "RECID" Then
                ' Both suffixes are checked because a sorted column can carry either direction.
                If Not lstSort.Items.Contains(dc.ColumnName & " ASC") AndAlso Not lstSort.Items.Contains(dc.ColumnName & " DESC") Then lstAvailable.Items.Add(dc.ColumnName)
            End If
        Next

    End Sub

    Private Sub frmSort_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' Same "WRDB6" key as the load handler, so the next opening restores this position.
        SaveWindowPos("WRDB6", Me)
    End Sub

    Private Sub frmSort_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        GetWindowPos("WRDB6", Me, ApplicationSettings.SingleScreen)
        FillAvailableList()
        AdjustControlImagesDpiScale(Me)
    End Sub

    Private Sub lstAvailable_DoubleClick(sender As Object, e As EventArgs) Handles lstAvailable.DoubleClick
        btnAddAsc.PerformClick()
    End Sub

    Private Sub lstAvailable_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstAvailable.SelectedIndexChanged
        ' Both add buttons follow this, enabled only while a column is selected.
        btnAddAsc.Enabled = CBool(lstAvailable.SelectedIndex <> -1)
        btnAddDesc.Enabled = btnAddAsc.Enabled
    End Sub

    Private Sub lstSort_DoubleClick(sender As Object, e As EventArgs) Handles lstSort.DoubleClick
        btnRemove.PerformClick()
    End Sub

    Private Sub lstSort_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstSort.SelectedIndexChanged
        btnRemove.Enabled = CBool(lstSort.SelectedIndex <> -1)
    End Sub

End Class
