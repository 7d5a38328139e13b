<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form2
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        GMapControl1 = New GMap.NET.WindowsForms.GMapControl()
        SuspendLayout()
        ' 
        ' GMapControl1
        ' 
        GMapControl1.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        GMapControl1.Bearing = 0F
        GMapControl1.BorderStyle = BorderStyle.Fixed3D
        GMapControl1.CanDragMap = True
        GMapControl1.EmptyTileColor = Color.Navy
        GMapControl1.GrayScaleMode = False
        GMapControl1.HelperLineOption = GMap.NET.WindowsForms.HelperLineOptions.DontShow
        GMapControl1.LevelsKeepInMemory = 5
        GMapControl1.Location = New Point(61, 39)
        GMapControl1.MarkersEnabled = True
        GMapControl1.MaxZoom = 2
        GMapControl1.MinZoom = 2
        GMapControl1.MouseWheelZoomEnabled = True
        GMapControl1.MouseWheelZoomType = GMap.NET.MouseWheelZoomType.MousePositionAndCenter
        GMapControl1.Name = "GMapControl1"
        GMapControl1.NegativeMode = False
        GMapControl1.PolygonsEnabled = True
        GMapControl1.RetryLoadTile = 0
        GMapControl1.RoutesEnabled = True
        GMapControl1.ScaleMode = GMap.NET.WindowsForms.ScaleModes.[Integer]
        GMapControl1.SelectedAreaFillColor = Color.FromArgb(CByte(33), CByte(65), CByte(105), CByte(225))
        GMapControl1.ShowTileGridLines = False
        GMapControl1.Size = New Size(677, 354)
        GMapControl1.TabIndex = 0
        GMapControl1.Zoom = 0R
        ' 
        ' Form2
        ' 
        AutoScaleDimensions = New SizeF(7F, 15F)
        AutoScaleMode = AutoScaleMode.Font
        ClientSize = New Size(800, 450)
        Controls.Add(GMapControl1)
        Name = "Form2"
        Text = "Form2"
        ResumeLayout(False)
    End Sub

    Friend WithEvents GMapControl1 As GMap.NET.WindowsForms.GMapControl
End Class
