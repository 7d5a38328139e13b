''' <summary>
''' The import log: the messages and warnings of an import (PrintText/PrintWarning in modWRDBImport) in a read-only
''' text box. (WRDB.Tasks.frmProgress is a progress-bar form without this text box.)
''' </summary>
Friend Class frmProgress

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Close()
    End Sub

End Class
