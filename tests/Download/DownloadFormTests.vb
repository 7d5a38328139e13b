Imports System.Globalization
Imports System.IO
Imports System.Reflection
Imports System.Threading
Imports GMap.NET
Imports WRDB.Download
Imports Xunit

''' <summary>
''' The download window as a user drives it, against the web-services stand-in: choose a source and dates, drag an
''' area on the map, pick a network, stations and parameters, press Download.
''' </summary>
<Collection("WebServices")>
Public Class DownloadFormTests

    Public Sub New(fx As WebServicesFixture)
    End Sub

    Private Shared Sub RunSta(act As Action)
        Dim err As Exception = Nothing
        Dim t As New Thread(Sub()
                                Try
                                    Thread.CurrentThread.CurrentCulture = CultureInfo.InvariantCulture
                                    act()
                                Catch ex As Exception
                                    err = ex
                                End Try
                            End Sub)
        t.SetApartmentState(ApartmentState.STA)
        t.Start()
        t.Join()
        If err IsNot Nothing Then Throw New Exception(err.Message, err)
    End Sub

    ''' <summary>
    ''' Runs the form's await continuations on the test's UI thread. Mono's WinForms context marshals through one
    ''' control made on the first thread that used it, which may be another test's finished thread.
    ''' </summary>
    Private Class UIThreadContext
        Inherits SynchronizationContext
        Public ReadOnly Queue As New Concurrent.ConcurrentQueue(Of Tuple(Of SendOrPostCallback, Object))
        Public Overrides Sub Post(d As SendOrPostCallback, state As Object)
            Queue.Enqueue(Tuple.Create(d, state))
        End Sub
        Public Sub RunPending()
            Dim item As Tuple(Of SendOrPostCallback, Object) = Nothing
            Do While Queue.TryDequeue(item)
                item.Item1.Invoke(item.Item2)
            Loop
        End Sub
    End Class

    Private Shared Sub WaitUntil(cond As Func(Of Boolean), what As String, Optional Dialogs As List(Of String) = Nothing, Optional State As Func(Of String) = Nothing)
        Dim sw = Stopwatch.StartNew
        Do Until cond()
            If sw.Elapsed.TotalSeconds > 30 Then Throw New TimeoutException(what & If(Dialogs Is Nothing, "", " " & String.Join(" / ", Dialogs)) & If(State Is Nothing, "", " " & State()))
            Application.DoEvents()
            TryCast(SynchronizationContext.Current, UIThreadContext)?.RunPending()
            Thread.Sleep(20)
        Loop
    End Sub

    ''' <summary>A Friend control of the form (the designer's WithEvents properties).</summary>
    Private Shared Function Ctl(Of T)(frm As Form, Name As String) As T
        Return CType(frm.GetType.GetProperty(Name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).GetValue(frm), T)
    End Function

    Private Shared Sub Mouse(map As Control, Method As String, p As Point, Optional Button As MouseButtons = MouseButtons.Left)
        map.GetType.GetMethod(Method, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(map, {New MouseEventArgs(Button, 1, p.X, p.Y, 0)})
    End Sub

    ' Waits for WRDB.Data's GetControlValue to stop adding a blank item to an empty ListBox (it reads a "_Items" list
    ' SetControlValue never writes for one): the blank project is then selected and opening it throws.
    <Fact>
    Public Sub DownloadWindow_WritesTheFilesTheMainWindowReads()
        Dim TempPath = Path.Combine(Path.GetTempPath, "WRDBDl" & Guid.NewGuid.ToString("N"))
        ' An empty workspace: no WRDB projects to list (and open) on the WRDB tab.
        Directory.CreateDirectory(Path.Combine(TempPath, "Workspace"))
        WRDB.Data.ApplicationSettings.SetTempWorkspacePath(Path.Combine(TempPath, "Workspace"))
        Dim Dialogs As New List(Of String), DialogTexts As New List(Of String)
        Try
            RunSta(Sub()
                       Using frm As New frmDownload(Nothing, TempPath)
                           SynchronizationContext.SetSynchronizationContext(New UIThreadContext)
                           frm.Show()
                           ' Any dialog (the stand-alone Save As) is answered Cancel; its title is noted.
                           Dim tmr As New Windows.Forms.Timer With {.Interval = 200}
                           AddHandler tmr.Tick, Sub()
                                                    For Each f As Form In Application.OpenForms.Cast(Of Form).ToList
                                                        If f IsNot frm AndAlso f.Modal Then Dialogs.Add(f.Text) : DialogTexts.Add(String.Join(" ", f.Controls.Find("txtErrorMsg", True).Select(Function(c) c.Text))) : f.DialogResult = DialogResult.Cancel
                                                    Next
                                                End Sub
                           tmr.Start()
                           Assert.Equal(11, frm.lstDataSource.Items.Count)
                           frm.lstDataSource.SelectedIndex = clsWebProvider.enumProviderType.WQP
                           frm.dtStart.Value = #1/1/2020#
                           frm.dtEnd.Value = #12/31/2020#
                           WaitUntil(Function() Ctl(Of Label)(frm, "lblDataSource").Text.StartsWith("The Water Quality Portal"), "data source", DialogTexts, Function() Ctl(Of Label)(frm, "lblDataSource").Text & "|" & frm.lstDataSource.SelectedIndex)

                           Dim map = Ctl(Of GMap.NET.WindowsForms.GMapControl)(frm, "Map")
                           map.Zoom = 9
                           map.Position = New PointLatLng(33.75, -84.4)
                           Ctl(Of Button)(frm, "btnSetAOI").PerformClick()
                           Mouse(map, "OnMouseDown", map.FromLatLngToLocal(New PointLatLng(33.9, -84.6)))
                           Mouse(map, "OnMouseMove", map.FromLatLngToLocal(New PointLatLng(33.6, -84.2)))
                           Mouse(map, "OnMouseUp", map.FromLatLngToLocal(New PointLatLng(33.6, -84.2)))

                           Dim lvNetworks = Ctl(Of ListView)(frm, "lvNetworks")
                           WaitUntil(Function() lvNetworks.Items.Count = 2 AndAlso lvNetworks.Visible, "networks")
                           lvNetworks.Items.Cast(Of ListViewItem).First(Function(i) i.Text = "STORET").Checked = True
                           WaitUntil(Function() frm.lvStations.Items.Count = 2, "stations")
                           Assert.Equal(2, map.Overlays(1).Markers.Count)

                           Dim tabs = Ctl(Of TabControl)(frm, "tabSelect")
                           tabs.SelectedTab = Ctl(Of TabPage)(frm, "TabPageParameters")
                           WaitUntil(Function() frm.lvParameters.Items.Count = 3 AndAlso frm.lvParameters.Visible, "parameters")
                           Dim btnOK = Ctl(Of Button)(frm, "btnOK")
                           WaitUntil(Function() btnOK.Enabled, "Download enabled")
                           btnOK.PerformClick()
                           WaitUntil(Function() frm.lvStations.Items.Count = 0 AndAlso Dialogs.Count > 0, "download")
                           tmr.Stop()
                           Assert.Equal(2, frm.StationCount)
                           Assert.Equal(4, frm.DataCount)
                       End Using
                   End Sub)

            Assert.Equal({"Save Downloaded Data"}, Dialogs.ToArray)
            Dim Data = File.ReadAllLines(Path.Combine(TempPath, "Data.txt"))
            Assert.Equal("Station_ID" & vbTab & "Date_Time" & vbTab & "PCode" & vbTab & "Depth_M" & vbTab & "CCode" & vbTab & "SCode" & vbTab & "LCode" & vbTab & "RCode" & vbTab & "Result", Data(0))
            ' PCodes are written upper-cased, as the project's IDs are.
            Assert.Equal({"21GAEPD-1001|03/04/2020 10:30:00|TEMPERATURE, WATER; DEG C|14.2", "21GAEPD-1001|03/04/2020 10:30:00|PHOSPHORUS; TOTAL; MG/L|0.12",
                          "21GAEPD-1001|06/10/2020 09:15:00|PHOSPHORUS; TOTAL|<", "21GAEPD-1002|05/05/2020 11:00:00|DISSOLVED OXYGEN (DO); DISSOLVED; MG/L|7.9"},
                         Data.Skip(1).Select(Function(l) l.Split(vbTab)).Select(Function(v) $"{v(0)}|{v(1)}|{v(2)}|{v(7)}{v(8)}").OrderBy(Function(s) s.Split("|"c)(0)).ToArray)
            Assert.Equal({"21GAEPD-1001", "21GAEPD-1002"}, File.ReadAllLines(Path.Combine(TempPath, "Stations.txt")).Skip(1).Select(Function(l) l.Split(vbTab)(0)).OrderBy(Function(s) s).ToArray)
            Assert.Equal({"21GAEPD" & vbTab & "Georgia EPD"}, File.ReadAllLines(Path.Combine(TempPath, "Agencies.txt")).Skip(1).ToArray)
            Assert.Equal(5, File.ReadAllLines(Path.Combine(TempPath, "PCodes.txt")).Length)
            Assert.Equal("Field_Name" & vbTab & "Valid_Value", File.ReadAllLines(Path.Combine(TempPath, "Validation.txt"))(0))
        Finally
            WRDB.Data.ApplicationSettings.SetTempWorkspacePath(Nothing)
            Directory.Delete(TempPath, True)
        End Try
    End Sub

End Class
