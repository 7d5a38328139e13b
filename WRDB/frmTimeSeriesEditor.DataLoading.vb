' Loads the time series editor's filter lists and data when the form is first shown, then draws
' the graph. Startup refreshes the monitoring filter lists in a fixed order and calls
' GetControlValue under the "WRDB6" key after each one. It stops quietly whenever a refresh or
' retrieval step returns False. Monitoring data always comes from the selected data. Field records
' come from the chosen table or the selected data, and both retrievals use a cancellation source
' that times out after the database command timeout.
Imports System.Text.Json

Imports WRDB.Data
Imports WRDB.Data.clsProject
Imports WRDB.Data.clsWRDBTable
Imports WRDB.Graph
Imports WRDB.Graph.clsWRDBGraph

Imports ZedGraph

Imports DRAWMODE = WRDB.Graph.clsGraphTab.enumDrawMode
Imports QC = WRDB.Data.enumQCType
Imports SYMBOL = ZedGraph.SymbolType
Imports TBSTYLE = WRDB.Controls.clsToolBarEx.enumTbStyles

Imports DriveItems = WRDB.Controls.frmPathDialogEx.DriveItems
Imports PathDialogOptions = WRDB.Controls.frmPathDialogEx.PathDialogOptions

Partial Public Class frmTimeSeriesEditor
    Inherits System.Windows.Forms.Form

#Region " Private Methods - Initialization "

    Private Async Sub frmTimeSeriesEditor_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Try
            lblRefreshing.Text = "Initializing form..."
            lblRefreshing.Visible = True

            GetControlValue("WRDB6", cboAction)

            'Load monitoring databse filters
            If Not Await RefreshMonStationIDs() Then Return
            ' The list starts with "(Selected Data)"; GetFldDataAsync tests for the leading
            ' parenthesis to use the selected data instead of a named table.
            With cboFldTable.Items
                .Clear()
                .Add("(Selected Data)")
                Dim TableList As List(Of String) = Await modWRDB.Project.GetTableListAsync({enumTableTypes.Working, enumTableTypes.Master})
                .AddRange(TableList.ToArray)
            End With
            GetControlValue("WRDB6", cboFldTable)
            GetControlValue("WRDB6", cboMonStationID)
            ' Refreshes and restores alternate, so each code list is refreshed only after the
            ' choices before it have been restored.
            If Not Await RefreshMonPCodes() Then Return
            GetControlValue("WRDB6", cboMonPCode)
            If Not Await RefreshMonCCodes() Then Return
            GetControlValue("WRDB6", cboMonCCode)
            If Not Await RefreshMonLCodes() Then Return
            GetControlValue("WRDB6", cboMonLCode)
            If Not Await RefreshMonQCodes() Then Return
            GetControlValue("WRDB6", cboMonQCode)
            ' The extra filters stay hidden only when the C, L and Q code boxes all start with
            ' "(Any"; a specific choice in any one of them shows them.
            ShowMoreMonFilters(IIf(cboMonCCode.Text.StartsWith("(Any") AndAlso
                                   cboMonLCode.Text.StartsWith("(Any") AndAlso
                                   cboMonQCode.Text.StartsWith("(Any"),
                                   enumShowHideToggle.Hide, enumShowHideToggle.Show))

            'Load field database filters and retrieve data
            ShowMoreFldFilters(enumShowHideToggle.Hide)

            'Fill QCode picklist and initialize selection
            Await modWRDB.Project.FillPickListAsync(cboQCode, "", "QCodes", "QCode", "QCode_Name", , , , False)

            'Retrieve monitoring data
            If Not Await GetMonDataAsync() Then Return
            ' Monitoring data is fetched before field data. A False result from either ends
            ' initialization with the refreshing label still visible and the graph not refreshed.
            If Not Await GetFldDataAsync() Then Return
            RefreshGraph()
            ZoomExtents()

            lblRefreshing.Visible = False

            WRDB.Controls.frmInfoMsg.ShowInfoMsg("Time Series Editor", FormHelp)

        Catch ex As Exception
            ' Every failure during initialization is reported with the original exception.
            frmError.ErrorMsg("", ex, Project)
        End Try
    End Sub

#End Region

#Region " Private Methods - Field Data "

    Private Async Function GetFldDataAsync() As Task(Of Boolean)
        Using CTS As New WRDB.Data.CancellationTokenSourceEx(Cancellation)
            ' CommandTimeout is treated as seconds and CancelAfter takes milliseconds, so a
            ' timeout of 30 becomes 30000.
            CTS.CancelAfter(Project.DB.CommandTimeout * 1000)

            ' A named table that no longer exists returns False and skips retrieval; entries
            ' starting with "(" bypass the existence check.
            If Not cboFldTable.Text.StartsWith("(") AndAlso
                Not Await Project.DB.TableExistsAsync(cboFldTable.Text) Then
                Return False
            End If

            lblRefreshing.Text = "Retrieving field data..."
            lblRefreshing.Visible = True

            Me.FldDataTable = Await clsWRDBTable.CreateAsync(Project,
                                    IIf(cboFldTable.Text.StartsWith("("),
                                        clsProject.SelectedData, cboFldTable.Text),
                                    CTS.Token)

            ' Field records are loaded only for the drift correction and correlate-missing
            ' actions; any other action clears the list so records from an earlier load are not
            ' carried over.
            Select Case PendingAction
                Case enumAction.AutoDriftCorr,
                     enumAction.ManualDriftCorr,
                     enumAction.CorrelateMissing
                    Me.FldDataRecords = Await FldDataTable.SelectRecordsAsync(SelectSQL(enumSelectType.Fld), "Date_Time", CTS.Token)
                Case Else
                    Me.FldDataRecords.Clear()
            End Select

            lblRefreshing.Visible = False

            Return True
        End Using
    End Function

#End Region

#Region " Private Methods - Monitoring Data "

    Private Async Function GetMonDataAsync() As Task(Of Boolean)
        Using CTS As New WRDB.Data.CancellationTokenSourceEx(Cancellation)
            CTS.CancelAfter(Project.DB.CommandTimeout * 1000)

            lblRefreshing.Text = "Retrieving monitoring data..."
            lblRefreshing.Visible = True
            Zed.Visible = True

            ' Monitoring data is always read from the project's selected data, whatever table is
            ' chosen for field data.
            Me.MonDataTable = Await clsWRDBTable.CreateAsync(Project,
                                    clsProject.SelectedData, CTS.Token)

            Me.MonDataRecords = Await MonDataTable.SelectRecordsAsync(SelectSQL(enumSelectType.Mon),
                                                                      "Date_Time", CTS.Token)

            ' Selected and adjusted records are cleared so that no earlier selection or adjustment
            ' carries over to the newly loaded records.
            SelDataRecords.Clear()
            AdjDataRecords.Clear()
            RefreshNumSelected()

            ' The toolbar is reset to zoom-window mode with no draw mode, matching the cleared
            ' selection.
            tbSelect.Checked = False
            tbSelectWin.Checked = False
            tbZoomWin.Checked = True
            DrawMode = Graph.clsGraphTab.enumDrawMode.None

            lblRefreshing.Visible = False
            Zed.Visible = True

            Return True
        End Using
    End Function

#End Region

End Class
