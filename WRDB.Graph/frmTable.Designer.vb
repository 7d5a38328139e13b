<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmTable
	Inherits Form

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

	<System.Diagnostics.DebuggerStepThrough()>
	Private Sub InitializeComponent()
		dgTable = New DataGridView()
		pnlButtons = New FlowLayoutPanel()
		btnCancel = New Button()
		btnOK = New Button()
		CType(dgTable, ComponentModel.ISupportInitialize).BeginInit()
		pnlButtons.SuspendLayout()
		SuspendLayout()
		'
		'dgTable
		'
		dgTable.AllowUserToAddRows = True
		dgTable.Dock = DockStyle.Fill
		dgTable.Name = "dgTable"
		dgTable.TabIndex = 0
		'
		'pnlButtons
		'
		pnlButtons.AutoSize = True
		pnlButtons.Controls.Add(btnCancel)
		pnlButtons.Controls.Add(btnOK)
		pnlButtons.Dock = DockStyle.Bottom
		pnlButtons.FlowDirection = FlowDirection.RightToLeft
		pnlButtons.Name = "pnlButtons"
		pnlButtons.TabIndex = 1
		'
		'btnCancel
		'
		btnCancel.DialogResult = DialogResult.Cancel
		btnCancel.Name = "btnCancel"
		btnCancel.Text = "&Cancel"
		btnCancel.TabIndex = 1
		'
		'btnOK
		'
		btnOK.DialogResult = DialogResult.OK
		btnOK.Name = "btnOK"
		btnOK.Text = "&OK"
		btnOK.TabIndex = 0
		'
		'frmTable
		'
		AcceptButton = btnOK
		CancelButton = btnCancel
		ClientSize = New Size(420, 480)
		Controls.Add(dgTable)
		Controls.Add(pnlButtons)
		Name = "frmTable"
		ShowInTaskbar = False
		StartPosition = FormStartPosition.CenterParent
		Text = "Data Table"
		CType(dgTable, ComponentModel.ISupportInitialize).EndInit()
		pnlButtons.ResumeLayout(False)
		ResumeLayout(False)
		PerformLayout()
	End Sub

	Friend WithEvents dgTable As DataGridView
	Friend WithEvents pnlButtons As FlowLayoutPanel
	Friend WithEvents btnOK As Button
	Friend WithEvents btnCancel As Button
End Class
