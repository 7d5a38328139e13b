' Supplies DotSpatial's header-control role through MEF by exporting this class as IHeaderControl.
' The container fills the private Shell property from the "Shell" export during composition, and
' items and root tabs are addressed by string key.
Imports System.ComponentModel.Composition
Imports DotSpatial.Controls
Imports DotSpatial.Controls.Header

<ExportAttribute(GetType(IHeaderControl))>
Public Class GISHeaderControl
    Implements IHeaderControl

    Public Event RootItemSelected(sender As Object, e As RootItemEventArgs) Implements IHeaderControl.RootItemSelected

    <ImportAttribute("Shell", GetType(System.Windows.Forms.ContainerControl))>
    Private Property Shell As System.Windows.Forms.ContainerControl


    ''' <summary>
    ''' This is private and bound through Implements, so it is reachable only through an
    ''' IHeaderControl reference, where it returns Nothing.
    ''' </summary>
    Private Function IHeaderControlAdd(item As HeaderItem) As Object Implements IHeaderControl.Add
        Return Nothing
    End Function

    Public Sub Remove(key As String) Implements IHeaderControl.Remove

    End Sub

    Public Sub RemoveAll() Implements IHeaderControl.RemoveAll

    End Sub

    Public Sub SelectRoot(key As String) Implements IHeaderControl.SelectRoot

    End Sub
End Class
