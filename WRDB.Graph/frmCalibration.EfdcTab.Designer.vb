Partial Class frmCalibration
    Inherits System.Windows.Forms.Form

End Class
