' Downloads results through the web provider, removes duplicate records and then hands off to
' GetMappedResults. It also draws one map marker for each row of the station list, giving each
' agency a colour and a letter. Markers are re-added in station-list order, so marker k matches
' station row k, and the map click handler relies on that to toggle rows before redrawing. Option
' Compare Text makes the string comparisons here case-insensitive.
Option Compare Text
Imports GMap.NET
Imports GMap.NET.MapProviders
Imports GMap.NET.WindowsForms
Imports GMap.NET.WindowsForms.Markers
Imports Microsoft.VisualBasic.FileIO
Imports ZedGraph
Imports WRDB.Controls
Imports WRDB.Data
Imports WRDB.Service

Partial Public Class frmDownload
    Inherits Form

    Private Async Function GetResults() As Task(Of Boolean)

        Try

            ShowProgress(True, -1, -1, "Retrieving data...")

            Dim p = WebProvider

            ' The provider gets the date range and all current selections before the asynchronous
            ' fetch fills lstData.
            p.Initialize(dtStart.Value, dtEnd.Value, GetSelectedNetworkIDs(), GetSelectedStations(), GetSelectedParameters(), GetSelectedSeries())

            If Not (Await p.GetResults()) Then
                ' On failure, a stored exception is rethrown so the Catch block reports it;
                ' otherwise a zero count gets a warning.
                If WebProvider.LastException IsNot Nothing Then Throw WebProvider.LastException
                If p.DataCount = 0 Then
                    WarningMsg("No records were downloaded; reselect and try again.", "", Nothing, False, "WRDB Warning")
                End If
                Return False
            End If

            ' Each row i is compared with every earlier row and set to Nothing when station,
            ' parameter, time, code and result all match. Rows below i are not cleared by this
            ' pass, so the first row of each group survives: with rows 0 and 2 identical, row 2 is
            ' blanked when i is 2 and row 0 stays.
            For i As Integer = (p.lstData.Count - 1) To 1 Step -1
                For j As Integer = 0 To i - 1
                    If p.lstData(i) IsNot Nothing Then
                        If p.lstData(i).StationID = p.lstData(j).StationID _
                                AndAlso p.lstData(i).PCode = p.lstData(j).PCode _
                                AndAlso p.lstData(i).DateTime = p.lstData(j).DateTime _
                                AndAlso p.lstData(i).RCode = p.lstData(j).RCode _
                                AndAlso p.lstData(i).Result = p.lstData(j).Result Then
                            p.lstData(i) = Nothing
                        End If
                    End If
                Next
                ShowProgress(True, i, p.lstData.Count - 1, "Deleting duplicates...")
            Next

            ' Walking backwards lets RemoveAt drop the blanked rows without shifting indexes still
            ' to be visited.
            For i As Integer = (p.lstData.Count - 1) To 0 Step -1
                If p.lstData(i) Is Nothing Then
                    p.lstData.RemoveAt(i)
                End If
                ShowProgress(True, i, p.lstData.Count - 1, "Deleting duplicates...")
            Next

            If p.LastException IsNot Nothing Then Throw p.LastException

            lblDataCount.Text = CStr(p.lstData.Count)

            p = Nothing

            ShowProgress(False, -1, -1, "")

            Return GetMappedResults()

        Catch ex As Exception
            frmError.ErrorMsg("", ex, Nothing)
            Return False
        Finally
            ' This runs on both success and failure: for a Storet provider the parameter list is
            ' emptied, the second tab is selected and OK is disabled.
            If WebProvider.ProviderType = clsWebProvider.enumProviderType.Storet Then
                lvParameters.Items.Clear()
                tabSelect.SelectedIndex = 1
                btnOK.Enabled = False
            End If
            ShowProgress(False, -1, -1, "")
        End Try

    End Function

    Private Async Function DrawStations() As Task
        Try
            Dim i As Integer = 0
            Dim Letters As New List(Of String)
            ' Colours cycle through lstColors by agency position. The letter is the initial of the
            ' first word of the name that is not already used. With no name, the code's initial is
            ' taken without that check; otherwise it stays Z. For "River Authority" then "Regional
            ' Agency", the second agency gets A because R is taken.
            For Each Agency In WebProvider.dictAgencies

                Dim NewLetter As Char = "Z"c

                Agency.Value.Color = lstColors(i Mod lstColors.Length)

                If String.IsNullOrEmpty(Agency.Value.AgencyName) Then
                    If Not String.IsNullOrEmpty(Agency.Value.AgencyCode) Then
                        NewLetter = Agency.Value.AgencyCode.ToUpper.Substring(0, 1)
                    End If
                Else
                    Dim Words() As String = Agency.Value.AgencyName.Split(" ")
                    For Each Word In Words
                        If Not String.IsNullOrEmpty(Word) Then
                            Dim Trial As String = Word.ToUpper.Substring(0, 1)
                            If Not Letters.Contains(Trial) Then
                                NewLetter = CChar(Trial)
                                Exit For
                            End If
                        End If
                    Next
                End If
                ' Any initial outside A to Z, such as a digit, becomes A.
                If NewLetter < "A" Or NewLetter > "Z" Then
                    NewLetter = "A"c
                End If
                If Not Letters.Contains(NewLetter) Then
                    Letters.Add(NewLetter)
                End If
                Agency.Value.Letter = NewLetter
                i += 1
            Next
            'Clear MapImageList before loading new
            MapImageList.Images.Clear()

            If lyrStations IsNot Nothing Then lyrStations.Markers.Clear()

            ' Each extreme starts at the opposite limit, so MaxLat and MaxLon end as the smallest
            ' coordinates seen and MinLat and MinLon as the largest.
            Dim MaxLat As Double = Double.MaxValue
            Dim MinLat As Double = Double.MinValue
            Dim MaxLon As Double = Double.MaxValue
            Dim MinLon As Double = Double.MinValue
            'Add station markers to map
            For k As Integer = 0 To lvStations.Items.Count - 1
                Dim ST = GetStation(k)

                ' Unchecked stations get the empty marker. Checked ones use their agency's
                ' colour-and-letter resource, and the first such image for each agency code is
                ' cached in MapImageList.
                Dim ImageName As String = "empty_Marker"
                If lvStations.Items(k).Checked Then
                    If WebProvider.dictAgencies.ContainsKey(ST.AgencyCode) Then
                        ImageName = $"{WebProvider.dictAgencies(ST.AgencyCode).Color}_Marker{WebProvider.dictAgencies(ST.AgencyCode).Letter}"
                    End If
                    'If MapImageList does not contain marker, add Image to imagelist
                    If Not MapImageList.Images.ContainsKey(ST.AgencyCode) Then
                        Dim NewMark As Image = CType(My.Resources.ResourceManager.GetObject(ImageName), Image)
                        If NewMark IsNot Nothing Then MapImageList.Images.Add(ST.AgencyCode, NewMark)
                    End If
                End If

                lyrStations.Markers.Add(New GMapMarkerStation(New PointLatLng(CDbl(Val(ST.Latitude)), CDbl(Val(ST.Longitude))), 0.75F, ST.StationID + vbNewLine + ST.StationName, ImageName))
                lyrStations.Markers(k).ToolTipMode = CType(IIf(chkTooltips.Checked, MarkerTooltipMode.OnMouseOver, MarkerTooltipMode.Never), MarkerTooltipMode)

                If ST.Latitude <> "" Then
                    MaxLat = Math.Min(MaxLat, CDbl(Val(ST.Latitude)))
                    MinLat = Math.Max(MinLat, CDbl(Val(ST.Latitude)))
                End If

                If ST.Longitude <> "" Then
                    MaxLon = Math.Min(MaxLon, CDbl(Val(ST.Longitude)))
                    MinLon = Math.Max(MinLon, CDbl(Val(ST.Longitude)))
                End If
            Next

            ' Only for a WRDB provider with no area of interest, the bounding box becomes the
            ' area, with the smallest longitude and latitude as its origin. The map then zooms to
            ' it, using the largest latitude as the top edge.
            If AreaOfInterest.IsEmpty And WebProvider.ProviderType = clsWebProvider.enumProviderType.WRDB Then

                Await WebProvider.SetAreaOfInterest(New RectangleF(CSng(MaxLon), CSng(MaxLat), CSng(MinLon - MaxLon), CSng(MinLat - MaxLat)))

                Map.SetZoomToFitRect(New RectLatLng(MinLat, MaxLon, MinLon - MaxLon, MinLat - MaxLat))

            End If

            lvNetworks.SmallImageList = MapImageList

            For k As Integer = 0 To lvNetworks.Items.Count - 1
                With lvNetworks.Items(k)
                    ' Each network row shows the cached image whose key equals its Tag.
                    .ImageKey = CStr(.Tag)
                End With
            Next

            lvNetworks.AutoResizeColumns()

        Catch ex As Exception
            frmError.ErrorMsg("", ex, Nothing)
        End Try
    End Function

    Private Async Sub Map_MouseClick(sender As Object, e As MouseEventArgs) Handles Map.MouseClick

        ' Each marker under the cursor toggles the station row at its own index. The redraw then
        ' refreshes the marker images, and a Cuahsi provider also rebuilds its parameter list.
        If Map.IsMouseOverMarker Then
            For k As Integer = 0 To lyrStations.Markers.Count - 1
                If lyrStations.Markers(k).IsMouseOver Then
                    lvStations.Items(k).Checked = Not lvStations.Items(k).Checked
                End If
            Next

            Await DrawStations()

            If WebProvider.ProviderType = clsWebProvider.enumProviderType.Cuahsi Then FillParameterList()

            UpdateResultCount(True)
            ShowProgress(False, -1, -1, "")
        End If

    End Sub

End Class
