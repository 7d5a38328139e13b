<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSelect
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
        Me.components = New System.ComponentModel.Container()
        Me.TableLayoutPanel1 = New TableLayoutPanel()
        Me.lstItems = New ListBox()
        Me.btnCancel = New Button()
        Me.btnOK = New Button()
        Me.btnSelectAll = New Button()
        Me.ToolTip1 = New ToolTip(Me.components)
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New ColumnStyle(SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.lstItems, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnCancel, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.btnOK, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.btnSelectAll, 0, 1)
        Me.TableLayoutPanel1.Dock = DockStyle.Fill
        Me.TableLayoutPanel1.Location = New Point(8, 8)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New RowStyle(SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New RowStyle(SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New Size(280, 331)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'lstItems
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.lstItems, 3)
        Me.lstItems.Dock = DockStyle.Fill
        Me.lstItems.IntegralHeight = False
        Me.lstItems.ItemHeight = 15
        Me.lstItems.Location = New Point(3, 3)
        Me.lstItems.Name = "lstItems"
        Me.lstItems.RightToLeft = RightToLeft.No
        Me.lstItems.Size = New Size(274, 294)
        Me.lstItems.TabIndex = 0
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = AnchorStyles.None
        Me.btnCancel.AutoSize = True
        Me.btnCancel.AutoSizeMode = AutoSizeMode.GrowAndShrink
        Me.btnCancel.DialogResult = DialogResult.Cancel
        Me.btnCancel.Location = New Point(224, 303)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New Size(53, 25)
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.Text = "Cancel"
        '
        'btnOK
        '
        Me.btnOK.Anchor = AnchorStyles.None
        Me.btnOK.AutoSize = True
        Me.btnOK.AutoSizeMode = AutoSizeMode.GrowAndShrink
        Me.btnOK.DialogResult = DialogResult.OK
        Me.btnOK.Location = New Point(161, 303)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New Size(57, 25)
        Me.btnOK.TabIndex = 2
        Me.btnOK.Text = "    OK    "
        '
        'btnSelectAll
        '
        Me.btnSelectAll.Anchor = AnchorStyles.Left
        Me.btnSelectAll.AutoSize = True
        Me.btnSelectAll.AutoSizeMode = AutoSizeMode.GrowAndShrink
        Me.btnSelectAll.Location = New Point(3, 303)
        Me.btnSelectAll.Name = "btnSelectAll"
        Me.btnSelectAll.Size = New Size(65, 25)
        Me.btnSelectAll.TabIndex = 1
        Me.btnSelectAll.Text = "Select &All"
        '
        'frmSelect
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = AutoScaleMode.Dpi
        Me.AutoSizeMode = AutoSizeMode.GrowAndShrink
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New Size(296, 347)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New Font("Segoe UI", 9.0!)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New Size(290, 187)
        Me.Name = "frmSelect"
        Me.Padding = New Padding(8)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = SizeGripStyle.Show
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Text = "Select Item from List"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents btnOK As Button
    Public WithEvents lstItems As ListBox
    Public WithEvents btnSelectAll As Button
    Friend WithEvents btnCancel As Button
    Friend WithEvents ToolTip1 As ToolTip
End Class
