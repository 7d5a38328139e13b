' Lists the calibration tables among OpenTables and lets the user add, edit, delete or report on
' them. New and Edit both show frmCalibration modally and build the table with
' CreateCalibrationTable only when it returns OK. Delete removes the table's curves from the graph
' tabs before removing and disposing the table. A list index is used as a position in
' CalibrationTables, so FillList runs after each change to keep the two in step.
Imports WRDB.Controls
Imports System.Threading
Imports WRDB.Data

''' <summary>
''' Calibration datasets of the graph: each pairs a measured and a simulated open table (frmCalibration)
''' and is opened as a table of type Calibration. HasChanged tells the graph to refresh.
''' </summary>
Public Class frmCalibrationMgr
    Inherits Form

    Friend WithEvents lstCalibrations As New ListBox With {.Dock = DockStyle.Fill, .IntegralHeight = False}
    Friend WithEvents btnNew As New Button With {.Text = "&New...", .AutoSize = True}
    Friend WithEvents btnEdit As New Button With {.Text = "&Edit...", .AutoSize = True}
    Friend WithEvents btnDelete As New Button With {.Text = "&Delete", .AutoSize = True}
    Friend WithEvents btnStats As New Button With {.Text = "&Statistics...", .AutoSize = True}
    Friend WithEvents btnClose As New Button With {.Text = "&Close", .DialogResult = DialogResult.Cancel, .AutoSize = True}

    Public Property HasChanged As Boolean = False

    Public Sub New()
        Dim pnl As New FlowLayoutPanel With {.Dock = DockStyle.Right, .AutoSize = True, .FlowDirection = FlowDirection.TopDown}
        pnl.Controls.AddRange({btnNew, btnEdit, btnDelete, btnStats, btnClose})
        Controls.Add(lstCalibrations)
        Controls.Add(pnl)
        Text = "Manage Calibration Datasets"
        ClientSize = New Size(420, 260)
        CancelButton = btnClose
        StartPosition = FormStartPosition.CenterParent
        ShowInTaskbar = False
        FillList()
    End Sub

    ''' <summary>
    ''' Calibration-type tables whose Calibration is Nothing are skipped, so every entry has a name.
    ''' The order follows OpenTables, which the list indexes rely on.
    ''' </summary>
    Private Function CalibrationTables() As List(Of clsTable)
        Return OpenTables.Where(Function(t) t.TableType = clsTable.enumTableType.Calibration AndAlso t.Calibration IsNot Nothing).ToList
    End Function

    Private Sub FillList()
        lstCalibrations.Items.Clear()
        For Each t As clsTable In CalibrationTables()
            lstCalibrations.Items.Add(t.Calibration.Name)
        Next
        ' When the list is empty, nothing is selected and Edit, Delete and Statistics are all
        ' disabled.
        If lstCalibrations.Items.Count > 0 Then lstCalibrations.SelectedIndex = 0
        btnEdit.Enabled = lstCalibrations.Items.Count > 0
        btnDelete.Enabled = btnEdit.Enabled
        btnStats.Enabled = btnEdit.Enabled
    End Sub

    Private Sub btnNew_Click(sender As Object, e As EventArgs) Handles btnNew.Click
        ' The default name counts the existing datasets: with two, the prompt offers "Calibration
        ' 3". InputBox returns an empty string on Cancel, and that stops here.
        Dim CalName As String = InputBox("Enter the name of the new calibration dataset:", "New Calibration Dataset", "Calibration " & (CalibrationTables.Count + 1))
        If CalName = "" Then Return
        If CalibrationTables.Any(Function(t) t.Calibration.Name = CalName) Then WarningMsg("A calibration dataset of that name already exists.", "", Nothing, False, "WRDB Warning") : Return
        Dim cal As New clsCalibration(CalName)
        Using frm As New frmCalibration(cal)
            If frm.ShowDialog(Me) <> DialogResult.OK Then Return
        End Using
        ' The table is built only after the dialog returns OK. If CreateCalibrationTable returns
        ' False, it never joins OpenTables.
        Dim tbl As New clsTable(GroupFileName, ExpertMode)
        If Not tbl.CreateCalibrationTable(cal) Then Return
        OpenTables.Add(tbl)
        HasChanged = True
        FillList()
    End Sub

    Private Sub btnEdit_Click(sender As Object, e As EventArgs) Handles btnEdit.Click, lstCalibrations.DoubleClick
        If lstCalibrations.SelectedIndex = -1 Then Return
        Dim tbl As clsTable = CalibrationTables(lstCalibrations.SelectedIndex)
        ' The dialog edits a clone, so on Cancel the table's own dataset stays as it was.
        Dim cal As clsCalibration = tbl.Calibration.Clone
        Using frm As New frmCalibration(cal)
            If frm.ShowDialog(Me) <> DialogResult.OK Then Return
        End Using
        tbl.CreateCalibrationTable(cal)
        HasChanged = True
        FillList()
    End Sub

    Private Sub btnDelete_Click(sender As Object, e As EventArgs) Handles btnDelete.Click
        If lstCalibrations.SelectedIndex = -1 Then Return
        Dim tbl As clsTable = CalibrationTables(lstCalibrations.SelectedIndex)
        ' The last tab page is not visited, and a tab for which ActiveGraphTab returns Nothing is
        ' passed over.
        For i As Integer = 0 To GraphForm.TabGraph.TabCount - 2
            Dim t As clsGraphTab = ActiveGraphTab(i)
            If t Is Nothing Then Continue For
            ' ToList takes a copy of the matching series, so removing them from t.Series does not
            ' disturb the loop. Each curve leaves the chart before its series leaves the tab.
            For Each s As clsSeries In t.Series.Where(Function(x) x.Table Is tbl).ToList
                s.RemoveZedCurve()
                t.Series.Remove(s)
            Next
        Next
        OpenTables.Remove(tbl)
        tbl.Dispose()
        HasChanged = True
        FillList()
    End Sub

    ''' <summary>Calibration statistics of every station and parameter of the selected dataset, as an HTML report opened in the browser.</summary>
    Private Async Sub btnStats_Click(sender As Object, e As EventArgs) Handles btnStats.Click
        ' Any failure, including one from the awaited report, is shown through frmError instead of
        ' escaping the Async Sub.
        Try
            If lstCalibrations.SelectedIndex = -1 Then Return
            Dim cal As clsCalibration = CalibrationTables(lstCalibrations.SelectedIndex).Calibration
            ' The two lists run in parallel, with entry i of each naming one station and parameter
            ' pair. A station with three parameters appears three times in stations.
            Dim stations As New List(Of String), pcodes As New List(Of String)
            For Each b As clsBranch In cal.dictBranches.Values
                For Each st As clsStation In b.dictStations.Values
                    For Each p As String In st.dictParameters.Keys
                        stations.Add(st.Name) : pcodes.Add(p)
                    Next
                Next
            Next
            Dim html As String = Await cal.CreateReport(stations, pcodes, clsCalibration.enumReportStyle.Detailed, WRDB.Controls.clsHTMLBuilder.enumFontSize.Small, CancellationToken.None)
            ' The file goes to the temp folder and is named after the dataset, and a file with
            ' that name is overwritten. Only the heading is HTML-encoded; the report body is
            ' written as returned.
            Dim file As String = IO.Path.Combine(IO.Path.GetTempPath, $"{cal.Name} Statistics.html")
            IO.File.WriteAllText(file, $"<html><body><h3>{Net.WebUtility.HtmlEncode(cal.Name)}</h3>{html}</body></html>")
            StartProcess(file)
        Catch ex As Exception
            frmError.ErrorMsg("", ex, Nothing)
        End Try
    End Sub

End Class
