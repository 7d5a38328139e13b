' Lets the user pick tables of one type from the project. On load it fetches the table names
' asynchronously, fills the list and preselects a row. OK or a double-click copies the picks into
' SelectedTables. DialogResult is set to OK only when at least one name was gathered. In
' single-select mode the text box follows the list selection, and the user can also type a new
' name there.
Imports WRDB.Data

''' <summary>
''' Table picker: lists the project's tables of one type. With MultiSelect, several existing tables
''' may be picked; otherwise one, and a new table name may be typed in.
''' </summary>
Public Class frmOpen

    Private ReadOnly MyProject As clsProject
    Private ReadOnly MyMultiSelect As Boolean
    Private ReadOnly MyTableName As String
    Private ReadOnly MyTableType As clsProject.enumTableTypes
    Private ReadOnly Prog As IProgress(Of clsProgress)

    ''' <summary>The tables picked, in list order, once the form has closed with OK.</summary>
    Friend ReadOnly SelectedTables As New List(Of String)

    Public Sub New(SelectedProject As clsProject, MultiSelect As Boolean, prog As IProgress(Of clsProgress), TableName As String, TableType As clsProject.enumTableTypes)
        InitializeComponent()
        MyProject = SelectedProject
        MyMultiSelect = MultiSelect
        MyTableName = TableName
        MyTableType = TableType
        Me.Prog = prog
    End Sub

    Private Async Sub frmOpen_Load(sender As Object, e As EventArgs) Handles Me.Load
        Text = $"Select {MyTableType} Table"
        lblProject.Text = $"Project: {MyProject.Name}"
        lstTables.SelectionMode = If(MyMultiSelect, SelectionMode.MultiExtended, SelectionMode.One)
        txtTableName.Visible = Not MyMultiSelect
        txtTableName.Text = MyTableName
        Prog?.Report(New clsProgress("Getting table list..."))
        lstTables.Items.AddRange((Await MyProject.GetTableListAsync(MyTableType)).ToArray)
        Prog?.Report(Nothing)
        ' FindStringExact ignores case. A match is selected; with no match, only multi-select
        ' falls back to the first row.
        Dim i As Integer = lstTables.FindStringExact(MyTableName)
        If i >= 0 Then lstTables.SelectedIndex = i Else If lstTables.Items.Count > 0 AndAlso MyMultiSelect Then lstTables.SelectedIndex = 0
    End Sub

    Private Sub lstTables_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstTables.SelectedIndexChanged
        ' Also runs when Load sets SelectedIndex, so a passed name "data" matching "Data" becomes
        ' "Data".
        If Not MyMultiSelect AndAlso lstTables.SelectedItem IsNot Nothing Then txtTableName.Text = lstTables.SelectedItem.ToString
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click, lstTables.DoubleClick
        SelectedTables.Clear()
        If MyMultiSelect Then
            For Each t In lstTables.SelectedItems
                SelectedTables.Add(t.ToString)
            Next
        ElseIf txtTableName.Text.Trim <> "" Then
            SelectedTables.Add(txtTableName.Text.Trim)
        End If
        ' Leaves DialogResult unset, so an empty pick or a blank name keeps the form open.
        If SelectedTables.Count = 0 Then Exit Sub
        DialogResult = DialogResult.OK
    End Sub

End Class
