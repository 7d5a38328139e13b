' Designer-side part of a query-assist dialog form: it declares the form's buttons, labels, text
' boxes, combo box and layout panels. It releases the designer's component container when the form
' is disposed. It also holds the dialog's per-use state, such as the assist type, field name,
' filter text and an optional progress reporter.
Imports WRDB.Data

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmQueryAssist
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The container is released only on an explicit Dispose (disposing is True) and only if it
        ' was created. The base Dispose always runs afterwards.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents tblValues As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents tblStrings As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents txt1 As System.Windows.Forms.TextBox
    Friend WithEvents lbl1 As System.Windows.Forms.Label
    Friend WithEvents lbl2 As System.Windows.Forms.Label
    Friend WithEvents txt2 As System.Windows.Forms.TextBox
    Friend WithEvents cboSelectOption As System.Windows.Forms.ComboBox
    Friend WithEvents TableLayoutPanel5 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel7 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel8 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnOK2 As System.Windows.Forms.Button
    Friend WithEvents btnCancel2 As System.Windows.Forms.Button

    ''' <summary>
    ''' No initializer, so this starts at the enum's zero value.
    ''' </summary>
    Private AssistType As enumAssist

    Private FieldName As String
    ''' <summary>
    ''' Starts as an empty string rather than Nothing.
    ''' </summary>
    Private FilterString As String = ""    'Holds string for MIS-data, MLML-data grid filtering
    Private LastTxt As TextBox             'Holds textbox on last form load event (for coloring)
    Private TableName As String           'The table (e.gl. tblSpData) for gis criteria queries
    ''' <summary>
    ''' Defaults to Nothing, meaning no progress reporter is attached until one is assigned.
    ''' </summary>
    Private Prog As IProgress(Of clsProgress) = Nothing

    ''' <summary>
    ''' InitializeComponent must run first so the controls declared above exist before anything uses
    ''' them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
