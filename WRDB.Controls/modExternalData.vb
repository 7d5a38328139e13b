''' <summary>
''' Holds one string constant, visible only inside this assembly because it is Friend.
''' </summary>
Module modExternalData
    Friend Const REGAPP As String = "EXTDATA"
End Module
