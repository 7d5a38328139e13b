<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmAIConfig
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAIConfig))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.txtSystemPrompts = New System.Windows.Forms.TextBox()
        Me.lblNote = New System.Windows.Forms.Label()
        Me.btnResetPrompts = New WRDB.Controls.SplitButton()
        Me.mnuReset = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuResetOne = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuResetAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.lblPromptType = New System.Windows.Forms.Label()
        Me.cboAssistantType = New System.Windows.Forms.ComboBox()
        Me.lblAssistantType = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cboPromptType = New System.Windows.Forms.ComboBox()
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.mnuReset.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 4
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.Controls.Add(Me.btnClose, 2, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.txtSystemPrompts, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.lblNote, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.btnResetPrompts, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.lblPromptType, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.cboAssistantType, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblAssistantType, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label2, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.cboPromptType, 1, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(6, 6)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 6
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(788, 438)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'btnClose
        '
        Me.btnClose.AutoSize = True
        Me.btnClose.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnClose.Location = New System.Drawing.Point(727, 410)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(58, 25)
        Me.btnClose.TabIndex = 4
        Me.btnClose.Text = "  Close  "
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'txtSystemPrompts
        '
        Me.txtSystemPrompts.AcceptsReturn = True
        Me.txtSystemPrompts.AcceptsTab = True
        Me.txtSystemPrompts.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.SetColumnSpan(Me.txtSystemPrompts, 3)
        Me.txtSystemPrompts.Location = New System.Drawing.Point(3, 82)
        Me.txtSystemPrompts.Multiline = True
        Me.txtSystemPrompts.Name = "txtSystemPrompts"
        Me.txtSystemPrompts.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtSystemPrompts.Size = New System.Drawing.Size(782, 265)
        Me.txtSystemPrompts.TabIndex = 1
        '
        'lblNote
        '
        Me.lblNote.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblNote.AutoSize = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.lblNote, 3)
        Me.lblNote.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNote.Location = New System.Drawing.Point(3, 350)
        Me.lblNote.Name = "lblNote"
        Me.lblNote.Padding = New System.Windows.Forms.Padding(0, 6, 0, 6)
        Me.lblNote.Size = New System.Drawing.Size(782, 57)
        Me.lblNote.TabIndex = 2
        Me.lblNote.Text = resources.GetString("lblNote.Text")
        '
        'btnResetPrompts
        '
        Me.btnResetPrompts.AutoSize = True
        Me.btnResetPrompts.ContextMenuStrip = Me.mnuReset
        Me.HelpProvider1.SetHelpString(Me.btnResetPrompts, "Reset the currently selected customizable instructions to program defaults (or cl" &
        "ick on dropdown to choose to reset all Assistant Type instructions.")
        Me.btnResetPrompts.Location = New System.Drawing.Point(3, 410)
        Me.btnResetPrompts.Name = "btnResetPrompts"
        Me.HelpProvider1.SetShowHelp(Me.btnResetPrompts, True)
        Me.btnResetPrompts.Size = New System.Drawing.Size(111, 25)
        Me.btnResetPrompts.SplitMenu = Nothing
        Me.btnResetPrompts.SplitMenuStrip = Me.mnuReset
        Me.btnResetPrompts.TabIndex = 3
        Me.btnResetPrompts.Text = "&Reset Prompts"
        Me.btnResetPrompts.UseVisualStyleBackColor = True
        '
        'mnuReset
        '
        Me.mnuReset.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.mnuReset.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuResetOne, Me.mnuResetAll})
        Me.mnuReset.Name = "mnuReset"
        Me.mnuReset.Size = New System.Drawing.Size(205, 48)
        '
        'mnuResetOne
        '
        Me.mnuResetOne.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.mnuResetOne.Name = "mnuResetOne"
        Me.mnuResetOne.Size = New System.Drawing.Size(204, 22)
        Me.mnuResetOne.Text = "Reset Selected Prompt"
        Me.mnuResetOne.ToolTipText = "This will reset the AI system prompts for just his type of assistant."
        '
        'mnuResetAll
        '
        Me.mnuResetAll.Name = "mnuResetAll"
        Me.mnuResetAll.Size = New System.Drawing.Size(204, 22)
        Me.mnuResetAll.Text = "Reset All Prompts"
        Me.mnuResetAll.ToolTipText = "This will reset the AI system prompts for all types of assistants."
        '
        'lblPromptType
        '
        Me.lblPromptType.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblPromptType.AutoSize = True
        Me.lblPromptType.Location = New System.Drawing.Point(36, 36)
        Me.lblPromptType.Name = "lblPromptType"
        Me.lblPromptType.Size = New System.Drawing.Size(78, 15)
        Me.lblPromptType.TabIndex = 5
        Me.lblPromptType.Text = "&Prompt Type:"
        '
        'cboAssistantType
        '
        Me.cboAssistantType.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.SetColumnSpan(Me.cboAssistantType, 2)
        Me.cboAssistantType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAssistantType.FormattingEnabled = True
        Me.cboAssistantType.Location = New System.Drawing.Point(120, 3)
        Me.cboAssistantType.Name = "cboAssistantType"
        Me.cboAssistantType.Size = New System.Drawing.Size(665, 23)
        Me.cboAssistantType.TabIndex = 0
        '
        'lblAssistantType
        '
        Me.lblAssistantType.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblAssistantType.AutoSize = True
        Me.lblAssistantType.Location = New System.Drawing.Point(29, 7)
        Me.lblAssistantType.Name = "lblAssistantType"
        Me.lblAssistantType.Size = New System.Drawing.Size(85, 15)
        Me.lblAssistantType.TabIndex = 5
        Me.lblAssistantType.Text = "&Assistant Type:"
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label2.AutoSize = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.Label2, 2)
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(3, 58)
        Me.Label2.Name = "Label2"
        Me.Label2.Padding = New System.Windows.Forms.Padding(0, 6, 0, 0)
        Me.Label2.Size = New System.Drawing.Size(124, 21)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "System Prompt Text:"
        '
        'cboPromptType
        '
        Me.cboPromptType.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.SetColumnSpan(Me.cboPromptType, 2)
        Me.cboPromptType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPromptType.FormattingEnabled = True
        Me.cboPromptType.Items.AddRange(New Object() {"Customizable Instructions", "Read-only Instructions", "Database Instructions"})
        Me.cboPromptType.Location = New System.Drawing.Point(120, 32)
        Me.cboPromptType.Name = "cboPromptType"
        Me.cboPromptType.Size = New System.Drawing.Size(665, 23)
        Me.cboPromptType.TabIndex = 0
        '
        'frmAIConfig
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(800, 450)
        Me.ControlBox = False
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Name = "frmAIConfig"
        Me.Padding = New System.Windows.Forms.Padding(6)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "AI System Prompt Editor"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.mnuReset.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents cboAssistantType As System.Windows.Forms.ComboBox
    Friend WithEvents txtSystemPrompts As System.Windows.Forms.TextBox
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents lblNote As System.Windows.Forms.Label
    Friend WithEvents btnResetPrompts As Controls.SplitButton
    Friend WithEvents mnuReset As ContextMenuStrip
    Friend WithEvents mnuResetOne As ToolStripMenuItem
    Friend WithEvents mnuResetAll As ToolStripMenuItem
    Friend WithEvents lblPromptType As Label
    Friend WithEvents lblAssistantType As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents cboPromptType As ComboBox
    Friend WithEvents HelpProvider1 As HelpProvider
End Class
