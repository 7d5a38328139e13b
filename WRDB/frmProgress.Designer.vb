<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmProgress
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

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.TextBox = New TextBox()
        Me.btnClose = New Button()
        Me.SuspendLayout()
        '
        'TextBox
        '
        Me.TextBox.Anchor = CType((((AnchorStyles.Top Or AnchorStyles.Bottom) Or AnchorStyles.Left) Or AnchorStyles.Right), AnchorStyles)
        Me.TextBox.Font = New Font("Consolas", 9.0!)
        Me.TextBox.Location = New Point(12, 12)
        Me.TextBox.Multiline = True
        Me.TextBox.Name = "TextBox"
        Me.TextBox.ReadOnly = True
        Me.TextBox.ScrollBars = ScrollBars.Both
        Me.TextBox.Size = New Size(560, 300)
        Me.TextBox.TabIndex = 0
        Me.TextBox.WordWrap = False
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((AnchorStyles.Bottom Or AnchorStyles.Right), AnchorStyles)
        Me.btnClose.DialogResult = DialogResult.Cancel
        Me.btnClose.Location = New Point(497, 322)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New Size(75, 27)
        Me.btnClose.TabIndex = 1
        Me.btnClose.Text = "Close"
        '
        'frmProgress
        '
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New Size(584, 361)
        Me.Controls.Add(Me.TextBox)
        Me.Controls.Add(Me.btnClose)
        Me.Font = New Font("Segoe UI", 9.0!)
        Me.MinimizeBox = False
        Me.Name = "frmProgress"
        Me.ShowInTaskbar = False
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Text = "Import Messages"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents TextBox As TextBox
    Friend WithEvents btnClose As Button
End Class
