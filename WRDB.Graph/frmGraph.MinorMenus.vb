' Adds one menu item field to the partial form class.
Partial Public Class frmGraph
    Inherits Form

#Region " Minor Menus "

    ''' <summary>
    ''' WithEvents lets methods of this class handle its events through Handles clauses.
    ''' </summary>
    Public WithEvents mnuHelpWeb As ToolStripMenuItem

#End Region

End Class
