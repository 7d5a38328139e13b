' Lets the user pick a field of TableName and a conversion group, then rewrites that field's
' values through the group's pairs on one connection. The constructor builds the layout and fills
' both lists. btnOK_Click checks the picks, runs ConvertAsync, logs the count in the journal and
' refreshes the active browser. ConvertAsync reads every pair of the group first, then issues one
' UPDATE per pair.
Imports System.Data.Common

''' <summary>
''' Edit | Convert Records: the values of one field of a table's records are replaced through a conversion group of the ConvGrp
''' support table (ConvFrom → ConvTo, matched without regard to case, as clsConvertGroup converts imported values).
''' </summary>
Public Class frmConvertRecords
    Inherits Form

    Private ReadOnly TableName As String
    Private ReadOnly Prog As IProgress(Of clsProgress)
    Private ReadOnly cboField As New ComboBox With {.Dock = DockStyle.Top, .DropDownStyle = ComboBoxStyle.DropDownList}
    Private ReadOnly cboGroup As New ComboBox With {.Dock = DockStyle.Top, .DropDownStyle = ComboBoxStyle.DropDownList}
    Private WithEvents btnOK As New Button With {.Text = "OK"}
    Private WithEvents btnCancel As New Button With {.Text = "Cancel", .DialogResult = DialogResult.Cancel}

    Public Sub New(TableName As String, prog As IProgress(Of clsProgress))
        Me.TableName = TableName
        Me.Prog = prog
        Text = $"Convert Records of {TableName}"
        ClientSize = New Size(340, 130)
        StartPosition = FormStartPosition.CenterParent
        Dim pnl As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .FlowDirection = FlowDirection.RightToLeft, .Height = 36}
        pnl.Controls.AddRange({btnCancel, btnOK})
        ' Docking lays out the last-added control first, so controls are added in reverse screen
        ' order, and the button panel, added last, claims the bottom edge.
        Controls.Add(cboGroup)
        Controls.Add(New Label With {.Text = "Conversion group:", .Dock = DockStyle.Top, .AutoSize = True})
        Controls.Add(cboField)
        Controls.Add(New Label With {.Text = "Field to convert:", .Dock = DockStyle.Top, .AutoSize = True})
        Controls.Add(pnl)
        AcceptButton = btnOK : CancelButton = btnCancel
        ' Those four columns are never offered, whatever their case in the table.
        cboField.Items.AddRange((From c In Project.DB.GetColumnList(TableName) Where Not {"RecID", "Date_Time", "Result", "Owner"}.Contains(c, System.StringComparer.OrdinalIgnoreCase)).ToArray)
        cboGroup.Items.AddRange(Project.DB.GetRecordList("ConvGrp", "ConvGroup").ToArray)
        If cboField.Items.Count > 0 Then cboField.SelectedIndex = 0
        If cboGroup.Items.Count > 0 Then cboGroup.SelectedIndex = 0
    End Sub

    Private Async Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        If cboField.Text = "" OrElse cboGroup.Text = "" Then
            WarningMsg("Please select the field to convert and the conversion group.")
            Exit Sub
        End If
        ' Disabled while converting so a second click cannot start another run; Finally enables it
        ' again even after an error.
        btnOK.Enabled = False
        Try
            Dim n As Integer = Await ConvertAsync(cboField.Text, cboGroup.Text)
            frmJournal.AddJournalEntry(Project, TableName, frmJournal.enumJournalEntry.Change, n, $"{cboField.Text} converted through conversion group {cboGroup.Text}", "", "", Nothing, False)
            If ActiveBrowser IsNot Nothing Then Await ActiveBrowser.FillGridAsync
            MessageBox.Show($"{n:N0} records were converted.", Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
            DialogResult = DialogResult.OK
            Close()
        Catch ex As Exception
            ErrorMsg("Unable to convert the records.", ex, Project)
        Finally
            btnOK.Enabled = True
            ' Reports Nothing to the progress sink on success and failure alike.
            Prog?.Report(Nothing)
        End Try
    End Sub

    ''' <summary>Replaces each ConvFrom value of the group found in the field by its ConvTo value; returns the number of records changed.</summary>
    Private Async Function ConvertAsync(Field As String, Group As String) As Task(Of Integer)
        Dim n As Integer = 0
        Using cn As DbConnection = Project.DB.CreateConnection
            Await cn.OpenAsync
            ' All pairs are read and the reader is closed before any UPDATE, so no reader is open
            ' on the connection while the updates run.
            Dim Pairs As New List(Of (String, String))
            Using cmd As DbCommand = cn.CreateCommand
                cmd.CommandText = $"SELECT ConvFrom, ConvTo FROM {Project.FullTableName(clsProject.enumTableTypes.ConvGrp)} WHERE ConvGroup=@Group"
                Dim p As DbParameter = cmd.CreateParameter : p.ParameterName = "@Group" : p.Value = Group : cmd.Parameters.Add(p)
                Using rdr As DbDataReader = Await cmd.ExecuteReaderAsync
                    While Await rdr.ReadAsync
                        Pairs.Add((rdr.GetString(0), rdr.GetString(1)))
                    End While
                End Using
            End Using
            For Each pair In Pairs
                Prog?.Report(New clsProgress($"Converting {pair.Item1} to {pair.Item2}..."))
                Using cmd As DbCommand = cn.CreateCommand
                    ' Both sides are upper-cased, the column through SQLUCase and the parameters
                    ' through ToUpper, so matching ignores case and converted values are stored in
                    ' upper case: the pair (abc, Xyz) turns 'ABC' or 'aBc' into 'XYZ'.
                    cmd.CommandText = $"UPDATE {Project.FullTableName(TableName)} SET {Project.DB.AddBrackets(Field)}=@ConvTo WHERE {Project.DB.SQLUCase(Project.DB.AddBrackets(Field))}=@ConvFrom"
                    Dim pTo As DbParameter = cmd.CreateParameter : pTo.ParameterName = "@ConvTo" : pTo.Value = pair.Item2.ToUpper : cmd.Parameters.Add(pTo)
                    Dim pFrom As DbParameter = cmd.CreateParameter : pFrom.ParameterName = "@ConvFrom" : pFrom.Value = pair.Item1.ToUpper : cmd.Parameters.Add(pFrom)
                    ' n adds the rows each UPDATE affected, and pairs run in reader order can
                    ' chain: with A→B and then B→C, a record holding A ends as C and is counted
                    ' twice.
                    n += Await cmd.ExecuteNonQueryAsync
                End Using
            Next
        End Using
        Return n
    End Function

End Class
