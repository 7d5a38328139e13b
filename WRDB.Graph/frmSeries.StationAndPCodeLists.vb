' Loads the station and PCode list boxes from the table chosen in lstFiles, filters them by the
' text boxes, and reconfigures the series grid when the graph type changes. FillStationList
' reloads stations for the branch, selects the first one, then awaits FillPCodeList. FillPCodeList
' loads PCodes for the selected stations and restores the previously chosen PCode where it still
' exists. List entries hold the station ID before DashSeparator, and only that part is sent to
' table queries. Both fills use MatchesFilter against the upper-cased filter text.
Imports System.Drawing.Drawing2D

Imports WRDB.Data
Imports WRDB.Controls

Partial Public Class frmSeries
    Inherits System.Windows.Forms.Form

#Region "Control Events"
    ''' <summary>
    ''' Fill PCode filter
    ''' </summary>
    Private Async Sub btnPCodesFilter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPCodes.Click

        Dim lst As ListBox = Me.lstPCodes

        Dim tbl As clsTable = OpenTables(Me.lstFiles.SelectedIndex)

        Dim StationList As New List(Of String)

        For Each itm As String In Me.lstStations.SelectedItems
            ' Only the text before the first DashSeparator is the station ID the table query
            ' expects.
            StationList.Add(itm.SplitString(DashSeparator)(0))
        Next

        Dim dt As DataTable = Await tbl.GetPCodeTable(StationList)

        Me.FilterList(lst, dt, Me.PCodesFilter)

    End Sub

    ''' <summary>
    ''' Fill station filter
    ''' </summary>
    Private Async Sub btnStationsFilter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStations.Click

        Dim lst As ListBox = Me.lstStations

        Dim dt As DataTable = Await OpenTables(Me.lstFiles.SelectedIndex).GetStationTable(Me.cboBranch.Text)

        Me.FilterList(lst, dt, Me.StationsFilter)

    End Sub

    ''' <summary>
    ''' Change the graph type in the active graph
    ''' </summary>
    Private Async Sub cboGraphType_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboGraphType.SelectionChangeCommitted

        ' The combo's item order must match enumGraphType, since the index is cast straight to the
        ' enum.
        Dim NewType As enumGraphType = Me.cboGraphType.SelectedIndex

        ' If the graph form refuses the change, the combo is put back to the type the active tab
        ' still has.
        If Not Await GraphForm.ChangeGraphType(NewType) Then

            'Change request rejected - reset graph type list
            Me.cboGraphType.SelectedIndex = ActiveGraphTab.GraphType

        Else

            Me.GraphType = ActiveGraphTab.GraphType

            With Me.dgSeries

                ' The first two grid columns are shown only for scatter graphs.
                If Me.GraphType = enumGraphType.Scatter Then

                    .Columns(0).Visible = True
                    .Columns(1).Visible = True

                Else

                    .Columns(0).Visible = False
                    .Columns(1).Visible = False

                End If

                'Turn off animation toolbar to ensure same behavior between Fill and Remove series
                ActiveGraphTab.AnimationInfo.ToolbarVisible = False

                ' Columns 5 to 7 are shown per graph type: 5 and 6 for Profile, Depth and Width, 6
                ' alone for Scatter, 7 alone for TimeSeries, none otherwise.
                Select Case Me.GraphType

                    Case enumGraphType.Profile, enumGraphType.Depth, enumGraphType.Width

                        .Columns(5).Visible = True
                        .Columns(6).Visible = True
                        .Columns(7).Visible = False

                        'Turn animation toolbar (back) on if graph Is Of appropriate type
                        ActiveGraphTab.AnimationInfo.ToolbarVisible = True
                        ' Limits are reset only after the toolbar is turned back on, and only for
                        ' these three types.
                        GraphForm.ResetAnimationLimits()

                    Case enumGraphType.Scatter

                        .Columns(5).Visible = False
                        .Columns(6).Visible = True
                        .Columns(7).Visible = False

                    Case enumGraphType.TimeSeries

                        .Columns(5).Visible = False
                        .Columns(6).Visible = False
                        .Columns(7).Visible = True

                    Case Else

                        .Columns(5).Visible = False
                        .Columns(6).Visible = False
                        .Columns(7).Visible = False


                End Select

                ' Profile series pick a branch in the station column, and scatter series name
                ' their Y station and PCode.
                Dim StationLabel As String = "Station ID"
                Dim PCodeLabel As String = "PCode"

                Select Case Me.GraphType

                    Case enumGraphType.Profile

                        StationLabel = "Branch ID"

                    Case enumGraphType.Scatter

                        StationLabel = "Station ID Y"
                        PCodeLabel = "PCode Y"

                End Select

                .Columns(2).HeaderText = StationLabel
                .Columns(3).HeaderText = PCodeLabel

            End With

            ' Existing rows are cleared because series built for the old type need not fit the new
            ' one.
            Me.txtStations.Clear()
            Me.txtPCodes.Clear()

            ' Station selection is switched off for Profile graphs.
            Me.lstStations.Enabled = Me.GraphType <> enumGraphType.Profile
            Me.txtStations.Enabled = Me.GraphType <> enumGraphType.Profile
            Me.btnStations.Enabled = Me.GraphType <> enumGraphType.Profile

            Me.dgSeries.Rows.Clear()

            Me.EnableSeriesButtons()

            ' The owner must be a frmGraph, or this cast fails.
            Dim Frm As frmGraph = Me.Owner
            Frm.EnableMenus()
            Frm.EnableGraphMenus()

        End If

    End Sub
#End Region
    ''' <summary>
    ''' Fill PCodes after station change
    ''' </summary>
    Private Async Function FillPCodeList() As Task(Of Boolean)

        ' Wraps Me.Cancellation; its token is checked in the loops and passed to the PCode query,
        ' and a cancellation exits by exception.
        Dim CancellationTokenSourceEx As New CancellationTokenSourceEx(Me.Cancellation)

        Using CancellationTokenSourceEx

            ' The add buttons come back on only when the fill completes, so a cancelled fill
            ' leaves them disabled.
            Me.btnAddLeft.Enabled = False
            Me.btnAddRight.Enabled = False

            ' The current PCode is remembered so it can be reselected after the reload.
            Dim CurrentPCode As String = Me.lstPCodes.Text

            Me.lstPCodes.Items.Clear()

            ' Refresh paints the emptied list before the awaited query runs.
            Me.lstPCodes.Refresh()

            Me.lstPCodes.BeginUpdate()
            Try

            'Get list Of PCodes for selected stations
            Dim StationList As New List(Of String)
            For Each itm As String In Me.lstStations.SelectedItems
                CancellationTokenSourceEx.Token.ThrowIfCancellationRequested()
                StationList.Add(itm.SplitString(DashSeparator)(0))
            Next

            Dim PCodes As List(Of String) = Await OpenTables(Me.lstFiles.SelectedIndex).GetPCodeListFormatted(StationList.ToArray, CancellationTokenSourceEx.Token)

            For Each Item In PCodes
                ' Both sides are upper-cased, so filtering ignores case.
                If MatchesFilter(Item.ToUpper, Me.txtPCodes.Text.ToUpper) Then Me.lstPCodes.Items.Add(Item)
            Next

            Finally
                Me.lstPCodes.EndUpdate()
            End Try

            ' If the old PCode survives the filter it is reselected, otherwise selection falls
            ' back to the first item below.
            For lPCode = 0 To Me.lstPCodes.Items.Count - 1
                CancellationTokenSourceEx.Token.ThrowIfCancellationRequested()
                If Me.lstPCodes.Items(lPCode) = CurrentPCode Then
                    Me.lstPCodes.ClearSelected()
                    Me.lstPCodes.SelectedIndex = lPCode
                    Exit For
                End If
            Next

            If Me.lstPCodes.Items.Count > 0 AndAlso Me.lstPCodes.SelectedIndex = -1 Then Me.lstPCodes.SelectedIndex = 0

            ' Shows the number of series an add would make, e.g. 3 stations and 2 PCodes give "6
            ' Selected".
            Me.lblSeries.Text = String.Format("{0} Selected", Me.lstStations.SelectedItems.Count * Me.lstPCodes.SelectedItems.Count)

            Me.btnPCodes.Enabled = Me.lstPCodes.Items.Count > 0

            Me.btnAddLeft.Enabled = True
            Me.btnAddRight.Enabled = True
            Me.btnClose.Enabled = True

            Return True

        End Using

    End Function
    ''' <summary>
    ''' Fill station list based on branch selected
    ''' </summary>
    Private Async Sub FillStationList()

        ' With no file chosen there is no table to query.
        If Me.lstFiles.SelectedIndex = -1 Then Exit Sub

        ' The "Busy" tag marks the station list as being repopulated until it is cleared below.
        Me.lstStations.Tag = "Busy"

        Dim tbl As clsTable = OpenTables(Me.lstFiles.SelectedIndex)

        Me.btnAddLeft.Enabled = False
        Me.btnAddRight.Enabled = False

        Me.lstPCodes.Items.Clear()

        Me.lstStations.BeginUpdate()

        Me.lstStations.Items.Clear()

        Dim StationList As List(Of String) = Await tbl.GetStationListFormatted(Me.cboBranch.Text)

        For Each Item As String In StationList
            If MatchesFilter(Item.ToUpper, Me.txtStations.Text.ToUpper) Then Me.lstStations.Items.Add(Item)
        Next

        If Me.lstStations.Items.Count > 0 Then
            ' Selecting the first station gives FillPCodeList something to query.
            Me.lstStations.SelectedIndex = 0
        End If

        Me.lstStations.EndUpdate()

        If Me.lstPCodes.Items.Count > 0 Then Me.lstPCodes.SelectedIndex = 0

        ' The filter controls stay enabled while filter text is present, so a filter that hides
        ' every station can still be changed.
        Me.txtStations.Enabled = Me.txtStations.Text.Trim <> "" OrElse (Me.lstStations.Items.Count > 0 AndAlso Me.GraphType <> enumGraphType.Profile)
        Me.btnStations.Enabled = Me.txtStations.Text.Trim <> "" OrElse (Me.lstStations.Items.Count > 0 AndAlso Me.GraphType <> enumGraphType.Profile)
        Me.btnPCodes.Enabled = True

        ' The tag is cleared before the PCode fill is awaited, so only the station reload is
        ' marked busy.
        Me.lstStations.Tag = Nothing

        Await Me.FillPCodeList

    End Sub

    ''' <summary>
    ''' Uses VB Like, so filter text may hold wildcards: "A?1" matches "XA21Y", and an empty filter
    ''' gives "**", which matches any item.
    ''' </summary>
    Private Shared Function MatchesFilter(ByVal Item As String, ByVal Filter As String) As Boolean
        Try
            Return Item Like "*" & Filter & "*"
        Catch ex As ArgumentException
            ' A malformed pattern such as an unclosed "[" raises ArgumentException, and a plain
            ' substring test is used instead.
            Return Item.Contains(Filter)
        End Try
    End Function

End Class
