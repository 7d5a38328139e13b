' Builds the per-station statistics behind the Statistics tab and the gap filling in
' ApplyTableStyles, reading values from the raw crosstab grid and the defaults table.
' CalcStationStats collects every station and parameter, files each numeric, dated cell into a
' month bucket and the all-data bucket, then calls SetStats on each bucket. It then fills empty
' months from the all-data bucket or from defaults. dictStationStats is rebuilt from scratch on
' each call, so nothing from a previous run survives.
Imports WRDB.Data

Partial Public Class frmExportLSPC
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Computes, from the raw crosstab, each station's monthly and all-data statistics of flow and of each
    ''' parameter's concentration and load: dictStationStats(Station)(Parm)(StatType, Month), Month 0 being all
    ''' data. A month with no values takes the station's all-data figures (Annual), else the defaults table's
    ''' value for that month (Defaults, concentrations and flow only), else stays Unknown. Fills the station list
    ''' of the Statistics tab and redraws it.
    ''' </summary>
    Private Sub CalcStationStats()
        Try
            Dim Parms As New List(Of String) From {"Flow"}
            For Each r As DataRow In dsLSPC.Tables("WRDB_PCodes").Rows
                Parms.Add(CStr(r("Parm")))
            Next
            ' Val returns 0 for blank or non-numeric text, which makes every outlier band zero
            ' wide, so SetStats counts no outliers.
            Dim Factor As Double = Val(txtOutlier.Text)
            dictStationStats = New Dictionary(Of String, Dictionary(Of String, clsStats(,)))

            'stations come from the Stations tab and from the raw data
            Dim Stations As New List(Of String)
            For Each r As DataRow In dsLSPC.Tables("WRDB_Stations").Rows
                If Not IsDBNull(r("Station_ID")) AndAlso Not Stations.Contains(CStr(r("Station_ID"))) Then Stations.Add(CStr(r("Station_ID")))
            Next
            ' Stations that appear only in the raw data are added after those from the Stations
            ' table, so the combo list keeps that order.
            For Each row As DataGridViewRow In dgCrosstabRaw.Rows
                If Not row.IsNewRow AndAlso row.Cells("Station_ID").Value IsNot Nothing AndAlso Not Stations.Contains(CStr(row.Cells("Station_ID").Value)) Then Stations.Add(CStr(row.Cells("Station_ID").Value))
            Next

            For Each StationID As String In Stations
                Dim dictParm As New Dictionary(Of String, clsStats(,))
                For Each Parm As String In Parms
                    ' ApplyTableStyles derives the same key from grid column names. Two parameters
                    ' that differ only by hyphen versus space, such as "A-B" and "A B", share one
                    ' key, and only the first is kept.
                    Dim Key As String = Parm.Replace("-", "_").Replace(" ", "_")
                    If dictParm.ContainsKey(Key) Then Continue For
                    Dim stats(1, 12) As clsStats
                    For StatType As Integer = 0 To 1
                        For Month As Integer = 0 To 12
                            stats(StatType, Month) = New clsStats
                        Next
                        'flow has a single column; parameters have a Conc and a Load column
                        Dim ColName As String = If(Parm = "Flow", "Flow", Parm & If(StatType = 0, "-Conc", "-Load"))
                        If dgCrosstabRaw.Columns.Contains(ColName) Then
                            For Each row As DataGridViewRow In dgCrosstabRaw.Rows
                                If row.IsNewRow OrElse CStr(row.Cells("Station_ID").Value) <> StationID Then Continue For
                                Dim v As Object = row.Cells(ColName).Value
                                ' Blank, non-numeric and undated cells are skipped, so they count
                                ' in neither the month bucket nor the all-data bucket.
                                If v Is Nothing OrElse IsDBNull(v) OrElse Not IsNumeric(v) OrElse Not IsDate(row.Cells("Date_Time").Value) Then Continue For
                                Dim Month As Integer = CDate(row.Cells("Date_Time").Value).Month
                                stats(StatType, Month).Items.Add(CDbl(v))
                                stats(StatType, 0).Items.Add(CDbl(v))
                            Next
                        End If
                        ' Every bucket is finished here before the fallback loop below. That loop
                        ' copies the all-data figures and relies on Source still being Unknown for
                        ' empty months.
                        For Month As Integer = 0 To 12
                            SetStats(stats(StatType, Month), Factor)
                        Next
                        ' Only StatType 0 gets a defaults row, so load statistics never fall back
                        ' to defaults.
                        Dim dcRow As DataRow = If(StatType = 0, dsLSPC.Tables("WRDB_Defaults").Rows.Find(Parm), Nothing)
                        For Month As Integer = 1 To 12
                            Dim s As clsStats = stats(StatType, Month)
                            If s.Source <> clsStats.enumSource.Unknown Then Continue For
                            If stats(StatType, 0).Items.Count > 0 Then
                                s.Source = clsStats.enumSource.Annual
                                s.Avg = stats(StatType, 0).Avg : s.StdDev = stats(StatType, 0).StdDev
                                s.Min = stats(StatType, 0).Min : s.Max = stats(StatType, 0).Max
                            ElseIf dcRow IsNot Nothing AndAlso Not IsDBNull(dcRow(Month)) Then
                                s.Source = clsStats.enumSource.Defaults
                                ' A default supplies a single value, so Min and Max equal it and
                                ' StdDev stays unset.
                                s.Avg = CDbl(dcRow(Month)) : s.Min = s.Avg : s.Max = s.Avg
                            End If
                        Next
                        If stats(StatType, 0).Source = clsStats.enumSource.Unknown AndAlso dcRow IsNot Nothing Then
                            ' With no data at all, the all-data figures come from the non-null
                            ' monthly defaults. For example, the defaults 2 and 4 give Avg 3, Min
                            ' 2 and Max 4.
                            Dim Defaults = Enumerable.Range(1, 12).Where(Function(m) Not IsDBNull(dcRow(m))).Select(Function(m) CDbl(dcRow(m))).ToList
                            If Defaults.Count > 0 Then
                                stats(StatType, 0).Source = clsStats.enumSource.Defaults
                                stats(StatType, 0).Avg = Defaults.Average : stats(StatType, 0).Min = Defaults.Min : stats(StatType, 0).Max = Defaults.Max
                            End If
                        End If
                    Next
                    dictParm.Add(Key, stats)
                Next
                dictStationStats.Add(StationID, dictParm)
            Next

            ' The current selection is saved before the list is cleared and is restored if that
            ' station still exists.
            Dim Selected As String = cboStationID.Text
            cboStationID.Items.Clear()
            cboStationID.Items.AddRange(Stations.ToArray)
            If Stations.Contains(Selected) Then
                cboStationID.Text = Selected
            ElseIf Stations.Count > 0 Then
                cboStationID.SelectedIndex = 0
            End If
            RefreshStationStats()
        Catch ex As Exception
            WRDB.Controls.frmError.ErrorMsg("", ex, Nothing)
        End Try
    End Sub

    ''' <summary>Average, sample standard deviation, range and the count of values outside Avg ± StdDev × Factor.</summary>
    Private Shared Sub SetStats(s As clsStats, Factor As Double)
        ' An empty bucket returns with Source still Unknown, which marks it for the fallbacks in
        ' CalcStationStats.
        If s.Items.Count = 0 Then Exit Sub
        s.Source = clsStats.enumSource.FoundData
        s.Avg = s.Items.Average
        s.Min = s.Items.Min
        s.Max = s.Items.Max
        ' Sample deviation divides by n - 1. For example, the values 1 and 3 give Avg 2 and sqrt(2
        ' / 1) ≈ 1.414. A single value gives 0.
        s.StdDev = If(s.Items.Count > 1, Math.Sqrt(s.Items.Sum(Function(v) (v - s.Avg) ^ 2) / (s.Items.Count - 1)), 0)
        Dim Delta As Double = s.StdDev * Factor
        ' With Avg 2, StdDev 1.414 and Factor 1, the band is about 0.586 to 3.414, so neither
        ' value counts. A Delta of 0 counts none.
        s.NumOutliers = s.Items.Where(Function(v) Delta > 0 AndAlso (v < s.Avg - Delta Or v > s.Avg + Delta)).Count
    End Sub

End Class
