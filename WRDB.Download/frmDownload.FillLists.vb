' Builds the download form's network, parameter-group, parameter and station lists from the shared
' WebProvider, starting from the area of interest picked on the map. FillNetworkList sends the
' area to the provider and lists networks, then starts FillStationList. That method rebuilds the
' station list, drops agencies that have no stations and draws the stations, and for Cuahsi it
' goes on to fill parameters and series. Each fill calls WebProvider.Initialize with the current
' dates and selections before it queries, so the list it builds depends on what is already checked
' upstream. Option Compare Text makes the = and <> string tests below case-insensitive.
Option Compare Text
Option Explicit On
Option Strict On
Imports System.Drawing.Drawing2D
Imports System.Net.Http
Imports WRDB.Data
Imports WRDB.Controls
Imports WRDB.Controls.frmError
Imports WRDB.Data.clsProject
Imports WRDB.Download.clsWebProvider
Imports GMap.NET.MapProviders
Imports GMap.NET.WindowsForms
Imports GMap.NET

Partial Public Class frmDownload
    Inherits System.Windows.Forms.Form

#Region "List Subs"

    'Retrieves the list of available networks
    Private Async Sub FillNetworkList()

        Try
            'for simplicity we'll just let the user select an area of interest on the map to list the stations
            If AreaOfInterest.IsEmpty OrElse AreaOfInterest.X = 0 OrElse AreaOfInterest.Y = 0 OrElse AreaOfInterest.Width = 0 OrElse AreaOfInterest.Height = 0 Then Exit Sub

            ShowProgress(True, , , "Retrieving available networks...")


            With WebProvider
                Await .SetAreaOfInterest(AreaOfInterest)
                ' The provider stores its failure in LastException instead of throwing, so it is
                ' rethrown here and reaches the Catch, which reports it through ErrorMsg.
                If .LastException IsNot Nothing Then Throw .LastException
            End With

            With lvNetworks
                ' The list is hidden while it is cleared and refilled and is shown again once its
                ' columns are resized.
                .Visible = False
                .Sorting = SortOrder.Ascending
                .MultiSelect = False
                .FullRowSelect = True
                .HideSelectedRow = False
                .CheckOnClick = True

                .Clear()
                .AddColumns("Name")

                ' Cuahsi rows come from dictNetworks and show each service's Title. WQP and Ncdc
                ' have only provider names, so the same name fills both values. Other providers
                ' get no rows.
                Select Case WebProvider.ProviderType
                    Case enumProviderType.Cuahsi

                        For Each ServiceInfo As clsWebProvider.clsServiceInfo In WebProvider.dictNetworks.Values
                            lvNetworks.AddRow(ServiceInfo.NetworkName, ServiceInfo.Title)
                            ServiceInfo = Nothing 'just to clear the variable, otherwise it gives a warning
                        Next
                    Case enumProviderType.WQP, enumProviderType.Ncdc
                        For Each lstname In WebProvider.lstProviders
                            lvNetworks.AddRow(lstname, lstname)
                        Next

                End Select

                .AutoResizeColumns()
                .Visible = True
                .Enabled = True
                lblNumNetworks.Text = $"Available Networks: {lvNetworks.Items.Count}"

            End With

            ' FillStationList is an Async Sub and is not awaited, so the tab choice and this
            ' method's Finally run while stations may still be loading.
            FillStationList()
            If AreaOfInterest.IsEmpty = False Then
                ' The NWIS variants, WQP and Ncdc move to tab index 1, and every other provider
                ' shows tab index 0.
                If WebProvider.ProviderType = enumProviderType.NwisDV Or WebProvider.ProviderType = enumProviderType.NwisIV Or WebProvider.ProviderType = enumProviderType.NwisQW Or WebProvider.ProviderType = enumProviderType.WQP Or WebProvider.ProviderType = enumProviderType.Ncdc Then
                    tabSelect.SelectedIndex = 1
                Else
                    tabSelect.SelectedIndex = 0
                End If

            End If


        Catch ex As Exception
            ErrorMsg("", ex)
        Finally
            ShowProgress(False)
        End Try
    End Sub

    'Retrieves the list of available Parameter Groups
    Private Async Function FillParameterGroupList() As Task(Of Boolean)

        With WebProvider

            ' The provider fills dictParameterGroups, which the combo box is then built from.
            Await .GetParameterGroups()

            cboParmGroup.Items.Clear()
            ' Index 0 is the show-all entry, which FillParameterList tests by index.
            cboParmGroup.Items.Add("(Show All Parameters)")
            For Each pair In .dictParameterGroups
                ' Items read "key: value" so that FillParameterList can get the key back by
                ' splitting on the colon.
                cboParmGroup.Items.Add(String.Format("{0}: {1}", pair.Key, pair.Value))
            Next

            ' Restores the group saved under this form's name in the application settings, or an
            ' empty string if none was saved.
            cboParmGroup.Text = GetSetting(REGAPP, Me.Name, "ParmGrp", "")

            If cboParmGroup.Text = "" Then cboParmGroup.SelectedIndex = 0

        End With
        ' Always returns True. Exceptions from the provider call propagate to the awaiting caller.
        Return True
    End Function

    'Applies the current list of parameters for the selected network, station and parameter to the list view
    Private Async Sub FillParameterList()

        Try
            If WebProvider.ProviderType = enumProviderType.NwisQW Then
                ' For NwisQW the parameter list is shown only when show-all is chosen or the group
                ' panel is hidden. Otherwise the controls are hidden and no query is made.
                Dim bVisible As Boolean = (cboParmGroup.SelectedIndex = 0 Or Not tblParameterGroup.Visible)
                lvParameters.Visible = bVisible
                txtFilterParmName.Visible = bVisible
                lblFilterParmName.Visible = bVisible
                lblNumParms.Visible = bVisible
                If Not bVisible Then Exit Sub
            End If

            With lvParameters
                Dim i As Integer
                ' With the name filter off, every parameter is forgotten. With it on, only the
                ' checked rows stay in dictParameters, keyed by the row text, so the user's picks
                ' carry into the new query.
                If Not chkFilterParmName.Checked Then
                    WebProvider.dictParameters.Clear()
                Else
                    For i = .Items.Count - 1 To 0 Step -1
                        If Not .Items(i).Checked Then
                            WebProvider.dictParameters.Remove(.Items(i).Text)
                        End If
                    Next
                End If
                .Clear()
                .AddColumns("PCode", "Parameter Name")
                .Visible = False
                .Sorting = SortOrder.Ascending
            End With

            ShowProgress(True, , , "Getting parameter list...")

            Dim bSuccess As Boolean

            With WebProvider
                ' The provider is reset with the current dates and the selected networks,
                ' stations, parameters and series, so the query reflects the current state of the
                ' form.
                .Initialize(dtStart.Value, dtEnd.Value, GetSelectedNetworkIDs, GetSelectedStations(), GetSelectedParameters, GetSelectedSeries)
                ' "(Show All Parameters)" has no colon, so Split returns the whole text as element
                ' 0.
                bSuccess = Await .GetParametersAsync(cboParmGroup.Text.Split(":"c)(0), txtFilterParmName.Text)

                If bSuccess = False Then
                    lvParameters.Visible = True
                    If .LastException IsNot Nothing Then
                        ' Progress is hidden before the message box so the warning is not covered.
                        ShowProgress(False)
                        ' HTTP 414 means the request URI was too long, which comes from putting
                        ' too many stations or parameters in the query string.
                        If .LastException.Message.Contains("414") Then
                            WarningMsg("Too many stations or parameters were selected; please try again.")
                        Else
                            Throw .LastException
                        End If

                    End If
                    Exit Sub
                End If

                lvParameters.SuspendLayout()  'for better screen performance
                lvParameters.BeginUpdate()  'this speeds up performance when adding lots of items to the list box

                For Each prm In .dictParameters.Values
                    ' Parameters whose PCode is blank are skipped, although the row key and the
                    ' first column use ParmID.
                    If prm.PCode.Trim <> "" Then lvParameters.AddRow(prm.ParmID, prm.ParmID, prm.ParmName)
                Next
                lvParameters.EndUpdate()
                lvParameters.ResumeLayout()

            End With

            'complex procedure because ValueItemCheck event doesn't fire when adding many items
            With lvParameters
                .CheckAll()
                .AutoResizeColumns()
                If .Items.Count > 0 Then .TopItem = .Items(0)
                .Visible = True
                lblNumParms.Text = $"Number of Parameters: {.Items.Count}"
                ' OK is enabled only when at least one parameter ends up checked.
                btnOK.Enabled = (.CheckedItems.Count > 0)
                .ResumeLayout(True)
            End With

            ' Refreshes the result count after the parameter set changes.
            UpdateResultCount(True)

        Catch ex As Exception
            ErrorMsg("", ex)

        Finally
            ShowProgress(False)
        End Try
    End Sub

    'Applies the current list of stations for the selected network to the list view
    Private Async Sub FillStationList()
        Try
            ' Only the WRDB provider can list stations without an area of interest.
            If WebProvider.ProviderType <> enumProviderType.WRDB Then
                If AreaOfInterest.IsEmpty Then Exit Sub
            End If

            ' Networks are locked while stations load and are unlocked in Finally, even on an
            ' early Exit Sub.
            lvNetworks.Enabled = False

            With lvStations
                Dim i As Integer
                ' Same filter rule as the parameter list: filter off clears every station, and
                ' filter on keeps only the checked rows.
                If Not chkFilterStaName.Checked Then
                    WebProvider.dictStations.Clear()
                Else
                    For i = .Items.Count - 1 To 0 Step -1
                        If Not .Items(i).Checked Then
                            WebProvider.dictStations.Remove(.Items(i).Text)
                        End If
                    Next
                End If
                .Visible = False
                .Clear()
                ' Only Ncdc stations carry date ranges, so only Ncdc gets the MinDate and MaxDate
                ' columns.
                If WebProvider.ProviderType = enumProviderType.Ncdc Then
                    .AddColumns("Station ID", "Station Name", "Agency", "MinDate", "MaxDate")

                Else
                    .AddColumns("Station ID", "Station Name", "Agency")

                End If
            End With

            'Remove agencies that don't have any stations
            Dim lstAgencies As Dictionary(Of String, clsWebProvider.clsAgency) = New Dictionary(Of String, clsWebProvider.clsAgency)(WebProvider.dictAgencies)
            ' dictAgencies is rebuilt from a copy so it is not changed while being enumerated.
            ' With the station filter off, dictStations was just cleared, so every agency is
            ' removed here.
            WebProvider.dictAgencies.Clear()
            For Each pair As KeyValuePair(Of String, clsWebProvider.clsAgency) In lstAgencies
                Dim bHasAgency As Boolean = False
                For Each pair2 As KeyValuePair(Of String, clsWebProvider.clsStation) In WebProvider.dictStations
                    If pair2.Value.AgencyCode = pair.Key Then
                        bHasAgency = True
                    End If
                Next
                If bHasAgency Then
                    WebProvider.dictAgencies.Add(pair.Key, pair.Value)
                End If
            Next

            lblNumStations.Text = ""
            txtFilterParmName.Text = ""
            ShowProgress(True, , , "Getting available stations...")
            ' Lets the progress message paint before the await starts.
            Application.DoEvents()
            lvParameters.Clear()
            lvSeries.Clear()
            With WebProvider
                .Initialize(dtStart.Value, dtEnd.Value, GetSelectedNetworkIDs, GetSelectedStations(), GetSelectedParameters, GetSelectedSeries)
                ' For WRDB, the chosen project and table are passed as well.
                .InitializeWRDB(lstWRDBProjects.Text, lstWRDBTables.Text)

                Dim bSuccess As Boolean = Await .GetStationsAsync(txtFilterStaName.Text)
                If bSuccess = False Then
                    If .LastException IsNot Nothing Then Throw .LastException
                    Exit Sub
                End If
                ' This warning is only for Cuahsi with at least one network checked. Other empty
                ' results fall through and show an empty list.
                If .dictStations.Count = 0 AndAlso .ProviderType = enumProviderType.Cuahsi AndAlso lvNetworks.CheckedItems.Count > 0 Then
                    WarningMsg($"No stations having data were found for the selected networks in the specified area of interest for the requested date range ({dtStart.Value:d} - {dtEnd.Value:d}). Enlarge your area, broaden your date range, or select a different network.")
                    Exit Sub

                End If

            End With

            ' A fill started while this one waited (a new area, network or filter) may have listed its rows already.
            lvStations.Items.Clear()
            For Each Station As clsWebProvider.clsStation In WebProvider.dictStations.Values
                Dim Stn As clsWebProvider.clsStation = Station
                If WebProvider.ProviderType = enumProviderType.Ncdc Then
                    If Station.StationID.Trim <> "" Then
                        lvStations.AddRow(Stn.StationID, Stn.StationID, Stn.StationName, Stn.AgencyName, Stn.MinDate, Stn.MaxDate)

                    End If

                ElseIf Station.StationID.Trim <> "" Then
                    lvStations.AddRow(Stn.StationID, Stn.StationID, Stn.StationName, Stn.AgencyName)
                End If
                ' Only rows actually added count toward the 10000 cap, because stations with a
                ' blank ID are skipped.
                If lvStations.Items.Count >= 10000 Then Exit For   'don't want to overload the list
            Next

            lblNumStations.Text = $"Available Stations: {WebProvider.dictStations.Count}"
            ' For example, 12500 stations gives "Available Stations: 12500 (only 10000 shown)". A
            ' total of exactly 10000 gets no note.
            If WebProvider.dictStations.Count > 10000 Then lblNumStations.Text &= $" (only {lvStations.Items.Count} shown)"

            With lvStations
                ' New stations start checked, so later parameter and series queries include all of
                ' them by default.
                .CheckAll(True)
                .AutoResizeColumns()
                .Visible = True
                .Enabled = True

            End With

            ' Stations are drawn on the map only after the list is filled.
            Await DrawStations()



            ' For Cuahsi, parameters and series follow straight from the station selection. Both
            ' calls start without being awaited.
            If WebProvider.ProviderType = enumProviderType.Cuahsi Then
                FillParameterList()

                FillSeriesList()

            End If

            UpdateResultCount(True)

        Catch ex As Exception


            ' Every failure in this method, including provider exceptions rethrown above, is shown
            ' with this server-permission message.
            ErrorMsg("Unable to connect to database server; you may not have permission to view these data.", ex)
        Finally
            lvNetworks.Enabled = True
            ' Shows the station list again even when the fill failed or exited early after hiding
            ' it.
            lvStations.Visible = True

            ShowProgress(False)
        End Try

    End Sub

#End Region


End Class
