''' <summary>
''' Defines a custom layout for a multi-pane graph.  Supports up to MaxRows rows and MaxCols columns of graphs.
''' Named to allow different layouts to be retrieved by key (for kaleidoscope-type graphs for example).
''' </summary>
Public Class clsLayout
    Friend Const MaxRows As Integer = 3
    Friend Const MaxCols As Integer = 2
    Friend Property Name As String
    'Properties of the layout
    Friend Property NumRows As Integer = MaxRows
    Friend Property NumCols As Integer = MaxCols
    'If True, the layout is ignored.  Instead, the numbers of rows & columns 
    'is set by the number of graphs to be plotted.
    Friend Property AutoAssign As Boolean = False
    'If True, draw the pages with landscape orientation
    Friend Property Landscape As Boolean = False
    'Margin specification
    Friend Property Margins As Printing.Margins
    'the amount between rows/columns, as a fraction of the width/height of the pane
    Friend Property RowColMargin As Double = 0.1
    Friend Property DrawBorders As Boolean = True
    'Pane contents: Each page has its own pane contents.
    Friend Property PageContents As New List(Of clsPaneContents)

    Sub New(Name As String)
        Me.Name = Name
        ' A new layout always starts with one page, all panes "None".
        PageContents.Add(New clsPaneContents())
        ' Margins are in hundredths of an inch: half an inch per side.
        Margins = New Printing.Margins(50, 50, 50, 50)
    End Sub
End Class

''' <summary>
''' Each page's panes sit in a fixed 2 x 3 array, so raising MaxRows or MaxCols means enlarging it
''' too.
''' </summary>
Public Class clsPaneContents
    'Tells what type of graph goes in the pane: Input Data, Input Fit, Output Data, Output Fit, or None
    'There is one clsPaneContents per page.
    Private ReadOnly arPaneContents(1, 2) As String

    Public Sub New()
        Dim i, j As Integer
        For j = 0 To 2
            For i = 0 To 1
                arPaneContents(i, j) = "None"
            Next
        Next
    End Sub

    ''' <summary>
    ''' Column comes first, then row: columns 0 to 1 and rows 0 to 2, matching MaxCols and MaxRows;
    ''' other indexes throw IndexOutOfRangeException.
    ''' </summary>
    Default Public Property Item(ColumnIndex As Integer, RowIndex As Integer) As String
        Get
            Return arPaneContents(ColumnIndex, RowIndex)
        End Get
        Set(value As String)
            arPaneContents(ColumnIndex, RowIndex) = value
        End Set
    End Property
End Class
