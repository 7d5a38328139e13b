''' <summary>
''' Asked before an operation on selected data whose selection is not current (frmMain.ConfirmSelectionAsync):
''' OK uses all the table's data, Retry the prior selection, Yes reselects with the Advanced Query form.
''' </summary>
Public Class frmConfirmSelection
End Class
