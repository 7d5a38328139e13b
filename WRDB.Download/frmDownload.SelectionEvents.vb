' Handles the download form's selection events: choosing a WRDB project and table, a network,
' stations or parameters, the select-all/none/one menus, and tab changes. Each handler refreshes
' the lists that depend on it through WebProvider and redraws stations on the map. The usual order
' is network, then parameter groups, then stations and the map. For Cuahsi providers, stations
' then lead to parameters and series. The handlers share the SuspendCheckEvent flag,
' LastItemClicked and AreaOfInterest.
Imports GMap.NET
Imports GMap.NET.MapProviders
Imports GMap.NET.WindowsForms
Imports GMap.NET.WindowsForms.Markers
Imports GMap.NET.WindowsForms.ToolTips

Imports Microsoft.Win32

Imports WRDB.Data
Imports WRDB.Download.clsWebProvider
Imports WRDB.Controls
Imports WRDB.Controls.MyListView
Imports WRDB.Controls.ucBusy
Imports Ookii.Dialogs.WinForms
Imports System.ComponentModel.DataAnnotations
Imports System.ComponentModel.Design

Partial Public Class frmDownload
  Inherits System.Windows.Forms.Form

  Private Async Sub lstWRDBProjects_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstWRDBProjects.SelectedIndexChanged

    ' Both Master and Working tables are listed, and the list is cleared first so a new project
    ' never shows the previous project's tables.
    Dim p As New clsProject(lstWRDBProjects.Text, False)
    lstWRDBTables.Items.Clear()

    For Each s As String In Await p.GetTableListAsync(clsProject.enumTableTypes.Master, clsProject.enumTableTypes.Working)
      lstWRDBTables.Items.Add(s)
    Next

    ' Restores the table last saved in the registry, defaulting to "Master"; when the name matches
    ' an item, the table handler below runs.
    lstWRDBTables.Text = GetSetting(REGAPP, Me.Name, lstWRDBTables.Name, "Master")

  End Sub

  Private Async Sub lstWRDBTables_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstWRDBTables.SelectedIndexChanged

    ' Both lists need a selection, so nothing happens while only the project is chosen.
    If lstWRDBProjects.SelectedIndex >= 0 AndAlso lstWRDBTables.SelectedIndex >= 0 Then

      WebProvider.InitializeWRDB(lstWRDBProjects.Text, lstWRDBTables.Text)

      If Not AreaOfInterest.IsEmpty Then
        AreaOfInterest.Width = 0
        Await WebProvider.SetAreaOfInterest(AreaOfInterest)

        ' The old area rectangle is removed before the station list and map are rebuilt for the
        ' new table.
        lyrRect.Polygons.Clear()
        FillStationList()
        Await DrawStations()
      End If

    End If
  End Sub

  Private Async Sub lvNetworks_ItemCheck(sender As Object, e As ItemCheckEventArgs) Handles lvNetworks.ItemCheck

    ' Unchecking the other items below raises ItemCheck again, and SuspendCheckEvent makes those
    ' nested calls do nothing.
    If lvNetworks.Visible And Not SuspendCheckEvent Then

      SuspendCheckEvent = True
      Try

      ' Only one network may be chosen at a time, so every other checked item is cleared.
      For Each itm As ListViewItem In lvNetworks.CheckedItems
        If itm.Index <> e.Index Then itm.Checked = False
      Next
      If e.NewValue = CheckState.Checked Then

        ' lock view to selected network
        lvNetworks.SelectedItems.Clear()
        lvNetworks.Items(e.Index).Selected = True

        ' ItemCheck comes before the check is applied; applying it now (the flag keeps the nested event
        ' quiet) lets the Initialize in FillStationList read this network from the checked items.
        lvNetworks.Items(e.Index).Checked = True

        ' set provider selected network
        WebProvider.SelectedNetworks.Clear()
        WebProvider.SelectedNetworks.Add(lvNetworks.Items(e.Index).Text)
        Application.DoEvents()
        txtFilterStaName.Text = ""
        txtFilterParmName.Text = ""
        Await FillParameterGroupList()
        FillStationList()
        Await DrawStations()

        ' Once the lists are refreshed, all check marks are cleared; the chosen network stays in
        ' WebProvider.SelectedNetworks.
        For Each itm As ListViewItem In lvNetworks.CheckedItems
          itm.Checked = False
        Next

      Else
        ' A click that would uncheck an item is undone, so a network cannot be cleared by clicking
        ' it.
        e.NewValue = e.CurrentValue
      End If

      Catch ex As Exception
        WRDB.Controls.frmError.ErrorMsg("", ex)
      Finally
        ' Runs even after an error, so later check events are not ignored forever.
        SuspendCheckEvent = False
      End Try

    End If

  End Sub

  Private Async Sub lvStations_ItemChecked(sender As Object, e As ItemCheckedEventArgs) Handles lvStations.ItemChecked

    If lvStations.Visible Then
      ' Parameters depend on the checked stations, so they are cleared; only Cuahsi providers
      ' refill them and the series here.
      lvParameters.Items.Clear()
      Await DrawStations()

      If WebProvider.ProviderType = clsWebProvider.enumProviderType.Cuahsi Then
        FillParameterList()
        FillSeriesList()
      End If
    End If

  End Sub

  Private Async Sub mnuMap_ItemClicked(sender As Object, e As EventArgs) Handles mnuMapSelectAll.Click, mnuMapSelectNone.Click

    With lvStations
      ' Hiding the list makes lvStations_ItemChecked skip its per-item redraw during CheckAll, so
      ' the map is drawn once afterwards.
      .Visible = False
      .CheckAll(sender Is mnuMapSelectAll)
      .Visible = True
    End With

    Await DrawStations()

    If WebProvider.ProviderType = clsWebProvider.enumProviderType.Cuahsi Then
      FillParameterList()
    End If

  End Sub
  Private Async Sub mnuSelect_Click(sender As Object, e As EventArgs) Handles mnuSelectAll.Click, mnuSelectNone.Click, mnuSelectOne.Click

    Try
      ' One context menu is shared by several lists, and its SourceControl tells which list was
      ' right-clicked.
      Dim ctl As Control = CType(CType(sender, ToolStripItem).Owner, ContextMenuStrip).SourceControl

      If TypeOf ctl Is MyListView Then

        With CType(ctl, MyListView)
          .Visible = False
          If sender Is mnuSelectOne Then
            ' Select One needs an item that was clicked; without one, the checks stay as they
            ' were.
            If LastItemClicked IsNot Nothing Then
              .CheckAll(False)
              LastItemClicked.Checked = True
            End If
          Else
            .CheckAll(sender Is mnuSelectAll)
          End If
          .Visible = True
          .Refresh()
          Application.DoEvents()
          ' Each list refreshes only the lists that follow it: networks refresh stations, stations
          ' refresh the map and parameters, parameters refresh series.
          If ctl Is Me.lvNetworks Then
            FillStationList()
          ElseIf ctl Is lvStations Then
            lvParameters.Items.Clear()
            Await DrawStations()
            If WebProvider.ProviderType = clsWebProvider.enumProviderType.Cuahsi Then
              FillParameterList()
              FillSeriesList()
            End If
          ElseIf ctl Is Me.lvParameters Then
            FillSeriesList()
          End If
          ' Cleared so a later Select One cannot reuse an item from an earlier click.
          LastItemClicked = Nothing
        End With

      ElseIf TypeOf ctl Is CheckedListBox Then

        With CType(ctl, CheckedListBox)
          .Visible = False
          For iRow As Integer = 0 To .Items.Count - 1
            .SetItemChecked(iRow, (sender Is mnuSelectAll))
          Next
          .Visible = True
          FillStationList()
        End With

      End If

    Catch ex As Exception

      WRDB.Controls.frmError.ErrorMsg("", ex)

    End Try

  End Sub

  Private Async Sub tabSelect_SelectedIndexChanged(sender As Object, e As EventArgs) Handles tabSelect.SelectedIndexChanged

    Try

      If tabSelect.SelectedTab Is TabPageWRDB Then

      ElseIf AreaOfInterest.IsEmpty And tabSelect.SelectedIndex > 0 Or lvStations.Items.Count = 0 And tabSelect.SelectedIndex > 1 Then
        tabSelect.SelectedIndex = 0
        Application.DoEvents()
        WarningMsg("Please select your desired Data Source and date range, and then specify your area of interest on the map by clicking the Set Area of Interest button (or by holding the Control key) and dragging the corners of a box on the map until one or more stations is shown.")
      ElseIf tabSelect.SelectedTab Is TabPageParameters Then
        ' Cuahsi always rebuilds parameters, NCDC/WQP/WRDB rebuild parameter groups, and other
        ' providers fill parameters only when the list is empty.
        Select Case WebProvider.ProviderType
          Case enumProviderType.Cuahsi
            FillParameterList()
          Case enumProviderType.Ncdc, enumProviderType.WQP, enumProviderType.WRDB
            Await FillParameterGroupList()
          Case Else
            If lvParameters.Items.Count = 0 Then
              FillParameterList()
            End If
        End Select
      ElseIf tabSelect.SelectedTab Is TabPageSeries Then
        If lvParameters.Items.Count = 0 Then FillParameterList()
        FillSeriesList()
      End If

      ' On tab index 4, focus moves to the series list.
      If tabSelect.SelectedIndex = 4 Then lvSeries.Select()

    Catch ex As Exception

      WRDB.Controls.frmError.ErrorMsg("", ex)

    End Try

  End Sub

End Class
