''' <summary>
''' Four splitter states with implicit values: Collapsed is zero, then Expanding, Expanded and
''' Collapsing are one to three.
''' </summary>
Public Enum SplitterState
    Collapsed = 0
    Expanding
    Expanded
    Collapsing
End Enum
