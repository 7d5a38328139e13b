' Supplies DotSpatial's docking-manager role through MEF. A composition container can satisfy an
' import of IDockManager with an instance of this class. During that composition, the container
' also fills the private Shell property from the part exported under the contract name "Shell".
' The panel methods are keyed by string and keep the interface's signatures, so callers work
' against IDockManager alone.
Imports System.ComponentModel.Composition
Imports DotSpatial.Controls
Imports DotSpatial.Controls.Docking

''' <summary>
''' Exporting under the interface type lets consumers import IDockManager without referencing this
''' class by name.
''' </summary>
<ExportAttribute(GetType(IDockManager))>
Public Class GISDockManager
    Implements IDockManager


    Public Event ActivePanelChanged(sender As Object, e As DockablePanelEventArgs) Implements IDockManager.ActivePanelChanged
    Public Event PanelAdded(sender As Object, e As DockablePanelEventArgs) Implements IDockManager.PanelAdded
    Public Event PanelClosed(sender As Object, e As DockablePanelEventArgs) Implements IDockManager.PanelClosed
    Public Event PanelHidden(sender As Object, e As DockablePanelEventArgs) Implements IDockManager.PanelHidden
    Public Event PanelRemoved(sender As Object, e As DockablePanelEventArgs) Implements IDockManager.PanelRemoved

    ''' <summary>
    ''' MEF can set a private property. The contract name "Shell" and the type ContainerControl must
    ''' match the exporting part for the container to fill it.
    ''' </summary>
    <ImportAttribute("Shell", GetType(System.Windows.Forms.ContainerControl))>
    Private Property Shell As System.Windows.Forms.ContainerControl

    Public Sub Add(panel As DockablePanel) Implements IDockManager.Add

    End Sub

    Public Sub HidePanel(key As String) Implements IDockManager.HidePanel

    End Sub

    Public Sub Remove(key As String) Implements IDockManager.Remove

    End Sub

    Public Sub ResetLayout() Implements IDockManager.ResetLayout

    End Sub

    Public Sub SelectPanel(key As String) Implements IDockManager.SelectPanel

    End Sub

    Public Sub ShowPanel(key As String) Implements IDockManager.ShowPanel

    End Sub

End Class
