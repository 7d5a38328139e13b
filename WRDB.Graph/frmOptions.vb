''' <summary>Options: program settings (General) and the format of the selected graph (Graph).</summary>
Public Class frmOptions
    Inherits Form

    Friend TabControl1 As New TabControl With {.Dock = DockStyle.Fill}
    Friend chkAutoLoad As New CheckBox With {.Text = "Open the last graph when the program starts", .AutoSize = True}
    Friend chkConfirmTables As New CheckBox With {.Text = "Confirm the data tables when a graph file is opened", .AutoSize = True}
    Friend pgGraph As New PropertyGrid With {.Dock = DockStyle.Fill}
    Friend WithEvents btnOK As New Button With {.Text = "&OK", .AutoSize = True}
    ''' <summary>
    ''' Cancel closes the modal dialog through its DialogResult with no handler. OK has no
    ''' DialogResult, so the dialog closes only when btnOK_Click sets one at the end.
    ''' </summary>
    Friend WithEvents btnCancel As New Button With {.Text = "&Cancel", .DialogResult = DialogResult.Cancel, .AutoSize = True}

    Public Sub New()
        Dim tpGeneral As New TabPage("General"), tpGraph As New TabPage("Graph")
        Dim flow As New FlowLayoutPanel With {.Dock = DockStyle.Fill, .FlowDirection = FlowDirection.TopDown}
        flow.Controls.AddRange({chkAutoLoad, chkConfirmTables})
        tpGeneral.Controls.Add(flow)
        tpGraph.Controls.Add(pgGraph)
        TabControl1.TabPages.AddRange({tpGeneral, tpGraph})
        Dim pnl As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .AutoSize = True, .FlowDirection = FlowDirection.RightToLeft}
        ' Right-to-left flow puts Cancel at the right edge and OK just to its left.
        pnl.Controls.AddRange({btnCancel, btnOK})
        ' The Fill tab control is added before the bottom-docked panel. The panel therefore docks
        ' first, and the tabs take only the space above it.
        Controls.Add(TabControl1)
        Controls.Add(pnl)
        Text = "Options"
        ClientSize = New Size(460, 420)
        AcceptButton = btnOK
        CancelButton = btnCancel
        StartPosition = FormStartPosition.CenterParent
        ShowInTaskbar = False
        ' The stored strings "True" and "False" convert implicitly to Boolean. The "False" default
        ' leaves both boxes unchecked when nothing has been saved yet.
        chkAutoLoad.Checked = GetSetting("WRDB6", "General", "AutoLoad", "False")
        chkConfirmTables.Checked = GetSetting("WRDB6", "General", "ConfirmTables", "False")
        ' The grid edits the tab's own options, so the graph shows a change when OK redraws it.
        pgGraph.SelectedObject = ActiveGraphTab()?.GraphOptions
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        SaveSetting("WRDB6", "General", "AutoLoad", chkAutoLoad.Checked.ToString)
        SaveSetting("WRDB6", "General", "ConfirmTables", chkConfirmTables.Checked.ToString)
        ' With no active graph tab, only the two settings are saved. Otherwise the axes are reset,
        ' AxisChange recalculates the scales, and Refresh redraws the graph, in that order.
        Dim t As clsGraphTab = ActiveGraphTab()
        If t IsNot Nothing Then
            t.ResetAxes()
            t.Zed.AxisChange()
            t.Zed.Refresh()
        End If
        DialogResult = DialogResult.OK
    End Sub

End Class
