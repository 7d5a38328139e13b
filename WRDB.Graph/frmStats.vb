' Shows statistics for every series of the active graph tab in a tree and lets the user expand,
' collapse, copy the tree as indented text, or put one node's statistics on the graph. Refresh
' builds one top node per series from its stats text. When more than one series reports a count,
' Refresh also adds a summary node with combined totals. The click handler uses AddNodes to turn
' nodes into text. The notes action assumes that top-level nodes are in the same order as the
' series, which Refresh ensures by adding them in series order with the summary last.
Imports WRDB.Controls
Imports WRDB.Data

Public Class frmStats

	''' <summary>
	''' Appends the node and its descendants to s, one line each, with one "\t" marker per depth;
	''' these are literal two-character markers that only the copy action turns into real tabs and
	''' line breaks. The Static Level is shared across calls and recursion, so it must rise and fall
	''' in step to return to 0. With IncludeTopNodeName False, the top node is skipped and its
	''' children get one tab.
	''' </summary>
	Private Sub AddNodes(ByRef s As String, node As TreeNode, IncludeTopNodeName As Boolean)
		Static Level As Integer = 0

		For i As Integer = 0 To Level - 1
			s &= "\t"
		Next
		If IncludeTopNodeName Or Level <> 0 Then s &= node.Text & "\n"

		Level += 1
		For Each n As TreeNode In node.Nodes
			AddNodes(s, n, IncludeTopNodeName)
		Next
		Level -= 1
	End Sub

	Private Sub frmStats_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
		' Uses the same key as GetWindowPos in Load; clearing StatsForm lets a later open create a
		' new form.
		modCommon.SaveWindowPos("WRDB6", Me)
		StatsForm = Nothing
	End Sub

	Private Sub frmStats_Load(sender As Object, e As EventArgs) Handles MyBase.Load
		Try
			GetWindowPos("WRDB6", Me, WRDB.Data.ApplicationSettings.SingleScreen)
			Refresh()
		Catch ex As Exception
			frmError.ErrorMsg("", ex, Nothing)
		End Try
	End Sub

	''' <summary>
	''' One handler serves each menu/toolbar pair, dispatching on which control raised the event.
	''' </summary>
	Private Sub mnuStatsClicked(sender As Object, e As EventArgs) Handles mnuExpand.Click, mnuCollapse.Click, mnuCopy.Click, mnuNotes.Click, tbExpand.Click, tbCollapse.Click, tbCopy.Click, tbNotes.Click, mnuFormat.Click, tbFormat.Click
		With tvStats
			If sender Is mnuExpand Or sender Is tbExpand Then
				.ExpandAll()
			ElseIf sender Is mnuCollapse Or sender Is tbCollapse Then
				.CollapseAll()
			ElseIf sender Is mnuCopy Or sender Is tbCopy Then
				Dim sNodes As String = ""
				For Each n As TreeNode In .Nodes
					AddNodes(sNodes, n, True)
					sNodes &= "\n\n" 'Double space between major nodes
				Next
				Clipboard.Clear()
				Clipboard.SetText(sNodes.Replace("\n", vbCrLf).Replace("\t", vbTab))
			ElseIf sender Is mnuNotes Or sender Is tbNotes Then
				Dim sText As String = ""
				For Each n As TreeNode In .Nodes
					' Only top-level nodes are checked, so selecting a child line gives empty text
					' and the warning.
					If n.IsSelected Then AddNodes(sText, n, False) 'Only include children, not top node name
				Next
				If sText = "" Then
					WarningMsg("Please select a major node to identify the statistics to place on the graph note.", "", Nothing, False, "WRDB Warning")
					Exit Sub
				End If

				'Turn off all statistics
				For i As Integer = 0 To ActiveGraphTab.Series.Count - 1
					ActiveGraphTab.Series(i).StatsVisible = False
				Next

				' The previous note is cleared so only the newly chosen statistics remain visible.
				With ActiveGraphTab.GraphOptions
					.NoteText = ""
					.NoteVisible = False
				End With
				If .SelectedNode.Text = "Summary for All Series" Then
					With ActiveGraphTab.GraphOptions
						.NoteText = sText
						.NoteAlignment = enumNoteAlignment.Center
						.NoteVisible = True
					End With
				Else
					'Show the series statistics for the selected node
					For i As Integer = 0 To ActiveGraphTab.Series.Count - 1
						' Node index i matches series index i because Refresh adds nodes in series
						' order.
						If .Nodes(i).IsSelected Then
							ActiveGraphTab.Series(i).StatsVisible = True
							Exit For
						End If
					Next
				End If
			ElseIf sender Is mnuFormat Or sender Is tbFormat Then
				'Show the graph options form
				With New frmOptions()
					' Opens the options dialog on its second tab; the form is disposed once the
					' modal dialog closes.
					.TabControl1.SelectedIndex = 1
					.ShowDialog(Me)
					.Dispose()
				End With
			End If
		End With
	End Sub

	Friend Sub Refresh()
		Dim Count As Integer = 0, CountNonCalc As Integer = 0, CountNonDet As Integer = 0, CountExceed As Integer = 0
		Dim NumSeries As Integer = 0
		Dim MinDate As DateTime = Date.MaxValue
		Dim MaxDate As DateTime = Date.MinValue
		' Extreme starting values are replaced by the first reported value, and they also signal
		' "none reported" below.
		Dim MinValue As Double = Double.MaxValue, MaxValue As Double = Double.MinValue
		Dim MeanSum As Double = 0, MeanCount As Integer = 0

		With tvStats
			.Nodes.Clear()
			For Each S As clsSeries In ActiveGraphTab.Series
				Dim sLbl As String = S.Label
				' Calibration tables are labelled by calibration name instead of the series label.
				If S.Table IsNot Nothing AndAlso S.Table.TableType = clsTable.enumTableType.Calibration Then
					sLbl = S.Table.Calibration.Name
				End If
				Dim nNode As TreeNode = .Nodes.Add(sLbl)
				For Each s1 As String In S.StatsText.SplitString("\n")
					nNode.Nodes.Add(s1)

					'Break out the pieces to do the math at the end
					Dim aParts As String() = s1.Split(":")
					' Lines without a colon still become nodes but add nothing to the totals.
					If aParts.Length >= 2 Then
					Select Case aParts(0)
						Case "Count"
							Count += CDbl(aParts(1))
							' Holds this series' count so its later Mean Value line can be
							' weighted, which requires Count to come before Mean Value.
							MeanCount = CInt(aParts(1))
							NumSeries += 1
						Case "Non-Calc"
							CountNonCalc += CDbl(aParts(1))
						Case "Non-Det"
							CountNonDet += CDbl(aParts(1))
						Case "Exceed"
							CountExceed += Val(aParts(1))
						Case "Min Date"
							' The time part contains a colon, so the split cuts the value;
							' rejoining parts 1 and 2 restores it.
							Dim d1 As DateTime = CDate(aParts(1) & ":" & aParts(2))
							If d1 < MinDate Then MinDate = d1
						Case "Max Date"
							Dim d1 As DateTime = CDate(aParts(1) & ":" & aParts(2))
							If d1 > MaxDate Then MaxDate = d1
						Case "Min Value"
							MinValue = Math.Min(MinValue, Val(aParts(1)))
						Case "Max Value"
							MaxValue = Math.Max(MaxValue, Val(aParts(1)))
						Case "Mean Value"
							' Weighted sum: counts 10 and 30 with means 2 and 6 give (20+180)/40 =
							' 5.0 as the overall mean.
							MeanSum += CDbl(aParts(1)) * MeanCount
					End Select
					End If
				Next
			Next

			' NumSeries counts only series whose text has a Count line.
			If NumSeries > 1 Then 'Add the total counts
				Dim nNodeParent As TreeNode = .Nodes.Add("Summary for All Series")
				' Exceed percentage: 5 of 200 gives 2.5%; Math.Max avoids dividing by zero. Date
				' and value lines are left out when no series reported them.
				For Each s1 As String In CStr(String.Format("Num Series: {0}" & vbCrLf & "Count: {1}" & vbCrLf &
									   "Non-Calc: {2}" & vbCrLf & "Non-Det: {3}" & vbCrLf &
									   "Exceed: {4} ({5:N1}%)",
									   NumSeries, Count, CountNonCalc, CountNonDet,
									   CountExceed, CountExceed * 100 / Math.Max(Count, 1)) &
									   IIf(MinDate = Date.MaxValue, "",
										   String.Format(vbCrLf & "Min Date: {0}" & vbCrLf &
														 "Max Date: {1}",
										   MinDate.ToString(WRDB.Data.MyDateFormat),
										   MaxDate.ToString(WRDB.Data.MyDateFormat))) &
									   IIf(MinValue = Double.MaxValue, "",
										   String.Format(vbCrLf & "Min Value: {0:N3}" & vbCrLf &
														 "Max Value: {1:N3}",
											MinValue, MaxValue)) &
									   String.Format(vbCrLf &
													"Mean Value: {0:N3}",
											MeanSum / Count)).SplitString(vbCrLf)
					' The combined text is split back on vbCrLf so each statistic becomes its own
					' child node.
					nNodeParent.Nodes.Add(s1)
				Next
			End If

			'Show everything
			.ExpandAll()
		End With
	End Sub
End Class
