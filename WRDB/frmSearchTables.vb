' The constructor lays out the inputs and fills them from the current row of the active browser
' grid, where that grid has Station_ID or PCode columns. A search opens one connection, then runs
' a parameterized COUNT over only the filled-in fields against each Working table in turn. Tables
' with matches are listed as SearchResult items, whose ToString gives the shown text.
' Double-clicking a result opens its table with the progress reporter passed to the constructor.
Imports System.Data.Common

''' <summary>
''' Edit | Search in Tables: counts the records of a Station ID and/or PCode in every Working table of
''' the project; double-clicking a table found opens it.
''' </summary>
Public Class frmSearchTables
    Inherits Form

    Private ReadOnly Prog As IProgress(Of clsProgress)
    Private ReadOnly txtStationID As New TextBox With {.Dock = DockStyle.Top}
    Private ReadOnly txtPCode As New TextBox With {.Dock = DockStyle.Top}
    Private WithEvents lstResults As New ListBox With {.Dock = DockStyle.Fill, .IntegralHeight = False}
    Private WithEvents btnSearch As New Button With {.Text = "&Search"}
    Private WithEvents btnClose As New Button With {.Text = "Close", .DialogResult = DialogResult.Cancel}

    Public Sub New(prog As IProgress(Of clsProgress))
        Me.Prog = prog
        Text = "Search in Tables"
        ClientSize = New Size(360, 320)
        StartPosition = FormStartPosition.CenterParent
        Dim pnl As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .FlowDirection = FlowDirection.RightToLeft, .Height = 36}
        pnl.Controls.AddRange({btnClose, btnSearch})
        Controls.Add(lstResults)
        Controls.Add(txtPCode)
        Controls.Add(New Label With {.Text = "PCode:", .Dock = DockStyle.Top, .AutoSize = True})
        Controls.Add(txtStationID)
        Controls.Add(New Label With {.Text = "Station ID:", .Dock = DockStyle.Top, .AutoSize = True})
        Controls.Add(pnl)
        AcceptButton = btnSearch : CancelButton = btnClose
        ' A box is filled only when a browser is active with a current row; a missing column
        ' leaves its box empty, and TestNull turns a null cell into an empty string.
        If ActiveBrowser IsNot Nothing AndAlso ActiveBrowser.dgBrowser.CurrentRow IsNot Nothing Then
            With ActiveBrowser.dgBrowser
                If .Columns.Contains("Station_ID") Then txtStationID.Text = TestNull(.CurrentRow.Cells("Station_ID").Value, "")
                If .Columns.Contains("PCode") Then txtPCode.Text = TestNull(.CurrentRow.Cells("PCode").Value, "")
            End With
        End If
    End Sub

    Private Async Sub btnSearch_Click(sender As Object, e As EventArgs) Handles btnSearch.Click
        ' With both boxes empty no WHERE clause could be built, so nothing is searched.
        If txtStationID.Text.Trim = "" AndAlso txtPCode.Text.Trim = "" Then Exit Sub
        lstResults.Items.Clear()
        ' The button stays disabled through the awaited loop so a second click cannot start an
        ' overlapping search; Finally enables it again.
        btnSearch.Enabled = False
        Try
            Using cn As DbConnection = Project.DB.CreateConnection
                Await cn.OpenAsync
                For Each TableName As String In Await Project.GetTableListAsync(clsProject.enumTableTypes.Working)
                    Prog?.Report(New clsProgress($"Searching {TableName}..."))
                    Using cmd As DbCommand = cn.CreateCommand
                        Dim Where As New List(Of String)
                        ' Each filled field adds one parameter and one condition, joined with AND;
                        ' for example Station ID ST1 with an empty PCode gives WHERE
                        ' Station_ID=@Station_ID.
                        For Each f In {("Station_ID", txtStationID.Text.Trim), ("PCode", txtPCode.Text.Trim)}
                            If f.Item2 = "" Then Continue For
                            Dim p As DbParameter = cmd.CreateParameter
                            p.ParameterName = "@" & f.Item1
                            p.Value = f.Item2
                            cmd.Parameters.Add(p)
                            Where.Add($"{f.Item1}=@{f.Item1}")
                        Next
                        cmd.CommandText = $"SELECT COUNT(*) FROM {Project.FullTableName(TableName)} WHERE {String.Join(" AND ", Where)}"
                        ' A null scalar counts as zero, and tables with no matches are left out of
                        ' the list.
                        Dim Count As Integer = CInt(TestNull(Await cmd.ExecuteScalarAsync, 0))
                        If Count > 0 Then lstResults.Items.Add(New SearchResult With {.TableName = TableName, .Count = Count})
                    End Using
                Next
            End Using
            If lstResults.Items.Count = 0 Then lstResults.Items.Add("(no records found)")
        Catch ex As Exception
            WarningMsg("Unable to search the tables.", "", ex)
        Finally
            ' Reporting Nothing clears the progress message whether the search ended normally or
            ' failed.
            Prog?.Report(Nothing)
            btnSearch.Enabled = True
        End Try
    End Sub

    Private Async Sub lstResults_DoubleClick(sender As Object, e As EventArgs) Handles lstResults.DoubleClick
        ' TryCast yields Nothing for the placeholder string, so double-clicking it opens nothing.
        Dim r = TryCast(lstResults.SelectedItem, SearchResult)
        If r IsNot Nothing Then Await MainForm.OpenDataTableAsync(r.TableName, Prog, Nothing, "")
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Close()
    End Sub

    Private Class SearchResult
        Public TableName As String
        Public Count As Integer
        Public Overrides Function ToString() As String
            ' N0 adds group separators and no decimals, so 1234 shows as 1,234 records in an
            ' English culture.
            Return $"{TableName}: {Count:N0} records"
        End Function
    End Class

End Class
