' A dialog that adds, removes or renames one column in the attribute table of a DotSpatial feature
' set, with the mode fixed by the constructor. Load fills the field list from the table's columns
' and hides or disables controls to suit the mode. Picking a field copies its type and size into
' the type and size controls. Apply checks the name, changes the table, saves the feature set,
' then refills the list and keeps the selection in range.
Imports System.ComponentModel
Imports DotSpatial.Data
Imports WRDB.Data

Public Class frmEditTable

    '==================================================================================================
    '= Properties and Variables =
    '==================================================================================================
    Public Enum enumFormType
        Add
        Remove
        Rename
    End Enum

    ''' <summary>
    ''' Set once in the constructor; it decides which controls Load shows and which branch Apply
    ''' runs.
    ''' </summary>
    Private ReadOnly _FormType As enumFormType
    Private ReadOnly _GISShapeFile As FeatureSet


    Public Sub New(ByRef GISShapeFile As FeatureSet, ByVal FormType As enumFormType)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        _FormType = FormType
        _GISShapeFile = GISShapeFile
    End Sub

    Private Sub btnApply_Click(sender As Object, e As EventArgs) Handles btnApply.Click

        Dim FieldIndex As Integer

        With _GISShapeFile.DataTable

            ' Remove creates no name, so only Add and Rename are checked;
            ' DataColumnCollection.Contains ignores case when matching names.
            If _FormType = enumFormType.Add Or _FormType = enumFormType.Rename Then
                'Exit if new field name already exists.
                If .Columns.Contains(txtNewName.Text) Then
                    modCommon.WarningMsg("You must enter a unique field name.", "", Nothing, False, "WRDB Warning")
                    Exit Sub
                End If
            End If

            Select Case _FormType
                Case enumFormType.Add
                    ' Choose is 1-based, so the combo index is offset by one: index 0 gives
                    ' String, 1 gives Int32 and 2 gives Double.
                    Dim TmpFieldType As System.Type = CType(Choose(cboFieldType.SelectedIndex + 1, GetType(System.String), GetType(System.Int32), GetType(System.Double)), System.Type)
                    .Columns.Add(txtNewName.Text, TmpFieldType)
                    If TmpFieldType Is GetType(System.String) Then
                    End If
                Case enumFormType.Remove
                    .Columns.Remove(cboFieldName.Text)
                Case enumFormType.Rename
                    ' Rename finds the column by combo position, which works because FillColumns
                    ' adds names in the table's column order.
                    .Columns(cboFieldName.SelectedIndex).ColumnName = txtNewName.Text
            End Select
        End With

        _GisShapeFile.Save()

        ' The index is saved before FillColumns clears the list. After a Remove, Math.Min keeps it
        ' in range: removing field 4 of 5 reselects index 3.
        FieldIndex = cboFieldName.SelectedIndex
        FillColumns()
        cboFieldName.SelectedIndex = Math.Min(cboFieldName.Items.Count - 1, FieldIndex)
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        ' Cancel is returned even after Apply has saved, so the result does not show whether the
        ' table changed.
        DialogResult = DialogResult.Cancel
        Close()
    End Sub

    Private Sub cboFieldName_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboFieldName.SelectedIndexChanged
        Dim FieldType As System.Type

        FieldType = _GisShapeFile.DataTable.Columns(cboFieldName.Text).DataType

        If FieldType = GetType(System.String) Then
            cboFieldType.SelectedIndex = 0
            ' Only DotSpatial Field columns carry a Length, so plain columns show 100 instead.
            If TypeOf _GISShapeFile.DataTable.Columns(cboFieldName.Text) Is Field Then
                txtFieldSize.Value = CType(_GISShapeFile.DataTable.Columns(cboFieldName.Text), Field).Length
            Else
                txtFieldSize.Value = 100
            End If
        ElseIf FieldType = GetType(Integer) OrElse FieldType = GetType(System.Int32) Then
            cboFieldType.SelectedIndex = 1
        ElseIf FieldType = GetType(System.Double) Then
            cboFieldType.SelectedIndex = 2
        Else
            ' Other types, such as dates, leave no type selected.
            cboFieldType.SelectedIndex = -1
        End If

        txtNewName.Text = "NEWFIELD"
    End Sub

    Private Sub cboFieldType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboFieldType.SelectedIndexChanged
        ' Size applies only to String, which is index 0.
        lblFieldSize.Visible = (cboFieldType.SelectedIndex = 0)
        txtFieldSize.Visible = (cboFieldType.SelectedIndex = 0)
    End Sub

    Private Sub FillColumns()
        Dim DataColumn As System.Data.DataColumn

        cboFieldName.Items.Clear()

        For Each DataColumn In _GisShapeFile.DataTable.Columns
            cboFieldName.Items.Add(DataColumn.ColumnName)
        Next
    End Sub

    Private Sub frmEditTable_Load(sender As Object, e As EventArgs) Handles Me.Load

        FillColumns()

        Select Case _FormType
            Case enumFormType.Add
                Text = "Add Field"
                lblFieldName.Visible = False
                cboFieldName.Visible = False
                ' Add defaults to String with size 254, and the size box is disabled.
                cboFieldType.SelectedIndex = 0
                txtFieldSize.Value = 254
                txtFieldSize.Enabled = False
            Case enumFormType.Remove
                Text = "Remove Field"
                lblNewName.Visible = False
                txtNewName.Visible = False
                lblFieldType.Enabled = False
                cboFieldType.Enabled = False
                lblFieldSize.Enabled = False
                txtFieldSize.Enabled = False
                ' Setting index 0 raises SelectedIndexChanged, which loads the first column's type
                ' and size and resets the new name.
                cboFieldName.SelectedIndex = 0
            Case enumFormType.Rename
                Text = "Rename Field"
                lblFieldType.Enabled = False
                cboFieldType.Enabled = False
                lblFieldSize.Enabled = False
                txtFieldSize.Enabled = False
                cboFieldName.SelectedIndex = 0
        End Select
    End Sub

    Private Sub txtNewName_Validating(sender As Object, e As CancelEventArgs) Handles txtNewName.Validating
        ' Runs when focus leaves the box, before the Apply click, so the uniqueness check sees the
        ' normalized name: " my field " becomes MY_FIELD.
        txtNewName.Text = txtNewName.Text.Trim.Replace(" ", "_").ToUpper
    End Sub
End Class
