' Rebuilds the map's grid layer for the chosen statistic. The statistic picks a result field name,
' station weights are recomputed first when the application setting asks for it, and the grid is
' then updated from that field. Afterwards the map and legend are redrawn and the layer's vertices
' invalidated.
Imports DotSpatial.Analysis
Imports DotSpatial.Controls
Imports DotSpatial.Data
Imports DotSpatial.Projections
Imports DotSpatial.Symbology
Imports wContour
Imports Microsoft.VisualBasic.ApplicationServices
Imports NetTopologySuite.Geometries
Imports WRDB.Data
Imports WRDB.Geometries
Imports WRDB.Webmap
Imports DotSpatial.Data.Forms
Imports System.Threading

Partial Public Class frmGIS
    Inherits System.Windows.Forms.Form

#Region "Private Methods: General Grid"

    ''' <summary>
    '''     Recalculate station weights if necessary and then update our Grid
    ''' </summary>
    Friend Async Function RefreshGridAsync(prog As IProgress(Of WRDB.Data.clsProgress), ct As Threading.CancellationToken) As Task(Of Boolean)
        Dim hr As New Stopwatch
        hr.Start()


        ' With no grid layer there is nothing to refresh, so False is returned before any progress
        ' is reported.
        If WRDBGridLayer Is Nothing Then Return False

        With WRDBGrid
            Dim field As String = ""

            Select Case Statistic()
                Case enumStatistic.Num
                    field = "NumResult"
                Case enumStatistic.Min
                    field = "MinResult"
                Case enumStatistic.Max
                    field = "MaxResult"
                Case enumStatistic.Mean
                    field = "AvgResult"
                Case enumStatistic.Median
                    field = "MedResult"
            End Select

            ' If the weight computation returns False, the method returns False and the grid
            ' update is skipped.
            If (WRDB.Data.modSettings.ApplicationSettings.GisRecalcWeights) Then

                'Calculate weights
                If Not Await .GridComputeStationWeightsAsync(True, prog, ct) Then Return False
            End If

            'Calculate Grid
            Await .GridUpdateAsync(field, prog, ct)

            prog.Report(New clsProgress("Refreshing map...", False))


            GISMap.Refresh()
            GISLegend.RefreshNodes()
            WRDBGridLayer.ProgressHandler = New clsMapProgressHandler()
            WRDBGridLayer.ProgressReportingEnabled = True
            WRDBGridLayer.DataSet.InvalidateVertices()
            ' A null report marks the end of this progress sequence.
            prog.Report(Nothing)
        End With

        ' Reached only when the grid layer exists and any requested weight computation succeeded.
        Return True
    End Function

#End Region


End Class
