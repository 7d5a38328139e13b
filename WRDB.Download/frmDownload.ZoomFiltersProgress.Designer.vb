Partial Class frmDownload
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code"
    Friend WithEvents lblProgress As Label
    Friend WithEvents mnuMapZoom As ToolStripMenuItem
    Friend WithEvents lblDataSource As Label
    Friend WithEvents btnSetAOI As Button
    Friend WithEvents SplitContainer2 As SplitContainer
    Friend WithEvents TableLayoutZoom As TableLayoutPanel
    Friend WithEvents picPanRt As PictureBox
    Friend WithEvents picPanLt As PictureBox
    Friend WithEvents picPanUp As PictureBox
    Friend WithEvents picPanDn As PictureBox
    Friend WithEvents trkZoom As TrackBar
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents tblFilterStaName As TableLayoutPanel
    Friend WithEvents txtFilterStaName As TextBox
    Friend WithEvents Label12 As Label
    Friend WithEvents lvNetworkInfo As Controls.MyListView
    Friend WithEvents Label13 As Label
    Friend WithEvents TabPageWRDB As TabPage
    Friend WithEvents TableLayoutPanel10 As TableLayoutPanel
    Friend WithEvents lstWRDBTables As ListBox
    Friend WithEvents lstWRDBProjects As ListBox
    Friend WithEvents btnHelp As Button
    Public WithEvents dtEnd As DateTimePicker
    Public WithEvents dtStart As DateTimePicker
    Public WithEvents lstDataSource As ListBox
    Public WithEvents lvStations As Controls.MyListView
    Public WithEvents lvParameters As Controls.MyListView
    Public WithEvents lvSeries As Controls.MyListView
    Friend WithEvents btnJournal As Button
    Friend WithEvents tblParameterGroup As TableLayoutPanel
    Friend WithEvents Label14 As Label
    Friend WithEvents cboParmGroup As ComboBox
    Friend WithEvents btnFilterStaName As Button
    Friend WithEvents btnFilterParmName As Button
    Friend WithEvents chkFilterStaName As CheckBox
    Friend WithEvents chkFilterParmName As CheckBox
    Friend WithEvents btnFilterStaNameClear As Button
    Friend WithEvents btnFilterParmNameClear As Button
    Friend WithEvents lblParameters As Label
    Friend WithEvents lblNumParms As Label
    Friend WithEvents lnkCancel As LinkLabel
    Friend WithEvents ProgressBar1 As ProgressBar
    Friend WithEvents ProgressBar2 As ProgressBar
    Friend WithEvents TableLayoutPanel8 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel9 As TableLayoutPanel
    Friend WithEvents Label8 As Label
    Friend WithEvents Label15 As Label
#End Region
End Class
