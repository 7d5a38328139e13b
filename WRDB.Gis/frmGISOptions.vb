' Declares the designer-generated half of the options form, which holds the controls for contour,
' point, point-label and grid display settings. Each control is a WithEvents field, so any method
' with a matching Handles clause is attached to its events when the field is assigned. The Dispose
' override frees the designer's component container before handing control to the base form's
' cleanup. The class adds no other behavior.
Imports DotSpatial.Controls
Imports DotSpatial.Data
Imports DotSpatial.Projections
Imports DotSpatial.Symbology
Imports DotSpatial.Symbology.Forms

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmGISOptions
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Try/Finally makes sure the base form still releases its window and child controls
        ' even if disposing the container throws.
        Try
            ' When disposing is False the call comes from finalization, so managed objects such as
            ' the container are left alone. The container can also be Nothing, which this check
            ' skips.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Passing disposing through lets the base form choose between full managed cleanup and
            ' unmanaged-only cleanup.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets event handlers be rebound automatically whenever one of these fields is
    ''' reassigned.
    ''' </summary>
    Friend WithEvents chkContourSmoothing As System.Windows.Forms.CheckBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    ''' <summary>
    ''' TrackBar values are integers clamped to the bar's Minimum and Maximum, so opacity settings
    ''' arrive in whole steps.
    ''' </summary>
    Friend WithEvents trkContourOpacity As System.Windows.Forms.TrackBar
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label13 As System.Windows.Forms.Label
    ''' <summary>
    ''' NumericUpDown returns a Decimal Value, which must be converted before use as an integer
    ''' count of decimals.
    ''' </summary>
    Friend WithEvents udContourDecimals As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents cboPointLabelColor As System.Windows.Forms.ComboBox
    Friend WithEvents TableLayoutPanel5 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents udPointLabelSize As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents udPointLabelDecimals As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents cboPointLabelStyle As System.Windows.Forms.ComboBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents trkPointLabelOpacity As System.Windows.Forms.TrackBar
    Friend WithEvents chkPointLabelHalo As System.Windows.Forms.CheckBox
    Friend WithEvents chkPointLabelBorder As System.Windows.Forms.CheckBox
    Friend WithEvents chkPointLabelCollisions As System.Windows.Forms.CheckBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents cboPointLabelField As System.Windows.Forms.ComboBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents udPointLabelAngle As System.Windows.Forms.NumericUpDown
    Friend WithEvents trkPointOpacity As System.Windows.Forms.TrackBar
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel6 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    ''' <summary>
    ''' The X and Y offset controls form a pair applied to point label placement.
    ''' </summary>
    Friend WithEvents udXOffset As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents udYOffset As System.Windows.Forms.NumericUpDown
    Friend WithEvents cboPointLabelOrientation As System.Windows.Forms.ComboBox
    Friend WithEvents trkContourLabelOpacity As TrackBar
    Friend WithEvents chkPointLabelShow As CheckBox
    ''' <summary>
    ''' The Apply button allows settings to be pushed out without closing the form.
    ''' </summary>
    Friend WithEvents btnApply As Button
    Friend WithEvents Label29 As Label
    Friend WithEvents trkGridOpacity As TrackBar
    Friend WithEvents Label30 As Label
    Friend WithEvents TableLayoutPanel7 As TableLayoutPanel
    Friend WithEvents udContourWidth As NumericUpDown
    Friend WithEvents Label32 As Label
    Friend WithEvents chkPointLabelBackground As CheckBox
    Friend WithEvents chkContourBackground As CheckBox

#Region "Attributes"

#End Region

End Class
