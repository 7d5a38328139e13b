Partial Class frmQuery
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label16 As Label
    Friend WithEvents txtValidated As TextBox
    Friend WithEvents txtOwner As TextBox
    Friend WithEvents txtTrackID As TextBox
    Friend WithEvents txtCreateUpdate As TextBox
    Friend WithEvents btnValidated As Button
    Friend WithEvents btnTrackID As Button
    Friend WithEvents btnCreateUpdate As Button
    Friend WithEvents btnOwner As Button
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents Label5 As Label
    Friend WithEvents txtAgency As TextBox
    Friend WithEvents btnAgency As Button
    Friend WithEvents chkAutoClose As CheckBox
    Friend WithEvents tblWRDB8 As TableLayoutPanel
    Friend WithEvents Label20 As Label
    Friend WithEvents txtTestType As TextBox
    Friend WithEvents btnTestType As Button
    Friend WithEvents btnAttachType As Button
    Friend WithEvents txtAttachType As TextBox
    Friend WithEvents Label22 As Label
    Friend WithEvents Label19 As Label
    Friend WithEvents txtSampleType As TextBox
    Friend WithEvents btnSampleType As Button
    Friend WithEvents Label18 As Label
    Friend WithEvents txtSampleID As TextBox
    Friend WithEvents btnSampleID As Button
    Friend WithEvents Label21 As Label
    Friend WithEvents txtComment As TextBox
    Friend WithEvents btnComment As Button
    Friend WithEvents Label17 As Label
    Friend WithEvents txtUnits As TextBox
    Friend WithEvents btnUnits As Button
End Class
