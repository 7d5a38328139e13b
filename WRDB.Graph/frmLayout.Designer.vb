<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmLayout
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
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

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。  
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As ComponentModel.ComponentResourceManager = New ComponentModel.ComponentResourceManager(GetType(frmLayout))
        TableLayoutPanel1 = New TableLayoutPanel()
        cboLayout = New ComboBox()
        Label1 = New Label()
        btnNew = New Button()
        btnDelete = New Button()
        TableLayoutPanel2 = New TableLayoutPanel()
        cboRows = New ComboBox()
        Label2 = New Label()
        Label3 = New Label()
        cboCols = New ComboBox()
        chkAuto = New CheckBox()
        tblLayout = New TableLayoutPanel()
        cboC0R0 = New ComboBox()
        cboC1R0 = New ComboBox()
        cboC1R1 = New ComboBox()
        cboC0R1 = New ComboBox()
        cboC0R2 = New ComboBox()
        cboC1R2 = New ComboBox()
        btnClose = New Button()
        tblOrientation = New TableLayoutPanel()
        optPortrait = New RadioButton()
        optLandscape = New RadioButton()
        TableLayoutPanel4 = New TableLayoutPanel()
        Label4 = New Label()
        chkBorders = New CheckBox()
        Label5 = New Label()
        Label6 = New Label()
        Label7 = New Label()
        txtLeft = New TextBox()
        txtTop = New TextBox()
        txtBottom = New TextBox()
        txtRight = New TextBox()
        txtRowCol = New TextBox()
        Label8 = New Label()
        tblPreview = New TableLayoutPanel()
        Panel1 = New Panel()
        PictureBox2 = New PictureBox()
        PictureBox1 = New PictureBox()
        tblMultiPage = New TableLayoutPanel()
        sclPage = New HScrollBar()
        btnRemovePage = New Button()
        btnAddPage = New Button()
        chkHide = New CheckBox()
        HelpProvider1 = New HelpProvider()
        btnHelp = New Button()
        TableLayoutPanel5 = New TableLayoutPanel()
        TableLayoutPanel6 = New TableLayoutPanel()
        Label9 = New Label()
        lblPreview = New Label()
        Label11 = New Label()
        Label12 = New Label()
        TableLayoutPanel1.SuspendLayout()
        TableLayoutPanel2.SuspendLayout()
        tblLayout.SuspendLayout()
        tblOrientation.SuspendLayout()
        TableLayoutPanel4.SuspendLayout()
        tblPreview.SuspendLayout()
        Panel1.SuspendLayout()
        CType(PictureBox2, ComponentModel.ISupportInitialize).BeginInit()
        CType(PictureBox1, ComponentModel.ISupportInitialize).BeginInit()
        tblMultiPage.SuspendLayout()
        TableLayoutPanel5.SuspendLayout()
        TableLayoutPanel6.SuspendLayout()
        SuspendLayout()
        ' 
        ' TableLayoutPanel1
        ' 
        TableLayoutPanel1.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        TableLayoutPanel1.ColumnCount = 4
        TableLayoutPanel5.SetColumnSpan(TableLayoutPanel1, 2)
        TableLayoutPanel1.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel1.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 50F))
        TableLayoutPanel1.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel1.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel1.Controls.Add(cboLayout, 1, 0)
        TableLayoutPanel1.Controls.Add(Label1, 0, 0)
        TableLayoutPanel1.Controls.Add(btnNew, 2, 0)
        TableLayoutPanel1.Controls.Add(btnDelete, 3, 0)
        TableLayoutPanel1.Location = New Point(2, 2)
        TableLayoutPanel1.Margin = New Padding(2)
        TableLayoutPanel1.Name = "TableLayoutPanel1"
        TableLayoutPanel1.RowCount = 1
        TableLayoutPanel1.RowStyles.Add(New RowStyle(SizeType.Percent, 50F))
        TableLayoutPanel1.Size = New Size(566, 31)
        TableLayoutPanel1.TabIndex = 0
        ' 
        ' cboLayout
        ' 
        cboLayout.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        cboLayout.DropDownStyle = ComboBoxStyle.DropDownList
        cboLayout.FormattingEnabled = True
        HelpProvider1.SetHelpString(cboLayout, "Select the desired names layout from this list. The 'Default' layout is always automatically created for you, designed to print a single graph per page.")
        cboLayout.Location = New Point(94, 4)
        cboLayout.Margin = New Padding(2)
        cboLayout.Name = "cboLayout"
        HelpProvider1.SetShowHelp(cboLayout, True)
        cboLayout.Size = New Size(356, 23)
        cboLayout.TabIndex = 1
        ' 
        ' Label1
        ' 
        Label1.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        Label1.AutoSize = True
        Label1.Location = New Point(2, 8)
        Label1.Margin = New Padding(2, 0, 2, 0)
        Label1.Name = "Label1"
        Label1.Size = New Size(88, 15)
        Label1.TabIndex = 0
        Label1.Text = "Named La&yout:"
        ' 
        ' btnNew
        ' 
        btnNew.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        btnNew.AutoSize = True
        btnNew.AutoSizeMode = AutoSizeMode.GrowAndShrink
        HelpProvider1.SetHelpString(btnNew, "Add a new layout; you will first be prompted to enter a new layout name, then you can specify the settings associated with the new layout.")
        btnNew.Location = New Point(454, 3)
        btnNew.Margin = New Padding(2)
        btnNew.Name = "btnNew"
        HelpProvider1.SetShowHelp(btnNew, True)
        btnNew.Size = New Size(56, 25)
        btnNew.TabIndex = 2
        btnNew.Text = " &New... "
        btnNew.UseVisualStyleBackColor = True
        ' 
        ' btnDelete
        ' 
        btnDelete.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        btnDelete.AutoSize = True
        btnDelete.AutoSizeMode = AutoSizeMode.GrowAndShrink
        HelpProvider1.SetHelpString(btnDelete, "Delete the currently selected layout (you will be asked to confirm).")
        btnDelete.Location = New Point(514, 3)
        btnDelete.Margin = New Padding(2)
        btnDelete.Name = "btnDelete"
        HelpProvider1.SetShowHelp(btnDelete, True)
        btnDelete.Size = New Size(50, 25)
        btnDelete.TabIndex = 3
        btnDelete.Text = "&Delete"
        btnDelete.UseVisualStyleBackColor = True
        ' 
        ' TableLayoutPanel2
        ' 
        TableLayoutPanel2.ColumnCount = 2
        TableLayoutPanel2.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel2.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 50F))
        TableLayoutPanel2.Controls.Add(cboRows, 1, 0)
        TableLayoutPanel2.Controls.Add(Label2, 0, 0)
        TableLayoutPanel2.Controls.Add(Label3, 0, 1)
        TableLayoutPanel2.Controls.Add(cboCols, 1, 1)
        TableLayoutPanel2.Location = New Point(2, 62)
        TableLayoutPanel2.Margin = New Padding(2)
        TableLayoutPanel2.Name = "TableLayoutPanel2"
        TableLayoutPanel2.RowCount = 2
        TableLayoutPanel2.RowStyles.Add(New RowStyle(SizeType.Percent, 50F))
        TableLayoutPanel2.RowStyles.Add(New RowStyle(SizeType.Percent, 50F))
        TableLayoutPanel2.Size = New Size(167, 50)
        TableLayoutPanel2.TabIndex = 3
        ' 
        ' cboRows
        ' 
        cboRows.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        cboRows.DropDownStyle = ComboBoxStyle.DropDownList
        cboRows.FormattingEnabled = True
        HelpProvider1.SetHelpString(cboRows, "Specify the desired number of rows per page.")
        cboRows.Items.AddRange(New Object() {"1", "2", "3"})
        cboRows.Location = New Point(100, 2)
        cboRows.Margin = New Padding(2)
        cboRows.Name = "cboRows"
        HelpProvider1.SetShowHelp(cboRows, True)
        cboRows.Size = New Size(65, 23)
        cboRows.TabIndex = 1
        ' 
        ' Label2
        ' 
        Label2.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        Label2.AutoSize = True
        Label2.Location = New Point(2, 5)
        Label2.Margin = New Padding(2, 0, 2, 0)
        Label2.Name = "Label2"
        Label2.Size = New Size(94, 15)
        Label2.TabIndex = 0
        Label2.Text = "No. of Ro&ws:"
        ' 
        ' Label3
        ' 
        Label3.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        Label3.AutoSize = True
        Label3.Location = New Point(2, 30)
        Label3.Margin = New Padding(2, 0, 2, 0)
        Label3.Name = "Label3"
        Label3.Size = New Size(94, 15)
        Label3.TabIndex = 2
        Label3.Text = "No. of &Columns:"
        ' 
        ' cboCols
        ' 
        cboCols.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        cboCols.DropDownStyle = ComboBoxStyle.DropDownList
        cboCols.FormattingEnabled = True
        HelpProvider1.SetHelpString(cboCols, "Specify the desired number of columns per page.")
        cboCols.Items.AddRange(New Object() {"1", "2"})
        cboCols.Location = New Point(100, 27)
        cboCols.Margin = New Padding(2)
        cboCols.Name = "cboCols"
        HelpProvider1.SetShowHelp(cboCols, True)
        cboCols.Size = New Size(65, 23)
        cboCols.TabIndex = 3
        ' 
        ' chkAuto
        ' 
        chkAuto.Anchor = AnchorStyles.None
        chkAuto.AutoSize = True
        tblPreview.SetColumnSpan(chkAuto, 3)
        HelpProvider1.SetHelpString(chkAuto, "If checked, graphs will be automatically assigned to the cells on the page and multiple pages will be printed if necessary.")
        chkAuto.Location = New Point(90, 367)
        chkAuto.Margin = New Padding(2)
        chkAuto.Name = "chkAuto"
        HelpProvider1.SetShowHelp(chkAuto, True)
        chkAuto.Size = New Size(215, 19)
        chkAuto.TabIndex = 2
        chkAuto.Text = "&Automatically assign graphs to cells"
        chkAuto.UseVisualStyleBackColor = True
        ' 
        ' tblLayout
        ' 
        tblLayout.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        tblLayout.BackColor = SystemColors.Window
        tblLayout.BackgroundImageLayout = ImageLayout.None
        tblLayout.CellBorderStyle = TableLayoutPanelCellBorderStyle.[Single]
        tblLayout.ColumnCount = 2
        tblLayout.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 50F))
        tblLayout.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 50F))
        tblLayout.Controls.Add(cboC0R0, 0, 0)
        tblLayout.Controls.Add(cboC1R0, 1, 0)
        tblLayout.Controls.Add(cboC1R1, 1, 1)
        tblLayout.Controls.Add(cboC0R1, 0, 1)
        tblLayout.Controls.Add(cboC0R2, 0, 2)
        tblLayout.Controls.Add(cboC1R2, 1, 2)
        tblLayout.Location = New Point(8, 10)
        tblLayout.Margin = New Padding(2)
        tblLayout.Name = "tblLayout"
        tblLayout.RowCount = 3
        tblLayout.RowStyles.Add(New RowStyle(SizeType.Percent, 50F))
        tblLayout.RowStyles.Add(New RowStyle(SizeType.Percent, 50F))
        tblLayout.RowStyles.Add(New RowStyle(SizeType.Percent, 50F))
        tblLayout.Size = New Size(249, 303)
        tblLayout.TabIndex = 0
        ' 
        ' cboC0R0
        ' 
        cboC0R0.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        cboC0R0.DropDownStyle = ComboBoxStyle.DropDownList
        cboC0R0.DropDownWidth = 200
        cboC0R0.FormattingEnabled = True
        HelpProvider1.SetHelpString(cboC0R0, "If 'Automatically assign graphs to cells' is not checked, you must assign specific graph tabs to the cells on the page. In this case, only a single page will be printed.")
        cboC0R0.Items.AddRange(New Object() {"1", "2", "3"})
        cboC0R0.Location = New Point(3, 39)
        cboC0R0.Margin = New Padding(2)
        cboC0R0.Name = "cboC0R0"
        HelpProvider1.SetShowHelp(cboC0R0, True)
        cboC0R0.Size = New Size(119, 23)
        cboC0R0.TabIndex = 0
        ' 
        ' cboC1R0
        ' 
        cboC1R0.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        cboC1R0.DropDownStyle = ComboBoxStyle.DropDownList
        cboC1R0.DropDownWidth = 200
        cboC1R0.FormattingEnabled = True
        HelpProvider1.SetHelpString(cboC1R0, "If 'Automatically assign graphs to cells' is not checked, you must assign specific graph tabs to the cells on the page. In this case, only a single page will be printed.")
        cboC1R0.Items.AddRange(New Object() {"1", "2", "3"})
        cboC1R0.Location = New Point(127, 39)
        cboC1R0.Margin = New Padding(2)
        cboC1R0.Name = "cboC1R0"
        HelpProvider1.SetShowHelp(cboC1R0, True)
        cboC1R0.Size = New Size(119, 23)
        cboC1R0.TabIndex = 1
        ' 
        ' cboC1R1
        ' 
        cboC1R1.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        cboC1R1.DropDownStyle = ComboBoxStyle.DropDownList
        cboC1R1.DropDownWidth = 200
        cboC1R1.FormattingEnabled = True
        HelpProvider1.SetHelpString(cboC1R1, "If 'Automatically assign graphs to cells' is not checked, you must assign specific graph tabs to the cells on the page. In this case, only a single page will be printed.")
        cboC1R1.Items.AddRange(New Object() {"1", "2", "3"})
        cboC1R1.Location = New Point(127, 139)
        cboC1R1.Margin = New Padding(2)
        cboC1R1.Name = "cboC1R1"
        HelpProvider1.SetShowHelp(cboC1R1, True)
        cboC1R1.Size = New Size(119, 23)
        cboC1R1.TabIndex = 3
        ' 
        ' cboC0R1
        ' 
        cboC0R1.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        cboC0R1.DropDownStyle = ComboBoxStyle.DropDownList
        cboC0R1.DropDownWidth = 200
        cboC0R1.FormattingEnabled = True
        HelpProvider1.SetHelpString(cboC0R1, "If 'Automatically assign graphs to cells' is not checked, you must assign specific graph tabs to the cells on the page. In this case, only a single page will be printed.")
        cboC0R1.Items.AddRange(New Object() {"1", "2", "3"})
        cboC0R1.Location = New Point(3, 139)
        cboC0R1.Margin = New Padding(2)
        cboC0R1.Name = "cboC0R1"
        HelpProvider1.SetShowHelp(cboC0R1, True)
        cboC0R1.Size = New Size(119, 23)
        cboC0R1.TabIndex = 2
        ' 
        ' cboC0R2
        ' 
        cboC0R2.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        cboC0R2.DropDownStyle = ComboBoxStyle.DropDownList
        cboC0R2.DropDownWidth = 200
        cboC0R2.FormattingEnabled = True
        HelpProvider1.SetHelpString(cboC0R2, "If 'Automatically assign graphs to cells' is not checked, you must assign specific graph tabs to the cells on the page. In this case, only a single page will be printed.")
        cboC0R2.Items.AddRange(New Object() {"1", "2", "3"})
        cboC0R2.Location = New Point(3, 240)
        cboC0R2.Margin = New Padding(2)
        cboC0R2.Name = "cboC0R2"
        HelpProvider1.SetShowHelp(cboC0R2, True)
        cboC0R2.Size = New Size(119, 23)
        cboC0R2.TabIndex = 4
        ' 
        ' cboC1R2
        ' 
        cboC1R2.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        cboC1R2.DropDownStyle = ComboBoxStyle.DropDownList
        cboC1R2.DropDownWidth = 200
        cboC1R2.FormattingEnabled = True
        HelpProvider1.SetHelpString(cboC1R2, "If 'Automatically assign graphs to cells' is not checked, you must assign specific graph tabs to the cells on the page. In this case, only a single page will be printed.")
        cboC1R2.Items.AddRange(New Object() {"1", "2", "3"})
        cboC1R2.Location = New Point(127, 240)
        cboC1R2.Margin = New Padding(2)
        cboC1R2.Name = "cboC1R2"
        HelpProvider1.SetShowHelp(cboC1R2, True)
        cboC1R2.Size = New Size(119, 23)
        cboC1R2.TabIndex = 5
        ' 
        ' btnClose
        ' 
        btnClose.Anchor = AnchorStyles.None
        btnClose.AutoSize = True
        btnClose.AutoSizeMode = AutoSizeMode.GrowAndShrink
        btnClose.DialogResult = DialogResult.Cancel
        btnClose.Location = New Point(496, 2)
        btnClose.Margin = New Padding(2)
        btnClose.Name = "btnClose"
        btnClose.Padding = New Padding(2)
        btnClose.Size = New Size(68, 29)
        btnClose.TabIndex = 2
        btnClose.Text = "   Close   "
        btnClose.UseVisualStyleBackColor = True
        ' 
        ' tblOrientation
        ' 
        tblOrientation.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        tblOrientation.ColumnCount = 1
        tblOrientation.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 50F))
        tblOrientation.Controls.Add(optPortrait, 0, 0)
        tblOrientation.Controls.Add(optLandscape, 0, 1)
        tblOrientation.Location = New Point(2, 141)
        tblOrientation.Margin = New Padding(2)
        tblOrientation.Name = "tblOrientation"
        tblOrientation.RowCount = 2
        tblOrientation.RowStyles.Add(New RowStyle(SizeType.Percent, 50F))
        tblOrientation.RowStyles.Add(New RowStyle(SizeType.Percent, 50F))
        tblOrientation.Size = New Size(167, 47)
        tblOrientation.TabIndex = 5
        ' 
        ' optPortrait
        ' 
        optPortrait.Anchor = AnchorStyles.Left
        optPortrait.AutoSize = True
        HelpProvider1.SetHelpString(optPortrait, "Specify the orientation of the printed page.")
        optPortrait.Location = New Point(2, 2)
        optPortrait.Margin = New Padding(2)
        optPortrait.Name = "optPortrait"
        HelpProvider1.SetShowHelp(optPortrait, True)
        optPortrait.Size = New Size(64, 19)
        optPortrait.TabIndex = 0
        optPortrait.TabStop = True
        optPortrait.Text = "P&ortrait"
        optPortrait.UseVisualStyleBackColor = True
        ' 
        ' optLandscape
        ' 
        optLandscape.Anchor = AnchorStyles.Left
        optLandscape.AutoSize = True
        HelpProvider1.SetHelpString(optLandscape, "Specify the orientation of the printed page.")
        optLandscape.Location = New Point(2, 25)
        optLandscape.Margin = New Padding(2)
        optLandscape.Name = "optLandscape"
        HelpProvider1.SetShowHelp(optLandscape, True)
        optLandscape.Size = New Size(81, 19)
        optLandscape.TabIndex = 1
        optLandscape.TabStop = True
        optLandscape.Text = "L&andscape"
        optLandscape.UseVisualStyleBackColor = True
        ' 
        ' TableLayoutPanel4
        ' 
        TableLayoutPanel4.ColumnCount = 4
        TableLayoutPanel4.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel4.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 50F))
        TableLayoutPanel4.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel4.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 50F))
        TableLayoutPanel4.Controls.Add(Label4, 0, 0)
        TableLayoutPanel4.Controls.Add(chkBorders, 0, 3)
        TableLayoutPanel4.Controls.Add(Label5, 2, 0)
        TableLayoutPanel4.Controls.Add(Label6, 0, 1)
        TableLayoutPanel4.Controls.Add(Label7, 2, 1)
        TableLayoutPanel4.Controls.Add(txtLeft, 1, 0)
        TableLayoutPanel4.Controls.Add(txtTop, 1, 1)
        TableLayoutPanel4.Controls.Add(txtBottom, 3, 1)
        TableLayoutPanel4.Controls.Add(txtRight, 3, 0)
        TableLayoutPanel4.Controls.Add(txtRowCol, 3, 2)
        TableLayoutPanel4.Controls.Add(Label8, 0, 2)
        TableLayoutPanel4.Location = New Point(2, 217)
        TableLayoutPanel4.Margin = New Padding(2)
        TableLayoutPanel4.Name = "TableLayoutPanel4"
        TableLayoutPanel4.RowCount = 4
        TableLayoutPanel4.RowStyles.Add(New RowStyle(SizeType.Percent, 25F))
        TableLayoutPanel4.RowStyles.Add(New RowStyle(SizeType.Percent, 25F))
        TableLayoutPanel4.RowStyles.Add(New RowStyle(SizeType.Percent, 25F))
        TableLayoutPanel4.RowStyles.Add(New RowStyle(SizeType.Percent, 25F))
        TableLayoutPanel4.Size = New Size(167, 101)
        TableLayoutPanel4.TabIndex = 7
        ' 
        ' Label4
        ' 
        Label4.Anchor = AnchorStyles.Left
        Label4.AutoSize = True
        Label4.Location = New Point(2, 5)
        Label4.Margin = New Padding(2, 0, 2, 0)
        Label4.Name = "Label4"
        Label4.Size = New Size(30, 15)
        Label4.TabIndex = 0
        Label4.Text = "&Left:"
        ' 
        ' chkBorders
        ' 
        chkBorders.Anchor = AnchorStyles.Left
        chkBorders.AutoSize = True
        TableLayoutPanel4.SetColumnSpan(chkBorders, 4)
        HelpProvider1.SetHelpString(chkBorders, "If checked, borders will be drawn around each graph.")
        chkBorders.Location = New Point(2, 78)
        chkBorders.Margin = New Padding(2)
        chkBorders.Name = "chkBorders"
        HelpProvider1.SetShowHelp(chkBorders, True)
        chkBorders.Size = New Size(163, 19)
        chkBorders.TabIndex = 10
        chkBorders.Text = "&Draw borders around graphs"
        chkBorders.UseVisualStyleBackColor = True
        ' 
        ' Label5
        ' 
        Label5.Anchor = AnchorStyles.Left
        Label5.AutoSize = True
        Label5.Location = New Point(75, 5)
        Label5.Margin = New Padding(2, 0, 2, 0)
        Label5.Name = "Label5"
        Label5.Size = New Size(38, 15)
        Label5.TabIndex = 2
        Label5.Text = "&Right:"
        ' 
        ' Label6
        ' 
        Label6.Anchor = AnchorStyles.Left
        Label6.AutoSize = True
        Label6.Location = New Point(2, 30)
        Label6.Margin = New Padding(2, 0, 2, 0)
        Label6.Name = "Label6"
        Label6.Size = New Size(30, 15)
        Label6.TabIndex = 4
        Label6.Text = "&Top:"
        ' 
        ' Label7
        ' 
        Label7.Anchor = AnchorStyles.Left
        Label7.AutoSize = True
        Label7.Location = New Point(75, 30)
        Label7.Margin = New Padding(2, 0, 2, 0)
        Label7.Name = "Label7"
        Label7.Size = New Size(50, 15)
        Label7.TabIndex = 6
        Label7.Text = "&Bottom:"
        ' 
        ' txtLeft
        ' 
        txtLeft.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        HelpProvider1.SetHelpString(txtLeft, "Specify the margins for the printed page.")
        txtLeft.Location = New Point(36, 2)
        txtLeft.Margin = New Padding(2)
        txtLeft.Name = "txtLeft"
        HelpProvider1.SetShowHelp(txtLeft, True)
        txtLeft.Size = New Size(35, 23)
        txtLeft.TabIndex = 1
        ' 
        ' txtTop
        ' 
        txtTop.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        HelpProvider1.SetHelpString(txtTop, "Specify the margins for the printed page.")
        txtTop.Location = New Point(36, 27)
        txtTop.Margin = New Padding(2)
        txtTop.Name = "txtTop"
        HelpProvider1.SetShowHelp(txtTop, True)
        txtTop.Size = New Size(35, 23)
        txtTop.TabIndex = 5
        ' 
        ' txtBottom
        ' 
        txtBottom.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        HelpProvider1.SetHelpString(txtBottom, "Specify the margins for the printed page.")
        txtBottom.Location = New Point(129, 27)
        txtBottom.Margin = New Padding(2)
        txtBottom.Name = "txtBottom"
        HelpProvider1.SetShowHelp(txtBottom, True)
        txtBottom.Size = New Size(36, 23)
        txtBottom.TabIndex = 7
        ' 
        ' txtRight
        ' 
        txtRight.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        HelpProvider1.SetHelpString(txtRight, "Specify the margins for the printed page.")
        txtRight.Location = New Point(129, 2)
        txtRight.Margin = New Padding(2)
        txtRight.Name = "txtRight"
        HelpProvider1.SetShowHelp(txtRight, True)
        txtRight.Size = New Size(36, 23)
        txtRight.TabIndex = 3
        ' 
        ' txtRowCol
        ' 
        txtRowCol.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        HelpProvider1.SetHelpString(txtRowCol, "Specify the margin to use between columns and rows.")
        txtRowCol.Location = New Point(129, 52)
        txtRowCol.Margin = New Padding(2)
        txtRowCol.Name = "txtRowCol"
        HelpProvider1.SetShowHelp(txtRowCol, True)
        txtRowCol.Size = New Size(36, 23)
        txtRowCol.TabIndex = 9
        ' 
        ' Label8
        ' 
        Label8.Anchor = AnchorStyles.Left
        Label8.AutoSize = True
        TableLayoutPanel4.SetColumnSpan(Label8, 3)
        Label8.Location = New Point(2, 50)
        Label8.Margin = New Padding(2, 0, 2, 0)
        Label8.Name = "Label8"
        Label8.Size = New Size(81, 25)
        Label8.TabIndex = 8
        Label8.Text = "Row/Column &Margins:"
        ' 
        ' tblPreview
        ' 
        tblPreview.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        tblPreview.ColumnCount = 3
        tblPreview.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 15F))
        tblPreview.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 70F))
        tblPreview.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 15F))
        tblPreview.Controls.Add(Panel1, 1, 1)
        tblPreview.Controls.Add(chkAuto, 0, 4)
        tblPreview.Controls.Add(tblMultiPage, 0, 3)
        tblPreview.Location = New Point(173, 62)
        tblPreview.Margin = New Padding(2)
        tblPreview.Name = "tblPreview"
        tblPreview.RowCount = 5
        TableLayoutPanel5.SetRowSpan(tblPreview, 5)
        tblPreview.RowStyles.Add(New RowStyle(SizeType.Percent, 1F))
        tblPreview.RowStyles.Add(New RowStyle(SizeType.Percent, 98F))
        tblPreview.RowStyles.Add(New RowStyle(SizeType.Percent, 1F))
        tblPreview.RowStyles.Add(New RowStyle(SizeType.Absolute, 29F))
        tblPreview.RowStyles.Add(New RowStyle())
        tblPreview.Size = New Size(395, 389)
        tblPreview.TabIndex = 8
        ' 
        ' Panel1
        ' 
        Panel1.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        Panel1.BackColor = SystemColors.Control
        Panel1.Controls.Add(tblLayout)
        Panel1.Controls.Add(PictureBox2)
        Panel1.Controls.Add(PictureBox1)
        Panel1.Location = New Point(61, 5)
        Panel1.Margin = New Padding(2)
        Panel1.Name = "Panel1"
        Panel1.Size = New Size(272, 326)
        Panel1.TabIndex = 0
        ' 
        ' PictureBox2
        ' 
        PictureBox2.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        PictureBox2.BackColor = Color.White
        PictureBox2.Location = New Point(2, 2)
        PictureBox2.Margin = New Padding(2)
        PictureBox2.Name = "PictureBox2"
        PictureBox2.Size = New Size(261, 317)
        PictureBox2.TabIndex = 7
        PictureBox2.TabStop = False
        ' 
        ' PictureBox1
        ' 
        PictureBox1.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        PictureBox1.BackColor = Color.DarkGray
        PictureBox1.Location = New Point(13, 11)
        PictureBox1.Margin = New Padding(2)
        PictureBox1.Name = "PictureBox1"
        PictureBox1.Size = New Size(257, 313)
        PictureBox1.TabIndex = 7
        PictureBox1.TabStop = False
        ' 
        ' tblMultiPage
        ' 
        tblMultiPage.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        tblMultiPage.ColumnCount = 3
        tblPreview.SetColumnSpan(tblMultiPage, 3)
        tblMultiPage.ColumnStyles.Add(New ColumnStyle(SizeType.Absolute, 33F))
        tblMultiPage.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100F))
        tblMultiPage.ColumnStyles.Add(New ColumnStyle(SizeType.Absolute, 33F))
        tblMultiPage.Controls.Add(sclPage, 1, 0)
        tblMultiPage.Controls.Add(btnRemovePage, 0, 0)
        tblMultiPage.Controls.Add(btnAddPage, 2, 0)
        tblMultiPage.Location = New Point(0, 336)
        tblMultiPage.Margin = New Padding(0)
        tblMultiPage.Name = "tblMultiPage"
        tblMultiPage.RowCount = 1
        tblMultiPage.RowStyles.Add(New RowStyle(SizeType.Percent, 100F))
        tblMultiPage.Size = New Size(395, 29)
        tblMultiPage.TabIndex = 1
        ' 
        ' sclPage
        ' 
        sclPage.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        HelpProvider1.SetHelpString(sclPage, "Scrolls among mutiple pages in layout configuration")
        sclPage.LargeChange = 1
        sclPage.Location = New Point(33, 6)
        sclPage.Maximum = 0
        sclPage.Name = "sclPage"
        HelpProvider1.SetShowHelp(sclPage, True)
        sclPage.Size = New Size(329, 17)
        sclPage.TabIndex = 1
        ' 
        ' btnRemovePage
        ' 
        btnRemovePage.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        btnRemovePage.AutoSize = True
        btnRemovePage.AutoSizeMode = AutoSizeMode.GrowAndShrink
        HelpProvider1.SetHelpString(btnRemovePage, "Remove this page from layout configuration")
        btnRemovePage.Image = My.Resources.Resources.DeleteHS
        btnRemovePage.Location = New Point(2, 2)
        btnRemovePage.Margin = New Padding(2)
        btnRemovePage.Name = "btnRemovePage"
        HelpProvider1.SetShowHelp(btnRemovePage, True)
        btnRemovePage.Size = New Size(29, 25)
        btnRemovePage.TabIndex = 0
        btnRemovePage.UseVisualStyleBackColor = True
        ' 
        ' btnAddPage
        ' 
        btnAddPage.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        btnAddPage.AutoSize = True
        btnAddPage.AutoSizeMode = AutoSizeMode.GrowAndShrink
        HelpProvider1.SetHelpString(btnAddPage, "Add additional page to layout configuration.")
        btnAddPage.Image = My.Resources.Resources.NewDocumentHS
        btnAddPage.Location = New Point(364, 2)
        btnAddPage.Margin = New Padding(2)
        btnAddPage.Name = "btnAddPage"
        HelpProvider1.SetShowHelp(btnAddPage, True)
        btnAddPage.Size = New Size(29, 25)
        btnAddPage.TabIndex = 2
        btnAddPage.UseVisualStyleBackColor = True
        ' 
        ' chkHide
        ' 
        chkHide.Anchor = AnchorStyles.Left
        chkHide.AutoSize = True
        HelpProvider1.SetHelpString(chkHide, resources.GetString("chkHide.HelpString"))
        chkHide.Location = New Point(83, 7)
        chkHide.Margin = New Padding(2)
        chkHide.Name = "chkHide"
        HelpProvider1.SetShowHelp(chkHide, True)
        chkHide.Size = New Size(259, 19)
        chkHide.TabIndex = 1
        chkHide.Text = "&Hide this form before printing from now on."
        chkHide.UseVisualStyleBackColor = True
        ' 
        ' btnHelp
        ' 
        btnHelp.Anchor = AnchorStyles.None
        btnHelp.AutoSize = True
        btnHelp.AutoSizeMode = AutoSizeMode.GrowAndShrink
        btnHelp.Image = My.Resources.Resources.Help
        btnHelp.Location = New Point(2, 2)
        btnHelp.Margin = New Padding(2)
        btnHelp.Name = "btnHelp"
        btnHelp.Padding = New Padding(2)
        btnHelp.Size = New Size(77, 29)
        btnHelp.TabIndex = 0
        btnHelp.Text = "  &Help   "
        btnHelp.TextImageRelation = TextImageRelation.ImageBeforeText
        btnHelp.UseVisualStyleBackColor = True
        ' 
        ' TableLayoutPanel5
        ' 
        TableLayoutPanel5.ColumnCount = 2
        TableLayoutPanel5.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel5.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100F))
        TableLayoutPanel5.Controls.Add(TableLayoutPanel6, 0, 7)
        TableLayoutPanel5.Controls.Add(tblPreview, 1, 2)
        TableLayoutPanel5.Controls.Add(TableLayoutPanel4, 0, 6)
        TableLayoutPanel5.Controls.Add(TableLayoutPanel1, 0, 0)
        TableLayoutPanel5.Controls.Add(Label9, 0, 1)
        TableLayoutPanel5.Controls.Add(lblPreview, 1, 1)
        TableLayoutPanel5.Controls.Add(Label11, 0, 3)
        TableLayoutPanel5.Controls.Add(TableLayoutPanel2, 0, 2)
        TableLayoutPanel5.Controls.Add(tblOrientation, 0, 4)
        TableLayoutPanel5.Controls.Add(Label12, 0, 5)
        TableLayoutPanel5.Dock = DockStyle.Fill
        TableLayoutPanel5.Location = New Point(6, 6)
        TableLayoutPanel5.Margin = New Padding(2)
        TableLayoutPanel5.MinimumSize = New Size(568, 483)
        TableLayoutPanel5.Name = "TableLayoutPanel5"
        TableLayoutPanel5.RowCount = 8
        TableLayoutPanel5.RowStyles.Add(New RowStyle())
        TableLayoutPanel5.RowStyles.Add(New RowStyle())
        TableLayoutPanel5.RowStyles.Add(New RowStyle())
        TableLayoutPanel5.RowStyles.Add(New RowStyle())
        TableLayoutPanel5.RowStyles.Add(New RowStyle())
        TableLayoutPanel5.RowStyles.Add(New RowStyle())
        TableLayoutPanel5.RowStyles.Add(New RowStyle(SizeType.Percent, 100F))
        TableLayoutPanel5.RowStyles.Add(New RowStyle())
        TableLayoutPanel5.Size = New Size(570, 490)
        TableLayoutPanel5.TabIndex = 0
        ' 
        ' TableLayoutPanel6
        ' 
        TableLayoutPanel6.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        TableLayoutPanel6.AutoSize = True
        TableLayoutPanel6.AutoSizeMode = AutoSizeMode.GrowAndShrink
        TableLayoutPanel6.ColumnCount = 3
        TableLayoutPanel5.SetColumnSpan(TableLayoutPanel6, 2)
        TableLayoutPanel6.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel6.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100F))
        TableLayoutPanel6.ColumnStyles.Add(New ColumnStyle())
        TableLayoutPanel6.Controls.Add(btnHelp, 0, 0)
        TableLayoutPanel6.Controls.Add(chkHide, 1, 0)
        TableLayoutPanel6.Controls.Add(btnClose, 2, 0)
        TableLayoutPanel6.Location = New Point(2, 455)
        TableLayoutPanel6.Margin = New Padding(2)
        TableLayoutPanel6.Name = "TableLayoutPanel6"
        TableLayoutPanel6.RowCount = 1
        TableLayoutPanel6.RowStyles.Add(New RowStyle())
        TableLayoutPanel6.Size = New Size(566, 33)
        TableLayoutPanel6.TabIndex = 9
        ' 
        ' Label9
        ' 
        Label9.Anchor = AnchorStyles.None
        Label9.AutoSize = True
        Label9.Font = New Font("Segoe UI", 9F, FontStyle.Bold Or FontStyle.Underline)
        Label9.Location = New Point(42, 35)
        Label9.Margin = New Padding(2, 0, 2, 0)
        Label9.Name = "Label9"
        Label9.Padding = New Padding(5)
        Label9.Size = New Size(87, 25)
        Label9.TabIndex = 1
        Label9.Text = "Page Layout:"
        ' 
        ' lblPreview
        ' 
        lblPreview.Anchor = AnchorStyles.None
        lblPreview.AutoSize = True
        lblPreview.Font = New Font("Segoe UI", 9F, FontStyle.Bold Or FontStyle.Underline)
        lblPreview.Location = New Point(288, 35)
        lblPreview.Margin = New Padding(2, 0, 2, 0)
        lblPreview.Name = "lblPreview"
        lblPreview.Padding = New Padding(5)
        lblPreview.Size = New Size(164, 25)
        lblPreview.TabIndex = 2
        lblPreview.Text = "Preview && Pane Selection:"
        ' 
        ' Label11
        ' 
        Label11.Anchor = AnchorStyles.None
        Label11.AutoSize = True
        Label11.Font = New Font("Segoe UI", 9F, FontStyle.Bold Or FontStyle.Underline)
        Label11.Location = New Point(43, 114)
        Label11.Margin = New Padding(2, 0, 2, 0)
        Label11.Name = "Label11"
        Label11.Padding = New Padding(5)
        Label11.Size = New Size(84, 25)
        Label11.TabIndex = 4
        Label11.Text = "Orientation:"
        ' 
        ' Label12
        ' 
        Label12.Anchor = AnchorStyles.None
        Label12.AutoSize = True
        Label12.Font = New Font("Segoe UI", 9F, FontStyle.Bold Or FontStyle.Underline)
        Label12.Location = New Point(30, 190)
        Label12.Margin = New Padding(2, 0, 2, 0)
        Label12.Name = "Label12"
        Label12.Padding = New Padding(5)
        Label12.Size = New Size(110, 25)
        Label12.TabIndex = 6
        Label12.Text = "Margins (inches):"
        ' 
        ' frmLayout
        ' 
        AcceptButton = btnClose
        AutoScaleDimensions = New SizeF(96F, 96F)
        AutoScaleMode = AutoScaleMode.Dpi
        CancelButton = btnClose
        ClientSize = New Size(582, 502)
        Controls.Add(TableLayoutPanel5)
        Font = New Font("Segoe UI", 9F)
        HelpButton = True
        Icon = CType(resources.GetObject("$this.Icon"), Icon)
        Margin = New Padding(2)
        MaximizeBox = False
        MinimizeBox = False
        MinimumSize = New Size(598, 541)
        Name = "frmLayout"
        Padding = New Padding(6)
        SizeGripStyle = SizeGripStyle.Show
        StartPosition = FormStartPosition.CenterParent
        Text = "Page Setup"
        TableLayoutPanel1.ResumeLayout(False)
        TableLayoutPanel1.PerformLayout()
        TableLayoutPanel2.ResumeLayout(False)
        TableLayoutPanel2.PerformLayout()
        tblLayout.ResumeLayout(False)
        tblOrientation.ResumeLayout(False)
        tblOrientation.PerformLayout()
        TableLayoutPanel4.ResumeLayout(False)
        TableLayoutPanel4.PerformLayout()
        tblPreview.ResumeLayout(False)
        tblPreview.PerformLayout()
        Panel1.ResumeLayout(False)
        CType(PictureBox2, ComponentModel.ISupportInitialize).EndInit()
        CType(PictureBox1, ComponentModel.ISupportInitialize).EndInit()
        tblMultiPage.ResumeLayout(False)
        tblMultiPage.PerformLayout()
        TableLayoutPanel5.ResumeLayout(False)
        TableLayoutPanel5.PerformLayout()
        TableLayoutPanel6.ResumeLayout(False)
        TableLayoutPanel6.PerformLayout()
        ResumeLayout(False)
    End Sub
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents cboLayout As ComboBox
    Friend WithEvents Label1 As Label
    Friend WithEvents btnNew As Button
    Friend WithEvents btnDelete As Button
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents cboRows As ComboBox
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents cboCols As ComboBox
    Friend WithEvents tblLayout As TableLayoutPanel
    Friend WithEvents cboC0R0 As ComboBox
    Friend WithEvents cboC1R0 As ComboBox
    Friend WithEvents cboC1R1 As ComboBox
    Friend WithEvents cboC0R1 As ComboBox
    Friend WithEvents cboC0R2 As ComboBox
    Friend WithEvents cboC1R2 As ComboBox
    Friend WithEvents btnClose As Button
    Friend WithEvents chkAuto As CheckBox
    Friend WithEvents tblOrientation As TableLayoutPanel
    Friend WithEvents optPortrait As RadioButton
    Friend WithEvents optLandscape As RadioButton
    Friend WithEvents TableLayoutPanel4 As TableLayoutPanel
    Friend WithEvents Label4 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents tblPreview As TableLayoutPanel
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Label6 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents txtLeft As TextBox
    Friend WithEvents txtTop As TextBox
    Friend WithEvents txtBottom As TextBox
    Friend WithEvents txtRight As TextBox
    Friend WithEvents txtRowCol As TextBox
    Friend WithEvents Label8 As Label
    Friend WithEvents chkBorders As CheckBox
    Friend WithEvents chkHide As CheckBox
    Friend WithEvents HelpProvider1 As HelpProvider
    Friend WithEvents tblMultiPage As TableLayoutPanel
    Friend WithEvents sclPage As HScrollBar
    Friend WithEvents btnRemovePage As Button
    Friend WithEvents btnAddPage As Button
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents PictureBox2 As PictureBox
    Friend WithEvents btnHelp As Button
    Friend WithEvents TableLayoutPanel5 As TableLayoutPanel
    Friend WithEvents Label9 As Label
    Friend WithEvents lblPreview As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents Label12 As Label
    Friend WithEvents TableLayoutPanel6 As TableLayoutPanel
End Class
