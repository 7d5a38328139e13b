Partial Class frmTimeSeriesEditor
    Inherits System.Windows.Forms.Form

    Friend WithEvents Zed As ZedGraph.ZedGraphControl
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents lblStationID As Label
    Friend WithEvents lblFld As Label
    Friend WithEvents cboMonStationID As ComboBox
    Friend WithEvents cboMonPCode As ComboBox
    Friend WithEvents cboFldPCode As ComboBox
    Friend WithEvents lblAction As Label
    Friend WithEvents cboAction As ComboBox
    Friend WithEvents btnApply As Button
    Friend WithEvents chkPermanentlyDeleteAdjust As CheckBox
    Friend WithEvents lblQCode As Label
    Friend WithEvents cboQCode As ComboBox
    Friend WithEvents HelpProvider1 As HelpProvider
    Friend WithEvents CollapsibleSplitter1 As Controls.CollapsibleSplitter
    Friend WithEvents lblNumSelected As Label
    Friend WithEvents tbMain As Controls.ToolStripEx
    Friend WithEvents tbZoomPrev As ToolStripButton
    Friend WithEvents tbZoomAll As ToolStripButton
    Friend WithEvents lblOutlierMin As Label
    Friend WithEvents txtOutlierMin As TextBox
    Friend WithEvents txtOutlierMax As TextBox
    Friend WithEvents cboFldTable As ComboBox
    Friend WithEvents btnUpdate As Button
    Friend WithEvents btnReset As Button
    Friend WithEvents tbSelect As ToolStripButton
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents tbSelectAll As ToolStripButton
    Friend WithEvents tbSelectNone As ToolStripButton
    Friend WithEvents chkHideQCode As CheckBox
    Friend WithEvents cboFldCCode As ComboBox
    Friend WithEvents lnkHelp As LinkLabel
    Friend WithEvents tbZoomWin As ToolStripButton
    Friend WithEvents cboFldStationID As ComboBox
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents cboMonLCode As ComboBox
    Friend WithEvents TableLayoutPanel3 As TableLayoutPanel
    Friend WithEvents cboMonCCode As ComboBox
    Friend WithEvents cboFldLCode As ComboBox
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
    Friend WithEvents tbLayers As ToolStripDropDownButton
    Friend WithEvents tbLyrMon As ToolStripMenuItem
    Friend WithEvents tbLyrFld As ToolStripMenuItem
End Class
