<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmReporting
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As ComponentModel.ComponentResourceManager = New ComponentModel.ComponentResourceManager(GetType(frmReporting))
        ReportViewer1 = New Microsoft.Reporting.WinForms.ReportViewer()
        lblDescription = New Label()
        SuspendLayout()
        ' 
        ' ReportViewer1
        ' 
        ReportViewer1.Dock = DockStyle.Fill
        ReportViewer1.Location = New Point(8, 8)
        ReportViewer1.Name = "ReportViewer"
        ReportViewer1.ServerReport.BearerToken = Nothing
        ReportViewer1.Size = New Size(1062, 660)
        ReportViewer1.TabIndex = 0
        ' 
        ' lblDescription
        ' 
        lblDescription.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        lblDescription.BackColor = SystemColors.Info
        lblDescription.BorderStyle = BorderStyle.Fixed3D
        lblDescription.Font = New Font("Segoe UI", 11F, FontStyle.Bold)
        lblDescription.Location = New Point(158, 161)
        lblDescription.Name = "lblDescription"
        lblDescription.Padding = New Padding(12)
        lblDescription.Size = New Size(760, 389)
        lblDescription.TabIndex = 1
        lblDescription.Text = "No report description available..."
        lblDescription.Visible = False
        ' 
        ' frmReporting
        ' 
        AutoScaleDimensions = New SizeF(96F, 96F)
        AutoScaleMode = AutoScaleMode.Dpi
        AutoSizeMode = AutoSizeMode.GrowAndShrink
        ClientSize = New Size(1078, 676)
        Controls.Add(lblDescription)
        Controls.Add(ReportViewer1)
        Font = New Font("Segoe UI", 9F)
        Icon = CType(resources.GetObject("$this.Icon"), Icon)
        Name = "frmReporting"
        Padding = New Padding(8)
        SizeGripStyle = SizeGripStyle.Show
        Text = "WRDB Report"
        ResumeLayout(False)
    End Sub

    Friend WithEvents Ixlerex_MtrBindingSource As BindingSource
    Private WithEvents ReportViewer1 As Microsoft.Reporting.WinForms.ReportViewer
    Friend WithEvents lblDescription As Label
End Class
