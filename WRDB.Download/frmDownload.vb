' Designer-generated half of the download form: a Dispose override that releases the component
' container, plus labels and private fields holding map overlays, two map points, a date range,
' lookup dictionaries and running counts.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDownload
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Components are released only on an explicit dispose (disposing True), since managed
            ' objects must not be touched during finalization; the Nothing check covers a form
            ' with no designer components.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Sits in Finally so the base form is always disposed, even if releasing the
            ' components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lblSetAOI As Label
    Friend WithEvents Label16 As Label

    Private LastItemClicked As ListViewItem
    Private SuspendCheckEvent As Boolean
    Private _TempPath As String

    Private AOIButtonClicked As Boolean
    Private LatLonPt1 As GMap.NET.PointLatLng
    Private LatLonPt2 As GMap.NET.PointLatLng
    Private lyrRect As GMap.NET.WindowsForms.GMapOverlay
    Private lyrStations As GMap.NET.WindowsForms.GMapOverlay
    Private RectActive As Boolean

    Private Const REGAPP As String = "WRDB6"

    Private AreaOfInterest As RectangleF

    Private InfoText As Object
    Private lstColors() As String

    Private MapImageList As ImageList

    Private MinDate As Date
    Private MaxDate As Date

    Private _dictFIPS As Dictionary(Of String, String)
    Private _dictPCodeLookup As Dictionary(Of String, String)

    Private _Project As Data.clsProject
    Private Cancelled As Boolean
    Private _DataCount As Integer
    Private _JournalDescription As Object
    Private _PCodeCount As Integer
    Private _StationCount As Integer

End Class
