<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmAIQuery
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents lblNote As Label
    Friend WithEvents lblInstructions As Label
    Friend WithEvents cboHistory As ComboBox
    Friend WithEvents txtInstructions As TextBox
    Friend WithEvents btnGenerate As Button
    Friend WithEvents lblSQL As Label
    Friend WithEvents txtSQL As TextBox
    Friend WithEvents cboOption As ComboBox
    Friend WithEvents lblStatus As Label
    Friend WithEvents btnExecute As Button
    Friend WithEvents btnClose As Button

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.TableLayoutPanel1 = New TableLayoutPanel()
        Me.lblNote = New Label()
        Me.lblInstructions = New Label()
        Me.cboHistory = New ComboBox()
        Me.txtInstructions = New TextBox()
        Me.btnGenerate = New Button()
        Me.lblSQL = New Label()
        Me.txtSQL = New TextBox()
        Me.cboOption = New ComboBox()
        Me.lblStatus = New Label()
        Me.btnExecute = New Button()
        Me.btnClose = New Button()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New ColumnStyle())
        Me.TableLayoutPanel1.Controls.Add(Me.lblNote, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblInstructions, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.cboHistory, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.txtInstructions, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.btnGenerate, 2, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.lblSQL, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.txtSQL, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.cboOption, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.lblStatus, 0, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.btnExecute, 1, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.btnClose, 2, 6)
        Me.TableLayoutPanel1.Dock = DockStyle.Fill
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 7
        Me.TableLayoutPanel1.RowStyles.Add(New RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New RowStyle(SizeType.Percent, 40.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New RowStyle(SizeType.Percent, 60.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New RowStyle())
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'lblNote
        '
        Me.lblNote.AutoSize = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.lblNote, 3)
        Me.lblNote.Name = "lblNote"
        Me.lblNote.Padding = New Padding(0, 3, 0, 3)
        Me.lblNote.Text = "Will query data in selected browser table:"
        '
        'lblInstructions
        '
        Me.lblInstructions.Anchor = AnchorStyles.Left
        Me.lblInstructions.AutoSize = True
        Me.lblInstructions.Name = "lblInstructions"
        Me.lblInstructions.Text = "&Instructions (which records do you want?)"
        '
        'cboHistory
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.cboHistory, 2)
        Me.cboHistory.DropDownStyle = ComboBoxStyle.DropDownList
        Me.cboHistory.Name = "cboHistory"
        Me.cboHistory.Size = New Size(260, 23)
        Me.cboHistory.TabIndex = 1
        '
        'txtInstructions
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.txtInstructions, 3)
        Me.txtInstructions.Dock = DockStyle.Fill
        Me.txtInstructions.Multiline = True
        Me.txtInstructions.Name = "txtInstructions"
        Me.txtInstructions.ScrollBars = ScrollBars.Vertical
        Me.txtInstructions.TabIndex = 2
        '
        'btnGenerate
        '
        Me.btnGenerate.AutoSize = True
        Me.btnGenerate.Name = "btnGenerate"
        Me.btnGenerate.TabIndex = 3
        Me.btnGenerate.Text = "&Generate SQL"
        '
        'lblSQL
        '
        Me.lblSQL.Anchor = AnchorStyles.Left
        Me.lblSQL.AutoSize = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.lblSQL, 2)
        Me.lblSQL.Name = "lblSQL"
        Me.lblSQL.Text = "&SQL query written by the AI (you may edit it):"
        '
        'txtSQL
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.txtSQL, 3)
        Me.txtSQL.Dock = DockStyle.Fill
        Me.txtSQL.Font = New Font("Consolas", 9.75!)
        Me.txtSQL.Multiline = True
        Me.txtSQL.Name = "txtSQL"
        Me.txtSQL.ScrollBars = ScrollBars.Both
        Me.txtSQL.TabIndex = 4
        Me.txtSQL.WordWrap = False
        '
        'cboOption
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.cboOption, 3)
        Me.cboOption.Dock = DockStyle.Fill
        Me.cboOption.DropDownStyle = ComboBoxStyle.DropDownList
        Me.cboOption.Items.AddRange(New Object() {"Select from browser and create new result set", "Select from all open browsers and create new result set", "Select from browser and append to previous result set", "Select from previous results set and replace (drill-down)"})
        Me.cboOption.Name = "cboOption"
        Me.cboOption.TabIndex = 5
        '
        'lblStatus
        '
        Me.lblStatus.Anchor = AnchorStyles.Left
        Me.lblStatus.AutoSize = True
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Text = "Tell the AI which records to select."
        '
        'btnExecute
        '
        Me.btnExecute.AutoSize = True
        Me.btnExecute.Name = "btnExecute"
        Me.btnExecute.TabIndex = 6
        Me.btnExecute.Text = "&Execute"
        '
        'btnClose
        '
        Me.btnClose.AutoSize = True
        Me.btnClose.DialogResult = DialogResult.Cancel
        Me.btnClose.Name = "btnClose"
        Me.btnClose.TabIndex = 7
        Me.btnClose.Text = "&Close"
        '
        'frmAIQuery
        '
        Me.AcceptButton = Me.btnGenerate
        Me.AutoScaleDimensions = New SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = AutoScaleMode.Font
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New Size(640, 440)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New Font("Segoe UI", 9.0!)
        Me.MinimizeBox = False
        Me.Name = "frmAIQuery"
        Me.Padding = New Padding(6)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Text = "AI SQL Query"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
