' Holds the shared state of the graph form's partial class: preset lookup tables for ranges and
' time windows, cancellation and modified flags, page bounds, the print document, an animation
' timer and a progress reporter. It also supplies the constructor, which builds the designer
' controls, and the disposal of the designer's component container.
Imports System.ComponentModel
Imports System.Diagnostics
Imports WRDB.Controls.clsAxis
Imports WRDB.Data
Imports WRDB.Graph.clsGraph
Imports XabeFF = Xabe.FFmpeg

Partial Public Class frmGraph
  Inherits System.Windows.Forms.Form

  Dim RMRange() As Double = New Double() {0.1, 0.5, 1, 2, 5, 10, 25, 50, 75, 100, 150, 250, 500}
  ''' <summary>
  ''' A month is counted as 30 and a year as 365, so 6 * 30 is 180 and 2 * 365 is 730.
  ''' </summary>
  Dim TimeRange() As Double = New Double() {2 / 12, 1 / 2, 1 / 1, 3 / 1, 7 / 1, 2 * 7 / 1, 1 * 30 / 1, 2 * 30 / 1, 3 * 30 / 1, 6 * 30 / 1, 1 * 365 / 1, 2 * 365 / 1, 3 * 365 / 1, 5 * 365 / 1, 10 * 365 / 1, 20 * 365 / 1, 30 * 365 / 1, 40 * 365 / 1, 50 * 365 / 1, 75 * 365 / 1, 100 * 365 / 1}
  ''' <summary>
  ''' Entries are minutes per the comments, with 1440 per day. Zero appears both first and last, so
  ''' a value of 0 alone cannot tell "All data" from "Custom Time"; only the index can.
  ''' </summary>
  Dim TimeWindow() As Double = New Double() {
                                  0,  'All data
                                  1, '1 minute
                                  5, '5 minutes
                                  15, '15 minutes
                                  30, '30 minutes
                                  60, '1 hour
                                  2 * 60, '2 hours
                                  6 * 60, '6 hours
                                  12 * 60, '12 hours
                                  1440, '1 day
                                  3 * 1440, '3 days
                                  7 * 1440, '1 week
                                  2 * 7 * 1440, '2 weeks
                                  1 * 30 * 1440, '1 month
                                  3 * 30 * 1440, '3 months
                                  6 * 30 * 1440, '6 months
                                  1 * 365 * 1440, '1 year
                                  52000000,
                                  0 'Custom Time
                                }
  Dim _IsBuildCancelled As Boolean = False
  Dim _IsLoadCancelled As Boolean = False
  Friend _IsModified As Boolean = False
  Friend _OpenTables As New List(Of clsTable)

  Friend ActiveLayoutName As String = "Default"
  Private WithEvents AnimTimer As New Timer
  Friend Cancellation As New clsCancellation
  Friend CurrentPageNum As Integer = 0
  Friend MinPageNum As Integer = 0
  Friend MaxPageNum As Integer = 0
  Friend WithEvents PrintDoc As New Printing.PrintDocument
  ''' <summary>
  ''' Progress(Of T) captures the synchronization context when the form is constructed, so
  ''' WriteProgress runs on the UI thread when the form is created there.
  ''' </summary>
  Friend prog As New Progress(Of clsProgress)(Sub(p) WriteProgress(p))
  Dim AlreadyWarned As Boolean = False
  ''' <summary>
  ''' ToString(2) keeps only major and minor, e.g. "3.1".
  ''' </summary>
  Public FormCaption = "WRDB Graph " & My.Application.Info.Version.ToString(2)
  Dim FormIsLoaded As Boolean = False
  Public LoadFile = ""
  Dim LoadingSettings As Boolean = False
  Public LoadLast As Boolean = False
  Dim mnuFileImageAlreadyWarned = False

  Public Sub New()
    InitializeComponent()
  End Sub

  <System.Diagnostics.DebuggerNonUserCode()>
  Protected Overrides Sub Dispose(ByVal disposing As Boolean)
    ' Finally makes sure the base Dispose runs even if disposing the components throws.
    Try
      If disposing AndAlso components IsNot Nothing Then
        components.Dispose()
      End If
    Finally
      MyBase.Dispose(disposing)
    End Try
  End Sub

End Class
