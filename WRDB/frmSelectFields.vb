' Lists the columns of a named table as checkable items, leaving out RecID and any column whose
' name contains BLOB, and can show one extra labelled checkbox; OK or Cancel sets DialogResult and
' closes the form.
Imports WRDB.Data

Public Class frmSelectFields
    Private ReadOnly TableName As String

    Friend Sub New(_TableName As String, Caption As String, Prompt As String, Optional OptionText As String = "")

        ' This call is required by the designer.
        InitializeComponent()

        TableName = _TableName

        Text = Caption
        lblPrompt.Text = Prompt

        ' Add any initialization after the InitializeComponent() call.
        lstFields.Items.Clear()
        For Each sFieldName As String In Project.DB.GetColumnList(TableName)
            With lstFields
                ' Both tests compare upper-cased names, so "recid" or "PhotoBlob" are also left
                ' out.
                If sFieldName.ToUpper <> "RECID" AndAlso Not sFieldName.ToUpper.Contains("BLOB") Then .Items.Add(sFieldName)
            End With
        Next

        ' OptionText defaults to empty, so callers that pass nothing get no checkbox.
        If OptionText = "" Then
            chkOption.Visible = False
        Else
            chkOption.Text = OptionText
            chkOption.Visible = True
        End If
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub frmSelectFields_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        AdjustControlImagesDpiScale(Me)
    End Sub

    Private Sub mnuCheck_Click(sender As Object, e As EventArgs) Handles mnuCheckAll.Click, mnuCheckNone.Click
        With lstFields
            For index As Integer = 0 To .Items.Count - 1
                ' One handler serves both menu items: the test is True for Check All and False for
                ' Check None.
                .SetItemChecked(index, sender Is mnuCheckAll)
            Next
        End With
    End Sub
End Class
