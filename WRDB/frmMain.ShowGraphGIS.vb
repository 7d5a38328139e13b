' Opens graphs and GIS maps from the main form and reports through a Boolean whether the view was
' launched. Graph paths first await CheckSupportTablesExistAsync, and the GIS path awaits
' CheckGisData. The typed-graph and GIS paths then ask the user to confirm the current selection,
' returning False on refusal. Menu and toolbar click handlers pick a GIS output option from the
' clicked item's name and pass it to ShowGIS.
Option Strict On

Imports WRDB.Data.DataSource.DataLib
Imports System.Web
Imports ICSharpCode.SharpZipLib.Zip
Imports System.Net.Mail
Imports DotSpatial.Controls
Imports Microsoft.WindowsAPICodePack
Imports System.Timers
Imports Microsoft.Web.WebView2.Core
Imports System.Windows.Forms
Imports WRDB.Graph
Imports WRDB.Controls
Imports WRDB.Data
Imports WRDB.Reports
Imports WRDB.Download
Imports WRDB.Gis
Imports WRDB.Data.Bulletins
Imports System.Threading.Thread
Imports System.Drawing
Imports WRDB.Converters

Partial Public Class frmMain

       Inherits System.Windows.Forms.Form

#Region "Graph"
       ''' <summary>
       ''' Only the support-table check applies here; no selection confirmation is requested before
       ''' the named graph is handed to clsGraph along with this form.
       ''' </summary>
       Friend Async Function ShowGraph(ByVal GraphName As String) As Task(Of Boolean)
           If Not Await CheckSupportTablesExistAsync(Me.prog) Then Return False


           Dim grf = New clsGraph
           grf.ShowGraph(Me, GraphName)

           Return True

       End Function

	Friend Async Function ShowGraph(ByVal GraphType As enumGraphType, Optional ByVal BypassManageSeries As Boolean = False) As Task(Of Boolean)

           If Not Await CheckSupportTablesExistAsync(Me.prog) Then Return False

           If Not Await ConfirmSelectionAsync() Then Return False

           Dim graph As New Graph.clsGraph
           ' When no default template has been saved, an empty file name is passed on.
           Dim TemplateFileName = ApplicationSettings.GetKey(modSettings.enumKey.DefaultGraphTemplate, "")


           ' The graph reads from the project's full table name for the currently selected data.
           Await graph.ShowGraph(modWRDB.Project.Name, modWRDB.Project.FullTableName(clsProject.SelectedData), GraphType, BypassManageSeries, TemplateFileName)

           Return True

       End Function


#End Region


#Region "GIS"
	Private Async Sub mnuGIS_Clicked(sender As Object, e As EventArgs) Handles mnuGISPnts.Click, mnuGISGrid.Click, mnuGISBoth.Click

		' A sender whose name matches none of the three items does nothing.
		Select Case CType(sender, ToolStripItem).Name
			Case mnuGISPnts.Name : Await ShowGIS(clsApplicationSettings.enumGisOutputOption.Pnts)
			Case mnuGISGrid.Name : Await ShowGIS(clsApplicationSettings.enumGisOutputOption.Grid)
			Case mnuGISBoth.Name : Await ShowGIS(clsApplicationSettings.enumGisOutputOption.Both)
		End Select

	End Sub

	Friend Async Function ShowGIS(ByVal GISOutputOption As clsApplicationSettings.enumGisOutputOption) As Task(Of Boolean)

           Await CheckGisData(Me.prog)
           If Not Await ConfirmSelectionAsync() Then Return False

           ' The basemap is GisBasemapOutput, or GISBasemap when that value is null.
           Dim GISForm As New frmGIS(modWRDB.Project, modWRDB.ActiveTableName, clsProject.SelectedData, frmGIS.enumMode.KRIGFIT, modWRDB.MainWRDB.WRDBStationTypes, CStr(modCommon.TestNull(modWRDB.Project.GisBasemapOutput, modWRDB.Project.GISBasemap)), GISOutputOption)

           ' Shell is set before ShowEx, so the main form holds the GIS form while it is shown.
           Me.Shell = GISForm

           GISForm.ShowEx(Nothing)

           Return True

       End Function

#End Region


       Private Async Sub tbGIS_DropDownItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles tbGIS.DropDownItemClicked

           Select Case (e.ClickedItem.Name)
               Case tbGISPnts.Name : Await Me.ShowGIS(clsApplicationSettings.enumGisOutputOption.Pnts)
               Case tbGISGrid.Name : Await Me.ShowGIS(clsApplicationSettings.enumGisOutputOption.Grid)
               Case tbGISBoth.Name : Await Me.ShowGIS(clsApplicationSettings.enumGisOutputOption.Both)
           End Select

           ' This runs whatever ShowGIS returned. It makes the toolbar button show the last choice
           ' and saves that item's name under WRDB6/General, keyed by the button's name.
           Me.tbGIS.Image = e.ClickedItem.Image
           Me.tbGIS.ToolTipText = e.ClickedItem.ToolTipText
           Me.tbGIS_LastClicked = e.ClickedItem
           SaveSetting("WRDB6", "General", Me.tbGIS.Name, Me.tbGIS_LastClicked.Name)

       End Sub


   End Class
