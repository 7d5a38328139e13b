Partial Class frmExportLSPC
    Inherits System.Windows.Forms.Form

    Friend WithEvents cboStationID As System.Windows.Forms.ComboBox
    Friend WithEvents dgStationStats As System.Windows.Forms.DataGridView
    Friend WithEvents TableLayoutPanel11 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label14 As Label
    Friend WithEvents lblLegendFound As Label
    Friend WithEvents lblLegendComputed As Label
    Friend WithEvents lblLegendMissing As Label
    Friend WithEvents lblLegendAverage As Label
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents lblLegendMonthly As Label

    Friend WithEvents lblLegendNoConc As Label
    Friend WithEvents lblLegendNoFlow As Label
    Friend WithEvents lblLegendZeroFlow As Label
    Friend WithEvents btnExcel As Button
    Friend WithEvents lblLegendOutlier As Label

    Friend WithEvents cboStatistic As System.Windows.Forms.ComboBox
    Friend WithEvents Label15 As Label
    Friend WithEvents Label16 As Label
    Friend WithEvents lblOutliersFound As Label

    Friend WithEvents TabPage12 As TabPage
    Friend WithEvents TableLayoutPanel12 As TableLayoutPanel
    Friend WithEvents Label17 As Label
    Friend WithEvents Label18 As Label
    Friend WithEvents Label19 As Label
    Friend WithEvents Label20 As Label
    Friend WithEvents Label21 As Label
    Friend WithEvents Label22 As Label
    Friend WithEvents Label23 As Label
    Friend WithEvents Label24 As Label
    Friend WithEvents Label25 As Label
    Friend WithEvents Label26 As Label
    Friend WithEvents Label27 As Label
    Friend WithEvents Label28 As Label
    Friend WithEvents Label29 As Label
    Friend WithEvents Label30 As Label
    Friend WithEvents cboNOrgan As ComboBox
    Friend WithEvents cboNH3 As ComboBox
    Friend WithEvents cboNOX As ComboBox
    Friend WithEvents cboNTotal As ComboBox
    Friend WithEvents cboPTotal As ComboBox
    Friend WithEvents cboPOrtho As ComboBox
    Friend WithEvents cboPOrgan As ComboBox
    Friend WithEvents txtNOrgan As TextBox
    Friend WithEvents txtNH3 As TextBox
    Friend WithEvents txtNOX As TextBox
    Friend WithEvents TextBox4 As TextBox
    Friend WithEvents TextBox5 As TextBox
    Friend WithEvents txtPOrtho As TextBox
    Friend WithEvents txtPOrgan As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents txtLoadMult As TextBox
    Friend WithEvents txtMult As TextBox
    Friend WithEvents txtFlowMult As TextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents cboFlowPCode As ComboBox
    Friend WithEvents lblLegendSpeciation As Label
    Friend WithEvents lblLegendDefaults As Label
    Friend WithEvents btnOpenMDB As Button
    Friend WithEvents Label31 As Label
    Friend WithEvents cboStatType As ComboBox
    Friend WithEvents TabPage13 As TabPage
    Friend WithEvents dgCrosstabRaw As DataGridView
    Friend WithEvents TableLayoutPanel13 As TableLayoutPanel
End Class
