' Opens the GIS form in display mode for the active table and selected data, once GIS data has
' been checked.
Imports WRDB.Data
Imports WRDB.Download
Imports WRDB.Gis

Partial Public Class frmMain

    Inherits System.Windows.Forms.Form

#Region "GIS Menu"

    Private Async Sub mnuGISStations_Click(sender As Object, e As EventArgs) Handles mnuGISStations.Click
        ' Awaited first, so the form is created only after this check finishes.
        Await CheckGisData(prog)
        Extensions_Forms.ShowEx(New frmGIS(Project, ActiveTableName, clsProject.SelectedData, frmGIS.enumMode.Display, MainWRDB.WRDBStationTypes, TestNull(Project.GisBasemapStations, Project.GISBasemap), clsApplicationSettings.enumGisOutputOption.Pnts), Me)
    End Sub

#End Region

End Class
