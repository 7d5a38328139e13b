' Handles the time series editor's buttons, toolbar, keyboard and chart mouse events. Its main job
' is turning two clicks on the ZedGraph chart into a box selection that flags records in
' MonDataRecords by setting their Tag to True. The shared DrawMode field moves from FirstPoint to
' SecondPoint and back as the box is drawn. DrawPt1 and LastPt2 hold its corners so the XOR rubber
' band can be erased and redrawn on each move. In zoom mode (DrawMode None), the mouse position
' near the plot edges limits zoom and pan to one axis. After each selection change, RefreshGraph
' and RefreshNumSelected update the chart, the count label and which buttons are enabled.
Imports System.ComponentModel
Imports WRDB.Controls
Imports WRDB.Data
Imports ZedGraph

Partial Public Class frmTimeSeriesEditor
	Inherits System.Windows.Forms.Form

	Private Sub btnApply_Click(sender As Object, e As EventArgs) Handles btnApply.Click
		PerformAction()
	End Sub

	Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
		Close()
	End Sub

	''' <summary>
	''' Discards all pending selections and adjustments; the graph is redrawn last so it shows the
	''' emptied SelDataRecords and AdjDataRecords.
	''' </summary>
	Private Sub btnReset_Click(sender As Object, e As EventArgs) Handles btnReset.Click
		lblNumSelected.Text = ""
		ResetMonData()
		SelDataRecords.Clear()
		AdjDataRecords.Clear()
		RefreshGraph()
	End Sub

	Private Sub cboQCode_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboQCode.SelectionChangeCommitted
		' The QCode choice only changes the plot while hiding by QCode is on, so the graph is
		' redrawn only then.
		If chkHideQCode.Checked Then RefreshGraph()
	End Sub

	Private Sub chkHideQCode_CheckedChanged(sender As Object, e As EventArgs) Handles chkHideQCode.CheckedChanged
		RefreshGraph()
	End Sub

	Private Sub frmTimeSeriesEditor_FormClosing(sender As Object, e As CancelEventArgs) Handles Me.FormClosing
		' Uses the same "WRDB6" key that Load passes to GetWindowPos.
		SaveWindowPos("WRDB6", Me)
		SetControlValue("WRDB6", cboAction)
	End Sub

	Private Sub frmTimeSeriesEditor_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
		'handle ESC as a hotkey because we need to override the standard cancel behavior (IsInputKey doesn't catch it)
		If e.KeyCode = Keys.Escape Then
			' Cancels any half-drawn box: back to window-select mode, with DrawMode at FirstPoint
			' so the next click starts a new box, and the mouse capture taken by the first click
			' released.
			ClearSelected()
			tbSelect.Checked = False
			tbSelectWin.Checked = True
			DrawMode = Graph.clsGraphTab.enumDrawMode.FirstPoint
			Zed.Capture = False
			e.SuppressKeyPress = True
		ElseIf e.Modifiers = Keys.Control Then
			' Ctrl shortcuts map onto toolbar buttons, and PerformClick runs the same handlers as
			' a real click; unmapped keys leave tb Nothing and pass through.
			Dim tb As ToolStripButton = Nothing
			Select Case e.KeyCode
				Case Keys.S
					tb = tbSelect
				Case Keys.B
					tb = tbSelectWin
				Case Keys.A
					tb = tbSelectAll
				Case Keys.W
					tb = tbZoomWin
				Case Keys.P
					tb = tbZoomPrev
				Case Keys.Z
					tb = tbZoomAll
			End Select
			If tb IsNot Nothing Then
				tb.PerformClick()
				e.SuppressKeyPress = True
			End If
		End If
	End Sub

	Private Sub frmTimeSeriesEditor_Load(sender As Object, e As EventArgs) Handles Me.Load
		GetWindowPos("WRDB6", Me, ApplicationSettings.SingleScreen)
		' Lets the form's KeyDown see keys before the focused control does, which the Esc and Ctrl
		' shortcuts depend on.
		Me.KeyPreview = True
		cboAction.Items.Clear()
		cboAction.Items.AddRange(New String() {
										 "Delete Selected",
										 "Delete Outliers",
										 "Change QCode",
										 "Auto Drift Correction",
										 "Manual Drift Correction",
										 "Interpolate Missing Values",
										 "Correlate Missing Values"})
		' Starts with no field chosen in any of the field combos.
		cboFldTable.SelectedIndex = -1
		cboFldStationID.SelectedIndex = -1
		cboFldPCode.SelectedIndex = -1
		cboFldCCode.SelectedIndex = -1
		cboFldLCode.SelectedIndex = -1
		AdjustControlImagesDpiScale(Me)
		' ZedGraph's constructor makes Zed's window before Zed has a parent; Mono leaves that window off screen until Zed is parented again
		Dim ZedParent As Control = Zed.Parent
		Zed.Parent = Nothing : Zed.Parent = ZedParent : Zed.BringToFront()
	End Sub

	''' <summary>
	''' Converts a pixel point to a 0–1 fraction of each axis range: x from left to right, y from
	''' top to bottom, using logs on a log axis and flipped on a reversed axis. Example: Y from 0 to
	''' 100 with y = 25 gives (100 - 25) / 100 = 0.75.
	''' </summary>
	Private Sub GetChartFraction(pt As Point, ByRef x As Double, ByRef y As Double)
		With Zed.GraphPane
			.ReverseTransform(pt, x, y)
			With .XAxis.Scale
				x = (x - .Min) / (.Max - .Min)
			End With
			With .YAxis.Scale
				If .IsLog Then
					y = (Math.Log(.Max) - Math.Log(y)) / (Math.Log(.Max) - Math.Log(.Min))
				Else
					y = (.Max - y) / (.Max - .Min)
				End If
				If .IsReverse Then y = 1 - y
			End With
		End With
	End Sub

	Private Sub lnkHelp_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkHelp.LinkClicked
		MessageBox.Show(Me, FormHelp.ToFmt, "Time Series Editor", MessageBoxButtons.OK, MessageBoxIcon.Information)
	End Sub

	Private Sub RefreshNumSelected()
		' Counts tagged records; N0 adds group separators (1,234), and the count 1 drops the
		' plural "s".
		Dim NumSelected = 0
		For Each dr As clsDataRecord In MonDataRecords
			If dr.Tag Then NumSelected += 1
		Next
		lblNumSelected.Text = $"{NumSelected:N0} Point{IIf(NumSelected = 1, "", "s")} Selected"
		' Apply and Update need at least one selected point; Reset stays enabled once anything has
		' been counted.
		btnApply.Enabled = NumSelected > 0
		btnReset.Enabled = True
		btnUpdate.Enabled = NumSelected > 0
	End Sub

	''' <summary>
	''' In zoom-window mode, DrawMode None sends mouse-down to the edge-band logic and ZedGraph
	''' zooms on a plain drag. In select modes, clicks draw the selection box and ZedGraph zooms
	''' only with Alt held.
	''' </summary>
	Private Sub SetGraphMode()
		With Zed
			If tbZoomWin.Checked Then
				DrawMode = Graph.clsGraphTab.enumDrawMode.None
				.Cursor = Cursors.Arrow
				.ZoomModifierKeys = Keys.None
				.PanModifierKeys = Keys.Alt
			Else
				DrawMode = Graph.clsGraphTab.enumDrawMode.FirstPoint
				.Cursor = Cursors.Cross
				.ZoomModifierKeys = Keys.Alt
				.PanModifierKeys = Keys.Alt
			End If
		End With
	End Sub

	Private Sub tbSelectAll_Click(sender As Object, e As EventArgs) Handles tbSelectAll.Click
		' Tags every record, including those without a valid date or numeric result that box
		' selection skips.
		For Each dr As clsDataRecord In MonDataRecords
			dr.Tag = True
		Next
		RefreshGraph()
		RefreshNumSelected()
	End Sub

	Private Sub tbSelectNone_Click(sender As Object, e As EventArgs) Handles tbSelectNone.Click
		ClearSelected()
	End Sub

	Private Sub tbSelectWin_Click(sender As Object, e As EventArgs) Handles tbSelectWin.Click
		' The three mode buttons act as a radio group, so exactly one stays checked.
		tbSelect.Checked = False
		tbSelectWin.Checked = True
		tbZoomWin.Checked = False
		SetGraphMode()
	End Sub

	Private Sub tbSelect_Click(sender As Object, e As EventArgs) Handles tbSelect.Click
		tbSelect.Checked = True
		tbSelectWin.Checked = False
		tbZoomWin.Checked = False
		SetGraphMode()
	End Sub

	Private Sub tbZoomAll_Click(sender As Object, e As EventArgs) Handles tbZoomAll.Click
		ZoomExtents()
	End Sub

	Private Sub tbZoomPrev_Click(sender As Object, e As EventArgs) Handles tbZoomPrev.Click
		' Steps back through the pane's stored zoom states one level at a time.
		With Zed
			.ZoomOut(.GraphPane)
		End With
	End Sub

	Private Sub tbZoomWin_Click(sender As Object, e As EventArgs) Handles tbZoomWin.Click
		tbSelect.Checked = False
		tbSelectWin.Checked = False
		tbZoomWin.Checked = True
		SetGraphMode()
	End Sub

	Private Sub txtOutlierMin_GotFocus(sender As Object, e As EventArgs) Handles txtOutlierMin.GotFocus, txtOutlierMax.GotFocus
		' Selecting the whole text on focus makes typing replace the old value.
		DirectCast(sender, TextBox).SelectAll()
	End Sub

	Private Sub txtOutlierMin_Validating(sender As Object, e As CancelEventArgs) Handles txtOutlierMin.Validating, txtOutlierMax.Validating
		Dim txt = DirectCast(sender, TextBox)
		Dim pad As Double
		If Not Double.TryParse(txt.Text, pad) Then
			' Typed text that does not parse keeps focus in the box. Valid text is rewritten in standard
			' form. A box as the program left it (empty until its action fills it) is not held: Mono
			' validates every box, shown or not, when the form closes.
			e.Cancel = txt.Modified
			Exit Sub
		End If
		' The parsed value is written back, so "5.50" becomes "5.5".
		txt.Text = pad.ToString
	End Sub

	Private Function Zed_MouseDownEvent(ByVal sender As ZedGraphControl, ByVal e As MouseEventArgs) As Boolean Handles Zed.MouseDownEvent
		Select Case DrawMode
			Case Graph.clsGraphTab.enumDrawMode.FirstPoint
				' LastPt2 starts equal to DrawPt1 so the move handler has a prior rectangle to
				' erase; capture keeps mouse events coming even if the cursor leaves the chart.
				DrawPt1 = e.Location
				LastPt2 = DrawPt1
				DrawMode = Graph.clsGraphTab.enumDrawMode.SecondPoint
				Zed.Capture = True
			Case Graph.clsGraphTab.enumDrawMode.SecondPoint
				Dim pt2 = e.Location
				Zed.Capture = False
				' The points inside the box drawn are selected.
				Dim x1, y1, x2, y2 As Double
				Zed.GraphPane.ReverseTransform(DrawPt1, x1, y1)
				Zed.GraphPane.ReverseTransform(pt2, x2, y2)
				For Each dr As clsDataRecord In MonDataRecords
					If IsDate(dr.DateTime) AndAlso IsNumeric(dr.Result) Then
						Dim x = CDate(dr.DateTime).ToOADate, y = CDbl(dr.Result)
						If x >= Math.Min(x1, x2) AndAlso x <= Math.Max(x1, x2) AndAlso y >= Math.Min(y1, y2) AndAlso y <= Math.Max(y1, y2) Then dr.Tag = True : SelectedByWindow = True
					End If
				Next
				DrawMode = Graph.clsGraphTab.enumDrawMode.FirstPoint
				Zed.Refresh()
				RefreshGraph()
				RefreshNumSelected()
			' In zoom mode, y is a fraction measured from the bottom. A click in the top or bottom
			' 10% band allows only horizontal zoom and pan, and the left or right band allows only
			' vertical. For example, y = 0.05 enables horizontal only; if no branch matches, the
			' flags stay as they were.
			Case Else
				With Me.Zed.GraphPane
					Dim x, y As Double
					.ReverseTransform(e.Location, x, y)

					'Transform min/max/log
					With .XAxis.Scale
						x = (x - .Min) / (.Max - .Min)
					End With
					With .YAxis.Scale
						If .IsLog Then
							y = (Math.Log(y) - Math.Log(.Min)) / (Math.Log(.Max) - Math.Log(.Min))
						Else
							y = (y - .Min) / (.Max - .Min)
						End If
					End With

					If y >= 0.0 And y < 0.1 Or y <= 1.0 And y > 0.9 Then
						Me.Zed.IsEnableHZoom = True
						Me.Zed.IsEnableHPan = True
						Me.Zed.IsEnableVZoom = False
						Me.Zed.IsEnableVPan = False
					ElseIf x >= 0.0 And x < 0.1 Or x <= 1.0 And x > 0.9 Then
						Me.Zed.IsEnableHZoom = False
						Me.Zed.IsEnableHPan = False
						Me.Zed.IsEnableVZoom = True
						Me.Zed.IsEnableVPan = True
					ElseIf x < 1.0 And y < 1.0 Then
						Me.Zed.IsEnableHZoom = True
						Me.Zed.IsEnableHPan = True
						Me.Zed.IsEnableVZoom = True
						Me.Zed.IsEnableVPan = True
					End If

				End With

		End Select
	End Function

	Private Function Zed_MouseMoveEvent(ByVal sender As ZedGraphControl, ByVal e As MouseEventArgs) As Boolean Handles Zed.MouseMoveEvent
		With Zed
			' While the left button is held during the second stage, the previous XOR rectangle is
			' drawn again to erase it, then the new one is drawn.
			If e.Button = MouseButtons.Left Then
				If DrawMode = Graph.clsGraphTab.enumDrawMode.FirstPoint Then
					LastPt2 = Point.Empty
					.Cursor = Cursors.Cross
				ElseIf DrawMode = Graph.clsGraphTab.enumDrawMode.SecondPoint Then
					Dim g = .CreateGraphics
					If Not LastPt2.IsEmpty Then g.DrawXORRectangle(New Rectangle(DrawPt1, LastPt2 - DrawPt1), Nothing)
					g.DrawXORRectangle(New Rectangle(DrawPt1, e.Location - DrawPt1), Nothing)
					g.Dispose()
					LastPt2 = e.Location
					.Cursor = Cursors.Cross
				End If
			ElseIf DrawMode = Graph.clsGraphTab.enumDrawMode.None Then
				With .GraphPane
					Dim x, y As Double
					.ReverseTransform(e.Location, x, y)
					With .XAxis.Scale
						x = (x - .Min) / (.Max - .Min)
					End With
					With .YAxis.Scale
						If .IsLog Then
							y = (Math.Log(y) - Math.Log(.Min)) / (Math.Log(.Max) - Math.Log(.Min))
						Else
							y = (y - .Min) / (.Max - .Min)
						End If
					End With

					' Cursor hints match the edge bands used in MouseDown: SizeWE near top and
					' bottom, SizeNS near left and right, and an arrow outside the plot.
					If x < 0.0 OrElse x > 1.0 OrElse y <= 0.0 OrElse y > 1.0 Then
						Zed.Cursor = Cursors.Arrow
					ElseIf y >= 0.0 And y < 0.1 Or y <= 1.0 And y > 0.9 Then
						Zed.Cursor = Cursors.SizeWE
					ElseIf x >= 0.0 And x < 0.1 Or x <= 1.0 And x > 0.9 Then
						Zed.Cursor = Cursors.SizeNS
					Else
						Zed.Cursor = Cursors.Arrow
					End If
				End With
			End If
		End With

		'popup info about point under cursor
		If Zed.IsShowPointValues Then
			' Builds a tip for the nearest visible curve point from its label, date, value to 4
			' decimals and the QCode held in the point's Tag. The tip is reset only when its text
			' changes, and it is cleared when no visible line point is under the cursor.
			Dim o = Nothing : Dim i As Integer, Found As Boolean
			Using g = Zed.CreateGraphics
				Found = Zed.GraphPane.FindNearestObject(New PointF(e.X, e.Y), g, o, i)
			End Using
			If Found Then
				If TypeOf o Is LineItem Then
					With DirectCast(o, LineItem)
						If .IsVisible Then
							Dim TT As String = $"{ .Label.Text}: "
							TT &= Date.FromOADate(.Points(i).X).ToString(MyDateTimeFormat)
							TT &= $"; {.Points(i).Y:N4}"
							If Not String.IsNullOrEmpty(.Points(i).Tag) Then TT &= "; QCode: " & .Points(i).Tag
							If TT <> LastTooltip Then ToolTip1.SetToolTip(Zed, TT)
							LastTooltip = TT
						Else 'if the line is invisible then don't show the tip
							If LastTooltip IsNot Nothing Then ToolTip1.SetToolTip(Zed, Nothing)
							LastTooltip = Nothing
						End If
					End With
				Else
					If LastTooltip IsNot Nothing Then ToolTip1.SetToolTip(Zed, Nothing)
					LastTooltip = Nothing
				End If
			Else
				If LastTooltip IsNot Nothing Then ToolTip1.SetToolTip(Zed, Nothing)
				LastTooltip = Nothing
			End If
		Else
			If LastTooltip IsNot Nothing Then ToolTip1.SetToolTip(Zed, Nothing)
			LastTooltip = Nothing
		End If

		' Returns False only in zoom mode with the left or middle button, letting ZedGraph run its
		' own zoom or pan; otherwise True marks the move as handled.
		Return If(DrawMode = Graph.clsGraphTab.enumDrawMode.None And (e.Button = MouseButtons.Left Or e.Button = MouseButtons.Middle), False, True)
	End Function

End Class
