' Builds a row-filter expression for one map feature layer and applies it as a selection. On load,
' the layer's attribute columns fill the field list. Choosing a field lists that field's distinct
' non-null values, already written as filter literals. Double-clicking a field or a value inserts
' it at the expression cursor. Apply turns the mode combo into a selection mode, runs the layer's
' attribute selection, shows the selected count and redraws the owner form.
Imports DotSpatial.Controls
Imports DotSpatial.Symbology
Imports WRDB.Data

''' <summary>
''' Selects the shapes of a layer whose attributes meet an expression (DataTable filter syntax,
''' for example [Station_ID] = 'S1' OR [Depth] > 2). Fields and their values are listed to build
''' the expression by double-clicking.
''' </summary>
Public Class frmSelectAttribute

    Private ReadOnly Layer As FeatureLayer

    Public Sub New(SelectLayer As IMapLayer)
        InitializeComponent()
        ' TryCast leaves Layer as Nothing for a layer that is not a feature layer. Load then lists
        ' no fields, and Apply returns at once.
        Layer = TryCast(SelectLayer, FeatureLayer)
    End Sub

    Private Sub frmSelectAttribute_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' The order of these items must match the Choose arguments in btnApply_Click, because the
        ' index picks the selection mode.
        cboMode.Items.AddRange({"Create new selection", "Add to current selection", "Remove from current selection", "Select from current selection"})
        cboMode.SelectedIndex = 0
        If Layer Is Nothing Then Exit Sub
        Text = "Select by Attribute: " & Layer.LegendText
        For Each col As DataColumn In Layer.DataSet.DataTable.Columns
            lstFields.Items.Add(col.ColumnName)
        Next
    End Sub

    Private Sub lstFields_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstFields.SelectedIndexChanged
        lstValues.Items.Clear()
        If lstFields.SelectedIndex = -1 Then Exit Sub
        Dim col As DataColumn = Layer.DataSet.DataTable.Columns(lstFields.SelectedItem.ToString)
        ' SortedSet drops repeated values and sorts them as text, so "10" is listed before "9".
        Dim values As New SortedSet(Of String)
        For Each row As DataRow In Layer.DataSet.DataTable.Rows
            If Not IsDBNull(row(col)) Then values.Add(FormatValue(row(col), col.DataType))
        Next
        lstValues.Items.AddRange(values.ToArray)
    End Sub

    ''' <summary>A value as it is written in a filter: numbers plain, text quoted.</summary>
    Private Shared Function FormatValue(value As Object, type As Type) As String
        Select Case Type.GetTypeCode(type)
            Case TypeCode.Byte, TypeCode.Int16, TypeCode.Int32, TypeCode.Int64, TypeCode.Single, TypeCode.Double, TypeCode.Decimal
                Return Convert.ToString(value, Globalization.CultureInfo.InvariantCulture)
            Case TypeCode.DateTime
                ' Dates are written between # signs in invariant culture, for example #2020-03-05
                ' 14:30:00#, so the filter reads them the same under any regional setting.
                Return $"#{CDate(value).ToString("yyyy-MM-dd HH:mm:ss", Globalization.CultureInfo.InvariantCulture)}#"
            Case Else
                ' Doubling each single quote escapes it inside the literal, so O'Neil becomes
                ' 'O''Neil'.
                Return $"'{value.ToString.Replace("'", "''")}'"
        End Select
    End Function

    Private Sub lstFields_DoubleClick(sender As Object, e As EventArgs) Handles lstFields.DoubleClick
        ' SelectedText replaces any highlighted text or inserts at the caret. The trailing space
        ' separates the token from the next one.
        If lstFields.SelectedIndex >= 0 Then txtExpression.SelectedText = $"[{lstFields.SelectedItem}] "
    End Sub

    Private Sub lstValues_DoubleClick(sender As Object, e As EventArgs) Handles lstValues.DoubleClick
        If lstValues.SelectedIndex >= 0 Then txtExpression.SelectedText = lstValues.SelectedItem.ToString & " "
    End Sub

    Private Sub btnApply_Click(sender As Object, e As EventArgs) Handles btnApply.Click
        If Layer Is Nothing OrElse txtExpression.Text.Trim = "" Then Exit Sub
        Try
            ' Choose counts from 1, so index 0 ("Create new selection") gives Replace and index 3
            ' gives Intersect.
            Dim mode As ModifySelectionMode = Choose(cboMode.SelectedIndex + 1, ModifySelectionMode.Replace, ModifySelectionMode.Append, ModifySelectionMode.Subtract, ModifySelectionMode.Intersect)
            Layer.SelectByAttribute(txtExpression.Text, mode)
            lblCount.Text = $"{Layer.Selection.Count:N0} of {Layer.DataSet.Features.Count:N0} shapes selected"
            If Owner IsNot Nothing Then Owner.Refresh()
        Catch ex As Exception
            ' Bad syntax, an unknown field or a type mismatch in the expression ends up here as a
            ' warning instead of an unhandled exception.
            WarningMsg("The expression could not be applied: " & ex.Message)
        End Try
    End Sub

    Private Sub btnClear_Click(sender As Object, e As EventArgs) Handles btnClear.Click
        txtExpression.Clear()
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Close()
    End Sub

End Class
