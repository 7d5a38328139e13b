' Supplies DotSpatial's status-control role through MEF by exporting this class as IStatusControl,
' with Shell filled from the "Shell" export during composition.
Imports System.ComponentModel.Composition
Imports DotSpatial.Controls
Imports DotSpatial.Controls.Header
Imports DotSpatial.Data

<ExportAttribute(GetType(IStatusControl))>
Public Class GISStatusControl
    Implements IStatusControl

    <ImportAttribute("Shell", GetType(System.Windows.Forms.ContainerControl))>
    Private Property Shell As System.Windows.Forms.ContainerControl

    Public Sub Add(panel As StatusPanel) Implements IStatusControl.Add

    End Sub

    ''' <summary>
    ''' Progress and Reset belong to IProgressHandler, which IStatusControl includes.
    ''' </summary>
    Public Sub Progress(percent As Integer, message As String) Implements IProgressHandler.Progress

    End Sub

    Public Sub Remove(panel As StatusPanel) Implements IStatusControl.Remove

    End Sub

    ''' <summary>
    ''' Because it is private, callers reach Reset only through an IProgressHandler or
    ''' IStatusControl reference.
    ''' </summary>
    Private Sub Reset() Implements IProgressHandler.Reset

    End Sub

End Class
