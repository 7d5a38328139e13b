' The constructor builds the grid and the Close button in code. When the form loads, one grouped
' query over the selected data is awaited and its table is bound straight to the grid, so the grid
' stays empty until the query returns.
Imports WRDB.Data

''' <summary>
''' Reports | Data Availability: the number of records and the first and last dates of the
''' selected data by station and parameter.
''' </summary>
Public Class frmReportAvail
    Inherits Form

    Private ReadOnly dgReport As New DataGridView With {.Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False, .AllowUserToDeleteRows = False, .RowHeadersVisible = False, .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells}
    Private WithEvents btnClose As New Button With {.Text = "Close", .DialogResult = DialogResult.Cancel, .Dock = DockStyle.Bottom}

    Public Sub New()
        Text = "Data Availability"
        ClientSize = New Size(640, 480)
        StartPosition = FormStartPosition.CenterParent
        Controls.Add(dgReport)
        Controls.Add(btnClose)
        CancelButton = btnClose
    End Sub

    Private Async Sub frmReportAvail_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Rows are sorted by station, then parameter. MIN and MAX of Date_Time give the span, so a
        ' pair with a single record shows the same first and last date.
        dgReport.DataSource = Await Project.DB.CreateDataTableAsync($"SELECT Station_ID,PCode,COUNT(*) AS Num_Records,MIN(Date_Time) AS First_Date,MAX(Date_Time) AS Last_Date FROM {clsProject.SelectedData} GROUP BY Station_ID,PCode ORDER BY Station_ID,PCode")
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Close()
    End Sub

End Class
