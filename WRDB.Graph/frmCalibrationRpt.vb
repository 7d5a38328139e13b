''' <summary>Picks the calibration dataset, branch, station and parameter whose statistics fill a page-layout cell.</summary>
Public Class frmCalibrationRpt
    Inherits Form

    ''' <summary>
    ''' The four combos form a cascade. Choosing a calibration refills the branches, a branch
    ''' refills the stations, and a station refills the parameters. DropDownList style limits each
    ''' combo to its listed items.
    ''' </summary>
    Friend WithEvents cboCalibration As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList, .Width = 260}
    Friend WithEvents cboBranch As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList, .Width = 260}
    Friend WithEvents cboStation As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList, .Width = 260}
    Friend WithEvents cboParameter As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList, .Width = 260}
    Friend WithEvents btnOK As New Button With {.Text = "&OK", .DialogResult = DialogResult.OK, .AutoSize = True}
    Friend WithEvents btnCancel As New Button With {.Text = "&Cancel", .DialogResult = DialogResult.Cancel, .AutoSize = True}

    ''' <summary>Choices shown first (from the cell's calibration string).</summary>
    Public DefaultCalibration As String = "", DefaultBranch As String = "", DefaultStations As String = "", DefaultParameters As String = ""

    Public Sub New()
        Dim tbl As New TableLayoutPanel With {.Dock = DockStyle.Fill, .ColumnCount = 2, .AutoSize = True}
        ' Each tuple puts its label in the first column and its combo in the second column of the
        ' two-column table.
        For Each item In {("Calibration:", cboCalibration), ("Branch:", cboBranch), ("Station:", cboStation), ("Parameter:", cboParameter)}
            tbl.Controls.Add(New Label With {.Text = item.Item1, .AutoSize = True, .Anchor = AnchorStyles.Left})
            tbl.Controls.Add(item.Item2)
        Next
        Dim pnl As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .AutoSize = True, .FlowDirection = FlowDirection.RightToLeft}
        pnl.Controls.AddRange({btnCancel, btnOK})
        Controls.Add(tbl)
        Controls.Add(pnl)
        Text = "Calibration Statistics"
        ClientSize = New Size(380, 170)
        AcceptButton = btnOK
        CancelButton = btnCancel
        StartPosition = FormStartPosition.CenterParent
        ShowInTaskbar = False
    End Sub

    ''' <summary>
    ''' Only Calibration-type tables that have a dataset are listed, in OpenTables order. Selecting
    ''' the default raises SelectedIndexChanged, which starts the cascade down to the parameter.
    ''' </summary>
    Private Sub frmCalibrationRpt_Load(sender As Object, e As EventArgs) Handles Me.Load
        For Each t As clsTable In OpenTables.Where(Function(x) x.TableType = clsTable.enumTableType.Calibration AndAlso x.Calibration IsNot Nothing)
            cboCalibration.Items.Add(t.Calibration.Name)
        Next
        Select1(cboCalibration, DefaultCalibration)
    End Sub

    ''' <summary>
    ''' Selects Value when it is an item. Otherwise it selects the first item, or nothing when the
    ''' list is empty. The defaults are retried at every refill, so picking another calibration
    ''' tries DefaultBranch again and falls back to its first branch.
    ''' </summary>
    Private Shared Sub Select1(cbo As ComboBox, Value As String)
        If cbo.Items.Contains(Value) Then cbo.Text = Value Else If cbo.Items.Count > 0 Then cbo.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' The table is looked up by the chosen name on each call. The result is Nothing when
    ''' CalibrationTable returns Nothing.
    ''' </summary>
    Private Function Calibration() As clsCalibration
        Return CalibrationTable(cboCalibration.Text)?.Calibration
    End Function

    Private Sub cboCalibration_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboCalibration.SelectedIndexChanged
        cboBranch.Items.Clear()
        If Calibration() IsNot Nothing Then cboBranch.Items.AddRange(Calibration.dictBranches.Keys.ToArray)
        Select1(cboBranch, DefaultBranch)
    End Sub

    Private Sub cboBranch_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboBranch.SelectedIndexChanged
        cboStation.Items.Clear()
        Dim b As clsBranch = Nothing
        ' TryGetValue covers a branch name that is not in the dataset, such as empty text when no
        ' branch is selected. In that case the station list stays empty.
        If Calibration() IsNot Nothing AndAlso Calibration.dictBranches.TryGetValue(cboBranch.Text, b) Then cboStation.Items.AddRange(b.dictStations.Keys.ToArray)
        Select1(cboStation, DefaultStations)
    End Sub

    Private Sub cboStation_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboStation.SelectedIndexChanged
        cboParameter.Items.Clear()
        Dim b As clsBranch = Nothing, st As clsStation = Nothing
        ' Both the branch lookup and the station lookup must succeed. If either fails, the
        ' parameter list stays empty and Select1 selects nothing.
        If Calibration() IsNot Nothing AndAlso Calibration.dictBranches.TryGetValue(cboBranch.Text, b) AndAlso b.dictStations.TryGetValue(cboStation.Text, st) Then cboParameter.Items.AddRange(st.dictParameters.Keys.ToArray)
        Select1(cboParameter, DefaultParameters)
    End Sub

End Class
