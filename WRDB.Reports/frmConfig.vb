' Shows and edits report-server connection settings together with a list of reports, each pairing
' a display caption with an RDL file name or a server report name. The caller passes the current
' values to the constructor. Load copies them into the text boxes and the grid. The browse and
' select buttons add rows from RDL files on disk, and the view and edit buttons open the selected
' row's file. OK copies the controls back into the public properties and rebuilds dictReports,
' which the caller reads after the dialog closes.
Imports System.IO
Imports Ookii.Dialogs.WinForms
Imports WRDB.Controls
Imports WRDB.Data

Public Class frmConfig
    Inherits Windows.Forms.Form

    ''' <summary>
    ''' Application key used with GetSetting/SaveSetting for the last browsed folder and for the
    ''' saved window position.
    ''' </summary>
    Friend Const REGAPP As String = "WRDB6"

    Public Sub New()
        InitializeComponent()
    End Sub

    Public Sub New(ByVal _ServerURL As String, ByVal _UserName As String, ByVal _Password As String, ByVal _ReportPath As String, ByVal _ReportDir As String,
                   ByVal _Timeout As Integer, ByVal _Project As clsProject, ByVal _ShowAllOwnerRecords As Boolean, ByVal _dictReports As Dictionary(Of String, String))
        InitializeComponent()

        Me.ServerURL = _ServerURL
        Me.UserName = _UserName
        Me.Password = _Password
        Me.ReportPath = _ReportPath
        ' Forces the server report path to be wrapped in slashes, e.g. "Reports" becomes
        ' "/Reports/" and "/Reports/" is left as is.
        If (Not Me.ReportPath.StartsWith("/")) Then
            Me.ReportPath = "/" & Me.ReportPath
        End If
        If (Not Me.ReportPath.EndsWith("/")) Then
            Me.ReportPath &= "/"
        End If
        ' A non-empty local directory gets a trailing backslash, because later code builds file
        ' paths by plain concatenation of the directory and the file name.
        If (Not String.IsNullOrEmpty(_ReportDir) AndAlso Not _ReportDir.EndsWith("\")) Then
            _ReportDir &= "\"
        End If
        Me.ReportDir = _ReportDir
        Me.Timeout = _Timeout
        Me.Project = _Project
        Me.ShowAllOwnerRecords = _ShowAllOwnerRecords
        ' The dictionary reference itself is stored, so Clear and Add in btnOK_Click change the
        ' caller's own dictionary object.
        Me.dictReports = _dictReports
    End Sub

    Public Property dictReports As Dictionary(Of String, String)
    Public Property Password As String
    Public Property Project As clsProject
    Public Property ReportDir As String
    Public Property ReportPath As String
    Public Property ServerURL As String
    Public Property ShowAllOwnerRecords As Boolean
    Public Property Timeout As Integer
    Public Property UserName As String

    ''' <summary>
    ''' Set in Load to a DGVEditor wrapped around dgReports and kept for the life of the form.
    ''' </summary>
    Private dgv As DGVEditor

    Private Sub btnBrowse_Click(sender As Object, e As EventArgs) Handles btnBrowse.Click

        ' allow the user to select a diretcory that contains one or more RDL files
        Dim f As VistaFolderBrowserDialog = New VistaFolderBrowserDialog
        ' The folder dialog opens at the directory already typed; if that is empty it falls back
        ' to the last folder saved in the settings.
        Dim LastDir As String = GetSetting(REGAPP, Me.Name, "LastReportPath")

        f.SelectedPath = txtDirectory.Text
        If f.SelectedPath = "" Then f.SelectedPath = LastDir
        If f.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then

            ' store path
            txtDirectory.Text = f.SelectedPath & "\"
            ' The folder is saved without the trailing backslash that the text box receives.
            SaveSetting(REGAPP, Me.Name, "LastReportPath", f.SelectedPath)
            f.Dispose()
            f = Nothing

            ' determine whether to add all reports or set manually
            Dim result As frmSelectOption.enumResult = frmSelectOption.SelectOption(Me, "Add All Reports?", "Do you want to add all reports using the RDL files found in this folder?", "",
                                                                                    "Yes, add all reports in selected folder.", "No, I will add reports individually by clicking the 'Select Files' button.")
            If (result = frmSelectOption.enumResult.Option1) Then

                ' get all reports in the directory
                Dim lFiles As New List(Of String)
                ' Only the top level of the folder is searched, and only for *.rdl files.
                lFiles.AddRange(My.Computer.FileSystem.GetFiles(Me.txtDirectory.Text, FileIO.SearchOption.SearchTopLevelOnly, "*.rdl"))

                ' add all files in this dierctory to th egrid
                With dgReports
                    ' Starts on the grid's last row, the blank new-row placeholder, so added
                    ' reports never overwrite existing rows.
                    .CurrentCell = .Item(0, .RowCount - 1)
                    Dim itm As Integer

                    For Each FileName As String In lFiles
                        ' Files without "!" are always taken; a name like "PROJ!Monthly
                        ' Summary.rdl" is taken only if "PROJ" matches the current project name,
                        ' ignoring case.
                        If Not FileName.Contains("!") OrElse Path.GetFileNameWithoutExtension(FileName).Split("!")(0).ToUpper = Project.Name.ToUpper Then
                            ' Rows.Add inserts just above the new-row placeholder, so the added
                            ' row sits at RowCount - 2 and becomes current.
                            If .CurrentRow Is Nothing OrElse .CurrentRow.IsNewRow Then
                                .Rows.Add()
                                .CurrentCell = .Item(0, .RowCount - 2)
                            End If

                            ' set report name if ont already
                            If .CurrentRow.Cells(0).Value = "" Then
                                Dim ShortName As String = Path.GetFileNameWithoutExtension(FileName)
                                ' For "PROJ!Monthly Summary.rdl" the text after "!" is used,
                                ' giving "Monthly Summary".
                                If ShortName.Contains("!") Then
                                    ShortName = ShortName.Split("!")(1).Trim
                                End If
                                .CurrentRow.Cells(0).Value = ShortName
                            End If

                            ' save filename
                            .CurrentRow.Cells(1).Value = System.IO.Path.GetFileName(FileName)

                            ' set next blank row
                            .CurrentCell = .Item(0, .RowCount - 1)

                            ' Counts only the files that passed the project filter; this is the
                            ' number shown in the message below.
                            itm += 1
                        End If
                    Next

                    ' sort by report name
                    .Sort(.Columns(0), System.ComponentModel.ListSortDirection.Ascending)

                    ' let the user know how many reports were added
                    WarningMsg(String.Format("A total of {0} reports have been added and have been assigned default names.", itm), "", Nothing, False, "WRDB Reports")
                End With
            End If

        Else
            f.Dispose()
        End If

    End Sub

    Private Sub btnEdit_Click(sender As Object, e As EventArgs) Handles btnEdit.Click

        ' allow the user to edit RDL files
        Dim RDLFile As String = dgReports(1, dgReports.CurrentCellAddress.Y).Value
        If Not String.IsNullOrEmpty(RDLFile) Then

            ' Opens the row's RDL file in Report Builder. The full path is quoted and built as
            ' directory plus file name, which relies on the directory ending in a backslash.
            RunProgram(REGAPP, String.Concat("MSReportBuilder.exe"), "C:\Program Files (x86)\Microsoft SQL Server\Report Builder 2.0\", String.Concat("""" & txtDirectory.Text & RDLFile & """"),
                       "Microsoft Report Builder is a free program available from http://download.microsoft.com; search for 'Report Builder 2.0'. Note that only this version will create RDL files compatible with SQL Server 2008 and this version of the WRDB Report Viewer. You must have Administrator privileges on your computer to install the program.", "", "")
        End If

    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click

        ' save values in dialog to shared variables
        Me.ServerURL = txtServer.Text
        Me.UserName = txtUserName.Text
        Me.Password = txtPassword.Text
        Me.ReportPath = txtPath.Text
        Me.ReportDir = txtDirectory.Text
        ' Val reads leading digits only, so "30s" gives 30 and non-numeric text gives 0.
        Me.Timeout = Val(txtTimeout.Text)

        ' store currently selected report in dictionary
        dictReports.Clear()

        With dgReports
            ' Stops at Count - 2 to skip the trailing new-row placeholder, which adding rows keeps
            ' present.
            For row As Integer = 0 To .Rows.Count - 2
                ' swap out colon for semicolon in report name
                Dim ReportCaption As String = .Item(0, row).Value
                ' Neither ':' nor '=' is allowed to reach the stored captions or names; ':'
                ' becomes ';' and '=' becomes '-'. A Nothing cell becomes "" first.
                ReportCaption = If(ReportCaption, "").Replace(":", ";").Replace("=", "-")
                Dim ReportName As String = .Item(1, row).Value
                ReportName = If(ReportName, "").Replace(":", ";").Replace("=", "-")
                ' Rows missing either value are dropped, and for a repeated caption only the first
                ' row in grid order is kept.
                If Not String.IsNullOrEmpty(ReportCaption) AndAlso
                    Not String.IsNullOrEmpty(ReportName) AndAlso
                    Not dictReports.ContainsKey(ReportCaption) Then dictReports.Add(ReportCaption, ReportName)
            Next
        End With

    End Sub

    Private Sub btnSelect_Click(sender As Object, e As EventArgs) Handles btnSelect.Click

        ' make sure the target directory exists
        If String.IsNullOrEmpty(txtDirectory.Text) OrElse Not My.Computer.FileSystem.DirectoryExists(txtDirectory.Text) Then
            ' Selection works only from a local folder; names of reports on a server have to be
            ' typed into the grid.
            WarningMsg("A valid Report Directory must be entered above. Note that it is not possible to select reports that are stored on a Report Server (the names must be typed).", "", Nothing, False, "WRDB Warning")
            Return
        End If

        ' present the user with an OpenFileDialog
        Dim f As New OpenFileDialog With {
                .AddExtension = True,
                .CheckFileExists = True,
                .DefaultExt = ".rdl",
                .Filter = "Report Builder files|*.rdl",
                .InitialDirectory = txtDirectory.Text,
                .Multiselect = True}
        ' Multiselect lets several RDL files be added in one pass; SafeFileNames gives the names
        ' without their folder.
        If f.ShowDialog() = Windows.Forms.DialogResult.OK Then

            ' now process each file selected
            For Each FileName As String In f.SafeFileNames

                ' get file properties and set initial report name
                Dim info As New RdlViewer.clsReportInfo(f.FileName)
                Dim ans As DialogResult
                info.Initialize()
                ' A description is shown only when one file is chosen; literal "\n" sequences in
                ' it become line breaks. Answering No leaves the whole handler without adding that
                ' file.
                If info.ReportProperties.Description <> "" And f.FileNames.Length = 1 Then ' only displ;ay description for single file selection
                    ans = MessageBox.Show(Me, info.ReportProperties.Description.Replace("\n", vbCr) & vbCr & vbCr & "Select this report?", Path.GetFileNameWithoutExtension(FileName), MessageBoxButtons.YesNo, MessageBoxIcon.Information)
                    If ans = DialogResult.No Then Exit Sub
                End If

                With dgReports

                    ' The same new-row handling as in btnBrowse_Click. Unlike that method, no
                    ' project filter is applied here, and the text after "!" is not trimmed.
                    If .CurrentRow Is Nothing OrElse .CurrentRow.IsNewRow Then
                        .Rows.Add()
                        .CurrentCell = .Item(0, .RowCount - 2)
                    End If

                    ' set report name if ont already
                    If .CurrentRow.Cells(0).Value = "" Then
                        Dim ShortName As String = Path.GetFileNameWithoutExtension(FileName)
                        If ShortName.Contains("!") Then ShortName = ShortName.Split("!")(1)
                        .CurrentRow.Cells(0).Value = ShortName
                    End If

                    ' save filename
                    .CurrentRow.Cells(1).Value = FileName

                    ' set next blank row
                    .CurrentCell = .Item(0, .RowCount - 1)

                End With

            Next

            'sort the grid by initial report name
            dgReports.Sort(dgReports.Columns(0), System.ComponentModel.ListSortDirection.Ascending)
            ' The count reported is the number of files selected.
            WarningMsg(String.Format("A total of {0} reports have been added and have been assigned default names.", f.SafeFileNames.Length), "", Nothing, False, "WRDB Reports")

        End If
        f.Dispose()
        f = Nothing

    End Sub

    Private Sub btnView_Click(sender As Object, e As EventArgs) Handles btnView.Click

        ' allow the user to open the currently selected report for viewing
        Dim RDLFile As String = dgReports(1, dgReports.CurrentCellAddress.Y).Value
        If Not String.IsNullOrEmpty(RDLFile) Then
            ' Opens the selected report modally, using the directory and timeout currently typed
            ' rather than the saved properties.
            Call New frmReporting(txtDirectory.Text, CInt(Val(txtTimeout.Text)), RDLFile, Project, False).ShowDialog(Me)
        End If

    End Sub

    Private Sub chkWindowsSecurity_CheckedChanged(sender As Object, e As EventArgs) Handles chkWindowsSecurity.CheckedChanged
        ' Shows or hides the user name and password fields to match the check box.
        ResetWindowsSecurity()
    End Sub

    Private Sub frmConfig_FormClosed(sender As Object, e As EventArgs) Handles Me.FormClosed
        ' Stores the window position under REGAPP for GetWindowPos to restore on the next Load.
        SaveWindowPos(REGAPP, Me)
    End Sub

    Private Sub frmConfig_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        SaveWindowPos(REGAPP, Me)
    End Sub

    Private Sub frmConfig_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Restores the saved window position before any control is filled.
        GetWindowPos(REGAPP, Me, ApplicationSettings.SingleScreen)

        ' The underscore names here are the auto-property backing fields, so they hold the values
        ' the constructor normalized, not its parameters.
        txtServer.Text = _ServerURL
        ' An empty user name stands for Windows security; ResetWindowsSecurity blanks the
        ' credentials, so OK then saves an empty name, and the box is checked again next time.
        If _UserName = "" Then
            chkWindowsSecurity.Checked = True
        Else
            chkWindowsSecurity.Checked = False
            txtUserName.Text = _UserName
            txtPassword.Text = _Password
        End If
        txtPath.Text = _ReportPath
        txtTimeout.Text = Me.Timeout
        txtDirectory.Text = _ReportDir

        ' DGVEditor is attached before the columns and rows are added below.
        dgv = New DGVEditor(dgReports, Nothing, Color.Empty, Color.Empty, DGVEditor.enumReportScaling.FitPage, Nothing)

        With dgReports
            .Columns.Add("Report Description", "Report Description")
            .Columns.Add("Report Name on Server or Filename", "Report Name on Server or Filename")

            .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

            .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells
            .AllowUserToAddRows = True
            .AllowUserToDeleteRows = True
            .AllowUserToOrderColumns = False
            .AllowUserToResizeColumns = False
            .AllowUserToResizeRows = False
            ' Clicking a column header does not sort; only the code's own Sort calls reorder the
            ' rows.
            .Columns(0).SortMode = DataGridViewColumnSortMode.NotSortable
            .Columns(1).SortMode = DataGridViewColumnSortMode.NotSortable

            ' add items to grid
            For Each Caption As String In _dictReports.Keys
                ' Each dictionary entry becomes one row: the caption in column 0 and the file or
                ' server report name in column 1.
                .Rows.Add(Caption, _dictReports(Caption))
            Next

            ' sort by report name
            .Sort(.Columns(0), System.ComponentModel.ListSortDirection.Ascending)

            ' put focus on last line
            .CurrentCell = .Item(0, .RowCount - 1)

        End With
    End Sub

    Private Sub ResetWindowsSecurity()

        ' Clearing the text boxes when checked makes OK store empty credentials, not stale ones.
        If chkWindowsSecurity.Checked Then
            txtUserName.Text = ""
            txtPassword.Text = ""
            lblUserName.Visible = False
            txtUserName.Visible = False
            lblPassword.Visible = False
            txtPassword.Visible = False
        Else
            lblUserName.Visible = True
            txtUserName.Visible = True
            lblPassword.Visible = True
            txtPassword.Visible = True
        End If

    End Sub

    Private Sub frmConfig_Shown(sender As Object, e As EventArgs) Handles Me.Shown

        ' Column widths are fitted again once the form is visible and the grid has its final size.
        dgReports.AutoResizeColumns()
    End Sub

End Class
