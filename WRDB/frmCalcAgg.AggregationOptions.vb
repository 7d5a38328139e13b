' Partial form code for an aggregation dialog: the constructor keeps the progress reporter, the
' buttons cancel, open help or the journal, and two combo handlers adapt the inputs. Choosing an
' aggregation shows only the date, season or count inputs it uses, filled from saved settings
' under "WRDB6" and this form's name. Choosing an operation sets a default for the assigned
' date/time and may lock the spatial options.
Imports WRDB.Data
Imports WRDB.Controls
Partial Public Class frmCalcAgg
    Inherits System.Windows.Forms.Form

    Private Cancellation As New clsCancellation


    Public Sub New(ByVal prog As IProgress(Of clsProgress))

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.Prog = prog

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        'Help
        modHelp.ShowHelp(modHelp.enumHelpManuals.ore_reports_manual, modHelp.enumHelpTopics.summarize_frequency_data)
    End Sub

    Private Sub btnJournal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnJournal.Click
        'Journal
        frmJournal.GetJournalDescription()
    End Sub

    ''' <summary>
    ''' Every optional input is hidden first and the assigned date/time is shown again, so controls
    ''' from a previous choice never stay visible. Only the matching branch then reveals its inputs.
    ''' </summary>
    Private Sub cboAggregation_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboAggregation.SelectedIndexChanged
        lblDate1.Visible = False
        cboMonth1.Visible = False
        cboDay1.Visible = False
        lblDate2.Visible = False
        cboMonth2.Visible = False
        cboDay2.Visible = False
        lblOperationSeason.Visible = False
        cboOperationSeason.Visible = False
        lblAssignedDateTime.Visible = True
        cboAssignedDateTime.Visible = True
        lblNumber.Visible = False
        udNumber.Visible = False

        ' Choices starting with "Four" need only a winter start date, which defaults to January 1
        ' when nothing is saved. The operation season appears only if the text also contains
        ' "Annual".
        If cboAggregation.Text.StartsWith("Four") = True Then
            lblDate1.Text = "Winter Starting Date:"
            cboMonth1.Text = GetSetting("WRDB6", Name, "WinterMonth", "January")
            cboDay1.Text = GetSetting("WRDB6", Name, "WinterDay", 1)
            lblDate1.Visible = True
            cboMonth1.Visible = True
            cboDay1.Visible = True
            lblDate2.Visible = False
            cboMonth2.Visible = False
            cboDay2.Visible = False
            If cboAggregation.Text.Contains("Annual") = True Then
                lblOperationSeason.Visible = True
                cboOperationSeason.Visible = True
            Else
                lblOperationSeason.Visible = False
                cboOperationSeason.Visible = False
            End If
        ElseIf cboAggregation.Text.StartsWith("Growing") = True Then
            lblDate1.Text = "Growing Season Starting Date:"
            cboMonth1.Text = GetSetting("WRDB6", Name, "GrowingMonth1", "March")
            cboDay1.Text = GetSetting("WRDB6", Name, "GrowingDay1", 15)
            cboMonth2.Visible = True
            cboDay2.Visible = True
            cboMonth2.Text = GetSetting("WRDB6", Name, "GrowingMonth2", "November")
            cboDay2.Text = GetSetting("WRDB6", Name, "GrowingDay2", 15)

            lblDate1.Visible = True
            cboMonth1.Visible = True
            cboDay1.Visible = True
            lblDate2.Visible = True
            cboMonth2.Visible = True
            cboDay2.Visible = True
            lblOperationSeason.Visible = False
            cboOperationSeason.Visible = False
        ElseIf cboAggregation.Text.StartsWith("Distinct") = True Then
            lblAssignedDateTime.Visible = False
            cboAssignedDateTime.Visible = False
        ElseIf cboAggregation.SelectedIndex >= 1 And cboAggregation.SelectedIndex <= 3 Then
            lblNumber.Text = String.Format("Number of {0}:", cboAggregation.Text)
            udNumber.Value = Val(GetSetting("WRDB6", Name, "Number", "1"))
            lblNumber.Visible = True
            udNumber.Visible = True
        End If
    End Sub

    Private Sub cboOperation_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboOperation.SelectedIndexChanged
        ' The spatial panel is enabled again on each change, so a lock set by Interpolate is
        ' lifted when another operation is chosen.
        tblSpatial.Enabled = True
        If cboOperation.Text.StartsWith("Total") Then
            ' Totals and interpolation default the assigned date/time to item 2. All other
            ' operations use item 1.
            cboAssignedDateTime.SelectedIndex = 2
        ElseIf cboOperation.Text.StartsWith("Interpolate") Then
            cboAssignedDateTime.SelectedIndex = 2
            ' Interpolation also resets the summary field to its first item, clears station
            ' appending and locks the spatial panel.
            cboSummaryField.SelectedIndex = 0
            chkAppendStations.Checked = False
            tblSpatial.Enabled = False
        Else
            cboAssignedDateTime.SelectedIndex = 1
        End If
    End Sub

End Class
