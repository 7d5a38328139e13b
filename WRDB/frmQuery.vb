Imports WRDB.Data

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmQuery
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Both checks are needed: components is only released on an explicit Dispose, not from the
        ' finalizer, and it stays Nothing when no control needed a container.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Runs even when disposing is False, so the base form always releases its own window
        ' resources.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' These are WithEvents fields, so Handles clauses bind to these exact names; renaming a field
    ''' without its handlers breaks the event wiring.
    ''' </summary>
    Friend WithEvents Label1 As Label
    Friend WithEvents txtStationID As TextBox
    Friend WithEvents txtDateTime As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents txtCCode As TextBox
    Friend WithEvents btnClose As Button
    Friend WithEvents btnExecute As Button
    Friend WithEvents btnShowSQL As Button
    Friend WithEvents btnSelectAll As Button

    Friend WithEvents btnStationID As Button
    Friend WithEvents btnDateTime As Button
    Friend WithEvents btnPCode As Button
    Friend WithEvents btnCCode As Button
    Friend WithEvents btnResult As Button
    Friend WithEvents lblPQual As Label
    Friend WithEvents txtPQual As TextBox
    Friend WithEvents btnPQual As Button
    Friend WithEvents tblRowLimit As TableLayoutPanel
    Friend WithEvents chkRowLimit As CheckBox
    Friend WithEvents txtRowLimit As TextBox
    Friend WithEvents chkMore As CheckBox

    ''' <summary>
    ''' Created with each form instance, so every query form has its own cancellation object.
    ''' </summary>
    Private Cancellation As New clsCancellation
    ''' <summary>
    ''' Starts as Nothing; any reader must allow for no control having been recorded yet.
    ''' </summary>
    Private LastFocused As Control = Nothing
    ''' <summary>
    ''' Has no initializer, so it reads as Nothing until assigned.
    ''' </summary>
    Friend MyFullTableName As String
    ''' <summary>
    ''' Starts as Nothing; code reporting progress through it must check for Nothing first.
    ''' </summary>
    Private Prog As IProgress(Of clsProgress) = Nothing

#Disable Warning CA1822 ' Mark members as static
    ''' <summary>
    ''' InitializeComponent must run first because it creates every WithEvents control; code placed
    ''' before it would find them all Nothing.
    ''' </summary>
    Public Sub New()
#Enable Warning CA1822 ' Mark members as static

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

End Class
