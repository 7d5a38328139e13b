Imports ZedGraph

''' <summary>
''' Data table of the graph: the points of every series on a graph tab (View > Data Table), or an
''' editable X/Y table handed in by the caller and read back after OK (Calculate > Variable/Edit).
''' </summary>
Public Class frmTable

    Private GraphTab As clsGraphTab = Nothing

    ''' <summary>Shows the points of each series of Tab (read-only, no OK/Cancel).</summary>
    Friend Sub SetGraphTab(Tab As clsGraphTab)
        GraphTab = Tab
        pnlButtons.Visible = False
        dgTable.ReadOnly = True
        dgTable.AllowUserToAddRows = False
        Refresh()
    End Sub

    ''' <summary>Edits dt in place; the caller reads it back when ShowDialog returns OK.</summary>
    Friend Sub SetDataTable(dt As DataTable)
        GraphTab = Nothing
        pnlButtons.Visible = True
        dgTable.ReadOnly = False
        dgTable.DataSource = dt
    End Sub

    ''' <summary>Reloads the points of the graph tab, then redraws.</summary>
    Public Overrides Sub Refresh()
        If GraphTab IsNot Nothing Then
            Dim IsDate As Boolean = GraphTab.Zed.GraphPane.XAxis.Type = AxisType.Date
            Dim dt As New DataTable
            dt.Columns.Add("Series", GetType(String))
            dt.Columns.Add(If(IsDate, "Date_Time", "X"), If(IsDate, GetType(Date), GetType(Double)))
            dt.Columns.Add(If(IsDate, "Value", "Y"), GetType(Double))
            For Each s As clsSeries In GraphTab.Series
                If s.ZedCurve Is Nothing Then Continue For
                For i As Integer = 0 To s.ZedCurve.NPts - 1
                    Dim p As PointPair = s.ZedCurve.Points(i)
                    If p.IsInvalid Then Continue For
                    dt.Rows.Add(s.Label, If(IsDate, CObj(Date.FromOADate(p.X)), CObj(p.X)), p.Y)
                Next
            Next
            dgTable.DataSource = dt
            Text = $"Data Table - {GraphTab}"
        End If
        MyBase.Refresh()
    End Sub

End Class
