''' <summary>
''' Style choices numbered from zero; Default reuses Mozilla's zero, so the two compare equal.
''' </summary>
Public Enum VisualStyles
    Mozilla
    XP
    Win9x
    DoubleDots
    Lines
    Explorer
    [Default] = Mozilla
End Enum
