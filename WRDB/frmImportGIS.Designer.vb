<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmImportGIS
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmImportGIS))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.chkMetObs = New System.Windows.Forms.CheckBox()
        Me.chkUSGSDaily = New System.Windows.Forms.CheckBox()
        Me.chkUSGSWQ = New System.Windows.Forms.CheckBox()
        Me.chkUSGSFlow = New System.Windows.Forms.CheckBox()
        Me.chkSTORETModern = New System.Windows.Forms.CheckBox()
        Me.chkSTORETLegacy = New System.Windows.Forms.CheckBox()
        Me.chkSTORETMod = New System.Windows.Forms.CheckBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.chkMetComp = New System.Windows.Forms.CheckBox()
        Me.chkAll = New System.Windows.Forms.CheckBox()
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.cboConvGroup = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.btnOK, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnCancel, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(181, 414)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(170, 33)
        Me.TableLayoutPanel1.TabIndex = 6
        '
        'btnOK
        '
        Me.btnOK.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnOK.Location = New System.Drawing.Point(3, 3)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(78, 27)
        Me.btnOK.TabIndex = 0
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(88, 3)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(78, 27)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.BackColor = System.Drawing.SystemColors.Info
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Location = New System.Drawing.Point(14, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(337, 123)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = resources.GetString("Label1.Text")
        '
        'chkMetObs
        '
        Me.chkMetObs.AutoSize = True
        Me.HelpProvider1.SetHelpString(Me.chkMetObs, "Import data contained in the Met.wdm file and station information contained in si" & _
        "milarly named GIS layer (.dbf file). Only the observed data are imported.")
        Me.chkMetObs.Location = New System.Drawing.Point(3, 3)
        Me.chkMetObs.Name = "chkMetObs"
        Me.HelpProvider1.SetShowHelp(Me.chkMetObs, True)
        Me.chkMetObs.Size = New System.Drawing.Size(185, 19)
        Me.chkMetObs.TabIndex = 0
        Me.chkMetObs.Text = "Meteorologic Data (&Observed)"
        Me.chkMetObs.UseVisualStyleBackColor = True
        '
        'chkUSGSDaily
        '
        Me.chkUSGSDaily.AutoSize = True
        Me.HelpProvider1.SetHelpString(Me.chkUSGSDaily, resources.GetString("chkUSGSDaily.HelpString"))
        Me.chkUSGSDaily.Location = New System.Drawing.Point(3, 57)
        Me.chkUSGSDaily.Name = "chkUSGSDaily"
        Me.HelpProvider1.SetShowHelp(Me.chkUSGSDaily, True)
        Me.chkUSGSDaily.Size = New System.Drawing.Size(226, 19)
        Me.chkUSGSDaily.TabIndex = 2
        Me.chkUSGSDaily.Text = "USGS/NWIS Average &Daily Streamflow"
        Me.chkUSGSDaily.UseVisualStyleBackColor = True
        '
        'chkUSGSWQ
        '
        Me.chkUSGSWQ.AutoSize = True
        Me.HelpProvider1.SetHelpString(Me.chkUSGSWQ, resources.GetString("chkUSGSWQ.HelpString"))
        Me.chkUSGSWQ.Location = New System.Drawing.Point(3, 110)
        Me.chkUSGSWQ.Name = "chkUSGSWQ"
        Me.HelpProvider1.SetShowHelp(Me.chkUSGSWQ, True)
        Me.chkUSGSWQ.Size = New System.Drawing.Size(190, 19)
        Me.chkUSGSWQ.TabIndex = 4
        Me.chkUSGSWQ.Text = "USGS/NWIS Water &Quality Data"
        Me.chkUSGSWQ.UseVisualStyleBackColor = True
        '
        'chkUSGSFlow
        '
        Me.chkUSGSFlow.AutoSize = True
        Me.HelpProvider1.SetHelpString(Me.chkUSGSFlow, resources.GetString("chkUSGSFlow.HelpString"))
        Me.chkUSGSFlow.Location = New System.Drawing.Point(3, 83)
        Me.chkUSGSFlow.Name = "chkUSGSFlow"
        Me.HelpProvider1.SetShowHelp(Me.chkUSGSFlow, True)
        Me.chkUSGSFlow.Size = New System.Drawing.Size(232, 19)
        Me.chkUSGSFlow.TabIndex = 3
        Me.chkUSGSFlow.Text = "USGS/NWIS &Streamflow Measurements"
        Me.chkUSGSFlow.UseVisualStyleBackColor = True
        '
        'chkSTORETModern
        '
        Me.chkSTORETModern.AutoSize = True
        Me.HelpProvider1.SetHelpString(Me.chkSTORETModern, resources.GetString("chkSTORETModern.HelpString"))
        Me.chkSTORETModern.Location = New System.Drawing.Point(3, 163)
        Me.chkSTORETModern.Name = "chkSTORETModern"
        Me.HelpProvider1.SetShowHelp(Me.chkSTORETModern, True)
        Me.chkSTORETModern.Size = New System.Drawing.Size(161, 19)
        Me.chkSTORETModern.TabIndex = 6
        Me.chkSTORETModern.Text = "&Modernized STORET Data"
        Me.chkSTORETModern.UseVisualStyleBackColor = True
        '
        'chkSTORETLegacy
        '
        Me.chkSTORETLegacy.AutoSize = True
        Me.HelpProvider1.SetHelpString(Me.chkSTORETLegacy, resources.GetString("chkSTORETLegacy.HelpString"))
        Me.chkSTORETLegacy.Location = New System.Drawing.Point(3, 136)
        Me.chkSTORETLegacy.Name = "chkSTORETLegacy"
        Me.HelpProvider1.SetShowHelp(Me.chkSTORETLegacy, True)
        Me.chkSTORETLegacy.Size = New System.Drawing.Size(135, 19)
        Me.chkSTORETLegacy.TabIndex = 5
        Me.chkSTORETLegacy.Text = "&Legacy STORET Data"
        Me.chkSTORETLegacy.UseVisualStyleBackColor = True
        '
        'chkSTORETMod
        '
        Me.chkSTORETMod.AutoSize = True
        Me.chkSTORETMod.Enabled = False
        Me.chkSTORETMod.Location = New System.Drawing.Point(3, 189)
        Me.chkSTORETMod.Name = "chkSTORETMod"
        Me.chkSTORETMod.Size = New System.Drawing.Size(161, 19)
        Me.chkSTORETMod.TabIndex = 7
        Me.chkSTORETMod.Text = "M&odernized STORET Data"
        Me.chkSTORETMod.UseVisualStyleBackColor = True
        Me.chkSTORETMod.Visible = False
        '
        'Panel1
        '
        Me.Panel1.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Controls.Add(Me.chkMetComp)
        Me.Panel1.Controls.Add(Me.chkMetObs)
        Me.Panel1.Controls.Add(Me.chkSTORETMod)
        Me.Panel1.Controls.Add(Me.chkUSGSDaily)
        Me.Panel1.Controls.Add(Me.chkSTORETLegacy)
        Me.Panel1.Controls.Add(Me.chkUSGSWQ)
        Me.Panel1.Controls.Add(Me.chkSTORETModern)
        Me.Panel1.Controls.Add(Me.chkUSGSFlow)
        Me.Panel1.Location = New System.Drawing.Point(34, 149)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(298, 193)
        Me.Panel1.TabIndex = 1
        '
        'chkMetComp
        '
        Me.chkMetComp.AutoSize = True
        Me.HelpProvider1.SetHelpString(Me.chkMetComp, "Import data contained in the Met.wdm file and station information contained in si" & _
        "milarly named GIS layer (.dbf file). Only the computed data are imported.")
        Me.chkMetComp.Location = New System.Drawing.Point(3, 30)
        Me.chkMetComp.Name = "chkMetComp"
        Me.HelpProvider1.SetShowHelp(Me.chkMetComp, True)
        Me.chkMetComp.Size = New System.Drawing.Size(192, 19)
        Me.chkMetComp.TabIndex = 1
        Me.chkMetComp.Text = "Meteorologic Data (&Computed)"
        Me.chkMetComp.UseVisualStyleBackColor = True
        '
        'chkAll
        '
        Me.chkAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkAll.AutoSize = True
        Me.chkAll.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HelpProvider1.SetHelpString(Me.chkAll, "Click this to instantly check and uncheck all checkboxes above.")
        Me.chkAll.Location = New System.Drawing.Point(40, 353)
        Me.chkAll.Name = "chkAll"
        Me.HelpProvider1.SetShowHelp(Me.chkAll, True)
        Me.chkAll.Size = New System.Drawing.Size(113, 17)
        Me.chkAll.TabIndex = 2
        Me.chkAll.Text = "Check/Uncheck &All"
        Me.chkAll.UseVisualStyleBackColor = True
        '
        'btnHelp
        '
        Me.btnHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnHelp.BackColor = System.Drawing.Color.Transparent
        Me.btnHelp.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HelpProvider1.SetHelpString(Me.btnHelp, "Display the online help manual topic associated with this form.")
        Me.btnHelp.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnHelp.ImageIndex = 3
        Me.btnHelp.ImageList = Me.ImageList1
        Me.btnHelp.Location = New System.Drawing.Point(14, 418)
        Me.btnHelp.Name = "btnHelp"
        Me.HelpProvider1.SetShowHelp(Me.btnHelp, True)
        Me.btnHelp.Size = New System.Drawing.Size(86, 27)
        Me.btnHelp.TabIndex = 5
        Me.btnHelp.Text = "&Help"
        Me.btnHelp.UseVisualStyleBackColor = True
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Fuchsia
        Me.ImageList1.Images.SetKeyName(0, "Find.bmp")
        Me.ImageList1.Images.SetKeyName(1, "Filter2.bmp")
        Me.ImageList1.Images.SetKeyName(2, "Relationships.bmp")
        Me.ImageList1.Images.SetKeyName(3, "Help.png")
        '
        'cboConvGroup
        '
        Me.cboConvGroup.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboConvGroup.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.cboConvGroup, resources.GetString("cboConvGroup.HelpString"))
        Me.cboConvGroup.Location = New System.Drawing.Point(192, 374)
        Me.cboConvGroup.Name = "cboConvGroup"
        Me.HelpProvider1.SetShowHelp(Me.cboConvGroup, True)
        Me.cboConvGroup.Size = New System.Drawing.Size(140, 23)
        Me.cboConvGroup.Sorted = True
        Me.cboConvGroup.TabIndex = 4
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(36, 377)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(144, 15)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "&PCode Conversion Group:"
        '
        'frmImportGIS
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(365, 462)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cboConvGroup)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.chkAll)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpButton = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmImportGIS"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Import Data from BASINS"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents chkMetObs As System.Windows.Forms.CheckBox
    Friend WithEvents chkUSGSDaily As System.Windows.Forms.CheckBox
    Friend WithEvents chkUSGSWQ As System.Windows.Forms.CheckBox
    Friend WithEvents chkUSGSFlow As System.Windows.Forms.CheckBox
    Friend WithEvents chkSTORETModern As System.Windows.Forms.CheckBox
    Friend WithEvents chkSTORETLegacy As System.Windows.Forms.CheckBox
    Friend WithEvents chkSTORETMod As System.Windows.Forms.CheckBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents chkAll As System.Windows.Forms.CheckBox
    Friend WithEvents chkMetComp As System.Windows.Forms.CheckBox
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents cboConvGroup As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label

End Class
