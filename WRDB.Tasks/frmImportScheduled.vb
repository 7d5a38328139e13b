' Holds the form's WithEvents controls and a key-sorted dictionary of imports, runs
' InitializeComponent on construction, and frees the component container when disposed.
Option Strict On
Option Explicit On
Option Infer On
Imports WRDB.Database
Imports WRDB.Data
Imports Ookii.Dialogs.WinForms
Imports WRDB


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmImportScheduled
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lblServerNameHydrolynx As Label
    Friend WithEvents txtServerNameHydrolynx As TextBox
    Friend WithEvents lblConnectionType As Label
    Friend WithEvents Button1 As Button
    Friend WithEvents chkMissingHydrolynx As CheckBox
    Friend WithEvents tblNumLastLines As TableLayoutPanel
    Friend WithEvents lblNumLastLines As Label
    Friend WithEvents txtNumLastLines As NumericUpDown

    ''' <summary>
    ''' Kept ordered by string key; adding an existing key throws.
    ''' </summary>
    Private dictImports As New SortedDictionary(Of String, clsImport)

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Skipped when called from a finalizer or when no container exists.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Inside Finally so the base form is disposed even if freeing components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
