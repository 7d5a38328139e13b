' Event handlers that drive the series picker: choosing a table resets extra criteria, opens that
' table, loads its branches, sets a path tooltip and allows extra criteria only for project
' tables. Choosing a station refills the parameter-code list, guarded by the station list's "Busy"
' tag. The add menu items pass to AddSeries which button opened the menu and whether the create
' item was picked.
Imports System.IO
Imports WRDB.Data
Imports WRDB.Controls

Partial Public Class frmSeries
    Inherits System.Windows.Forms.Form

    Private Async Sub lstFiles_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstFiles.SelectedIndexChanged

        ' Criteria are cleared before the empty-selection exit, so criteria from a previous table
        ' never outlive it.
        MoreCriteria.Clear()
        RefreshCriteriaCheckButton()
        chkMoreCriteria.Enabled = False
        If lstFiles.SelectedIndex = -1 Then Exit Sub
        GraphForm.WriteProgress("Updating display...")

        Try
        ' Start time for the 15-second slow-query notice further down.
        Dim IniDate As Date = Now
        ' OpenTables is indexed in step with the lstFiles entries.
        Dim db As clsTable = OpenTables(lstFiles.SelectedIndex)
        'For now, limit the more criteria to filtering by weather station id to just projects
        chkMoreCriteria.Enabled = db.WRDBProject IsNot Nothing

        cboBranch.Items.Clear()
        ' Branches are fetched asynchronously, and the first one is selected only when at least
        ' one exists.
        cboBranch.Items.AddRange((Await db.GetBranchList()).ToArray)
        If cboBranch.Items.Count > 0 Then
            cboBranch.SelectedIndex = 0
        End If

        ToolTip1.SetToolTip(lstFiles, "")
        Select Case db.TableType
            Case clsTable.enumTableType.Foxpro, clsTable.enumTableType.xbase, clsTable.enumTableType.Text, clsTable.enumTableType.BMD2
                ' Converted databases show the folder of their original name; other file-based
                ' tables show DataSource.
                ToolTip1.SetToolTip(lstFiles, "Currently selected table path:" & vbCr & IIf(db.IsConvertedDB, IO.Path.GetDirectoryName(db.OriginalDBName), db.DataSource))
        End Select

        If db.WRDBProject IsNot Nothing Then

            chkMoreCriteria.Checked = False
            chkMoreCriteria.Refresh()
            chkMoreCriteria.Enabled = True
            RefreshCriteriaCheckButton()
            ' The elapsed time includes opening the table and listing its branches.
            If Now.Subtract(IniDate).TotalSeconds > 15 Then frmInfoMsg.ShowInfoMsg("Query Data Table Contents", "It took a long time to extract unique Station IDs and PCodes for this data table. With WRDB tables it will be helpful to add indices on at least these two fields using File | Explore Database | Manage Indices.")
        Else
            ' turn off control
            chkMoreCriteria.Enabled = False
            ctlMoreCriteria.Visible = False
        End If
        RefreshCriteriaCheckButton()

        db = Nothing
        btnFileClose.Enabled = lstFiles.Items.Count > 0
        GraphForm.WriteProgress()
        Catch ex As Exception
            GraphForm.WriteProgress()
            frmError.ErrorMsg("", ex, Nothing)
        End Try
    End Sub

    Private Async Sub lstStations_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstStations.SelectedIndexChanged

        Try
            If lstFiles.SelectedIndex = -1 Then Exit Sub
            If lstStations.SelectedIndex = -1 Then Exit Sub
            If lstStations.Tag = "Busy" Then Exit Sub
            'list box needs tag property to turn off
            ' stations updating

            txtPCodes.Clear()

            Await FillPCodeList()

        Catch ex As Exception
            frmError.ErrorMsg("", ex, Nothing)
        End Try
    End Sub

    Private Async Sub mnuAddExisting_Click(sender As Object, e As EventArgs) Handles mnuAddExisting.Click, mnuAddCreate.Click

        Using BusyCancelToken As New CancellationTokenSourceEx(Cancellation)

            ' Walks from the menu item to its ContextMenuStrip's SourceControl to find which
            ' button opened the menu.
            Dim btn As Button = CType(CType(CType(sender, ToolStripMenuItem).Owner, ContextMenuStrip).SourceControl, Button)

            ' The first flag is True only when the left add button opened the menu.
            Await AddSeries(btn Is btnAddLeft, sender Is mnuAddCreate, sender Is mnuAddCombine, GraphForm.prog, BusyCancelToken.Token)
        End Using

    End Sub

End Class
