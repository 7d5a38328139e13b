' Designer half of a Windows Forms form class that declares the form's controls (combo boxes,
' labels, layout panels, tabs, a numeric up-down, buttons, an image list, a tooltip and a help
' provider) plus a private progress-reporter field. Dispose releases the designer's component
' container before handing off to the base form.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmCalcAgg
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes sure the base form's Dispose still runs even if disposing the
        ' component container throws.
        Try
            ' disposing is False when called from the finalizer, so managed components are only
            ' released on an explicit Dispose, and components stays Nothing when no designer
            ' component needed a container.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses in the other partial part wire up these controls' events,
    ''' and Friend makes them reachable from anywhere in the assembly.
    ''' </summary>
    Friend WithEvents cboCCodeOut As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents cboOperation As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cboAggregation As System.Windows.Forms.ComboBox
    Friend WithEvents lblDate1 As System.Windows.Forms.Label
    Friend WithEvents cboDay1 As System.Windows.Forms.ComboBox
    Friend WithEvents cboMonth1 As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' tblTemporal and tblSpatial are layout panels, so the controls placed in them move and resize
    ''' with their panel.
    ''' </summary>
    Friend WithEvents tblTemporal As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents cboDay2 As System.Windows.Forms.ComboBox
    Friend WithEvents cboMonth2 As System.Windows.Forms.ComboBox
    Friend WithEvents lblDate2 As System.Windows.Forms.Label
    Friend WithEvents cboTableName As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cboSCodeOut As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cboLCodeOut As System.Windows.Forms.ComboBox
    Friend WithEvents tblSpatial As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents cboSummaryField As System.Windows.Forms.ComboBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents cboOperationSeason As System.Windows.Forms.ComboBox
    Friend WithEvents lblOperationSeason As Label
    Friend WithEvents chkAppendStations As CheckBox
    Friend WithEvents lblAssignedDateTime As Label
    Friend WithEvents cboAssignedDateTime As ComboBox
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents cboQCodeOut As ComboBox
    Friend WithEvents Label10 As Label
    Friend WithEvents lblStationID As Label
    Friend WithEvents cboStationID As ComboBox
    Friend WithEvents lblNumber As Label
    ''' <summary>
    ''' NumericUpDown holds a Decimal value bounded by its Minimum and Maximum properties.
    ''' </summary>
    Friend WithEvents udNumber As NumericUpDown
    Friend WithEvents TableLayoutPanel3 As TableLayoutPanel
    Friend WithEvents Label8 As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents TableLayoutPanel4 As TableLayoutPanel
    Friend WithEvents Label12 As Label
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents btnCancel As Button
    Friend WithEvents btnHelp As Button
    Friend WithEvents btnJournal As Button
    Friend WithEvents btnCalc As Button
    Friend WithEvents Label1 As Label

    ''' <summary>
    ''' Private reporter for WRDB.Data.clsProgress values, visible only to this class's own code
    ''' across its partial parts.
    ''' </summary>
    Private Prog As IProgress(Of WRDB.Data.clsProgress)
End Class
