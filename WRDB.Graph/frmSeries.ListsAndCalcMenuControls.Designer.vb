Partial Class frmSeries
    Inherits System.Windows.Forms.Form

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents frameSeries As System.Windows.Forms.GroupBox
    Friend WithEvents dgSeries As System.Windows.Forms.DataGridView
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnSeriesSelect As System.Windows.Forms.Button
    Friend WithEvents btnSeriesRemove As System.Windows.Forms.Button
    Friend WithEvents lstFiles As System.Windows.Forms.ListBox
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents btnFileClose As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lstStations As System.Windows.Forms.ListBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cboBranch As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lstPCodes As System.Windows.Forms.ListBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents btnCalculate As System.Windows.Forms.Button
    Friend WithEvents lblSeries As System.Windows.Forms.Label
    Friend WithEvents mnuCalc As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuCalcConst As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCalcAdd As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCalcSubtract As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCalcMovingAvg As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCalcDailyAvgMinMax As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCalcSine As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCalcSepAdjust As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuCalcAdjust As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCalcSepAdd As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents cboGraphType As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents btnFileOpen As Controls.SplitButton
    Friend WithEvents mnuOpen As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuOpenFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuOpenTable As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnAddLeft As Controls.SplitButton
    Friend WithEvents mnuAdd As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuAddExisting As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAddCreate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnAddRight As Controls.SplitButton
    Friend WithEvents mnuCalcScatterLinear As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCalcScatterPower As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCalcScatterExponential As System.Windows.Forms.ToolStripMenuItem

End Class
