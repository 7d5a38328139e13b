''' <summary>Build Graphs: the stations and PCodes to graph (all checked at first), graph type, titles, annotations and Y axis options.</summary>
Public Class frmSelectStaPCode
    Inherits Form

    ''' <summary>
    ''' CheckOnClick toggles an item with one click instead of a select click followed by a check
    ''' click.
    ''' </summary>
    Friend WithEvents chkStation As New CheckedListBox With {.Dock = DockStyle.Fill, .CheckOnClick = True, .IntegralHeight = False}
    Friend WithEvents chkParameter As New CheckedListBox With {.Dock = DockStyle.Fill, .CheckOnClick = True, .IntegralHeight = False}
    Friend WithEvents btnStaAll As New Button With {.Text = "All", .AutoSize = True}
    Friend WithEvents btnStaNone As New Button With {.Text = "None", .AutoSize = True}
    Friend WithEvents btnParmAll As New Button With {.Text = "All", .AutoSize = True}
    Friend WithEvents btnParmNone As New Button With {.Text = "None", .AutoSize = True}
    ''' <summary>
    ''' Starts hidden in the parameter button row; nothing in this form shows it.
    ''' </summary>
    Friend lblCalibration As New Label With {.Text = "Parameters are chosen by the calibration dataset's series groups.", .AutoSize = True, .Visible = False}
    Friend cboGraphType As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList, .Width = 180}
    Friend chkTitle As New CheckBox With {.Text = "Graph titles:", .AutoSize = True, .Checked = True}
    Friend txtTitle As New TextBox With {.Width = 220, .Text = "~S - ~P"}
    Friend chkStats As New CheckBox With {.Text = "Summary statistics", .AutoSize = True}
    Friend chkPCodeLimits As New CheckBox With {.Text = "PCode criteria limits", .AutoSize = True}
    Friend chkYAxisPCode As New CheckBox With {.Text = "Y axis: PCode", .AutoSize = True, .Checked = True}
    Friend chkYAxisName As New CheckBox With {.Text = "Y axis: parameter name", .AutoSize = True}
    Friend chkYAxisUnits As New CheckBox With {.Text = "Y axis: units", .AutoSize = True, .Checked = True}
    Friend chkYMin As New CheckBox With {.Text = "Y minimum:", .AutoSize = True}
    Friend txtYMin As New TextBox With {.Width = 80}
    Friend chkYMax As New CheckBox With {.Text = "Y maximum:", .AutoSize = True}
    Friend txtYMax As New TextBox With {.Width = 80}
    ''' <summary>
    ''' Because this button has a DialogResult, clicking it closes the dialog with OK directly. The
    ''' form does no validation of the choices.
    ''' </summary>
    Friend WithEvents btnOK As New Button With {.Text = "&OK", .DialogResult = DialogResult.OK, .AutoSize = True}
    Friend WithEvents btnCancel As New Button With {.Text = "&Cancel", .DialogResult = DialogResult.Cancel, .AutoSize = True}

    Public Sub New()
        ' Index 0 is preselected, so the dialog opens on the first graph type. Any code that reads
        ' SelectedIndex depends on this order of items.
        cboGraphType.Items.AddRange({"Time Series", "Longitudinal Profile", "Depth Profile", "Width Profile", "Scatter Plot", "Histogram", "Probability", "Load-Duration"})
        cboGraphType.SelectedIndex = 0
        Dim lists As New TableLayoutPanel With {.Dock = DockStyle.Fill, .ColumnCount = 2, .RowCount = 2}
        lists.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 50)) : lists.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 50))
        ' Row 0 gives the two check lists all the spare height, and row 1 auto-sizes to fit the
        ' All/None buttons beneath them.
        lists.RowStyles.Add(New RowStyle(SizeType.Percent, 100)) : lists.RowStyles.Add(New RowStyle(SizeType.AutoSize))
        lists.Controls.Add(chkStation, 0, 0) : lists.Controls.Add(chkParameter, 1, 0)
        Dim b1 As New FlowLayoutPanel With {.AutoSize = True} : b1.Controls.AddRange({btnStaAll, btnStaNone})
        ' The calibration label shares the parameter button row, so it appears next to those
        ' buttons when it is made visible.
        Dim b2 As New FlowLayoutPanel With {.AutoSize = True} : b2.Controls.AddRange({btnParmAll, btnParmNone, lblCalibration})
        lists.Controls.Add(b1, 0, 1) : lists.Controls.Add(b2, 1, 1)
        ' Both opts and pnl dock to the bottom. Since pnl is added last, it docks first at the
        ' very bottom, and the options panel sits just above it.
        Dim opts As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .AutoSize = True}
        opts.Controls.AddRange({cboGraphType, chkTitle, txtTitle, chkStats, chkPCodeLimits, chkYAxisPCode, chkYAxisName, chkYAxisUnits, chkYMin, txtYMin, chkYMax, txtYMax})
        Dim pnl As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .AutoSize = True, .FlowDirection = FlowDirection.RightToLeft}
        pnl.Controls.AddRange({btnCancel, btnOK})
        Controls.Add(lists)
        Controls.Add(opts)
        Controls.Add(pnl)
        Text = "Build Graphs"
        ClientSize = New Size(640, 480)
        AcceptButton = btnOK
        CancelButton = btnCancel
        StartPosition = FormStartPosition.CenterParent
        ShowInTaskbar = False
    End Sub

    ''' <summary>
    ''' One handler serves all four buttons. The sender selects both the list and the check state:
    ''' btnParmNone, for example, gives chkParameter with every item unchecked, while btnStaAll
    ''' checks every station.
    ''' </summary>
    Private Sub btnCheck_Click(sender As Object, e As EventArgs) Handles btnStaAll.Click, btnStaNone.Click, btnParmAll.Click, btnParmNone.Click
        Dim lst As CheckedListBox = If(sender Is btnStaAll OrElse sender Is btnStaNone, chkStation, chkParameter)
        ' On an empty list the loop does not run and nothing changes.
        For i As Integer = 0 To lst.Items.Count - 1
            lst.SetItemChecked(i, sender Is btnStaAll OrElse sender Is btnParmAll)
        Next
    End Sub

End Class
