' Event handlers for the scheduled-import settings form. Almost every handler looks up the
' connection named in cboConnectionName within dictImports and writes the control's value straight
' into that import object. Many cast it to clsImportFile, clsImportSCADA, clsImportAquarius or
' clsImportHydrolynx, so they rely on a connection being selected and on its object matching the
' panel being edited. OK, Run, Run Selected and Save first call SaveConnections and stop if it
' fails. Load and Save copy connections between an .impconfig ini file and the default settings
' store (reached with a Nothing ini), using sections "Connection_0", "Connection_1", … plus a
' NumConnections count and an ImportActivated flag.
Imports System.ComponentModel
Imports FluentFTP
Imports Ookii.Dialogs.WinForms
Imports WRDB.Controls
Imports WRDB.Data

Partial Public Class frmImportScheduled
    Inherits System.Windows.Forms.Form

#Region "Button Events"

    ''' <summary>
    ''' Builds the mapping using the path the connection already holds, then reads MappingFile back
    ''' so the text box shows whatever path the object holds after the build.
    ''' </summary>
    Private Sub btnBuildAquarius_Click(sender As Object, e As EventArgs) Handles btnBuildAquarius.Click
        With dictImports(cboConnectionName.Text)
            .BuildMapping(.MappingFile)
            txtMappingAquarius.Text = .MappingFile
        End With
    End Sub
    Private Sub btnBuildHydrolynx_Click(sender As Object, e As EventArgs) Handles btnBuildHydrolynx.Click
        With dictImports(cboConnectionName.Text)
            .BuildMapping(.MappingFile)
            txtMappingHydrolynx.Text = .MappingFile
        End With
    End Sub
    Private Sub btnBuildSCADA_Click(sender As Object, e As EventArgs) Handles btnBuildSCADA.Click
        With dictImports(cboConnectionName.Text)
            .BuildMapping(.MappingFile)
            txtMappingSCADA.Text = .MappingFile
        End With
    End Sub
    ''' <summary>
    ''' Same build as the type-specific buttons, but no mapping text box is updated here.
    ''' </summary>
    Private Sub btnBuild_Click(sender As Object, e As EventArgs) Handles btnBuild.Click
        With dictImports(cboConnectionName.Text)
            .BuildMapping(.MappingFile)
        End With
    End Sub
    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub
    ''' <summary>
    ''' With nothing selected there is no key to remove, so the handler does nothing.
    ''' </summary>
    Private Sub btnDelete_Click(sender As Object, e As EventArgs) Handles btnDelete.Click
        If Me.cboConnectionName.SelectedIndex = -1 Then Exit Sub

        If WarningMsg("Are you sure you want to delete all information for this connection?", "", Nothing, False, "WRDB Warning") = DialogResult.OK Then
            dictImports.Remove(Me.cboConnectionName.Text)
            Me.cboConnectionName.Items.Remove(Me.cboConnectionName.Text)
            ' Clearing the database type makes cboDatabaseType_SelectedIndexChanged exit early
            ' instead of casting a removed or mismatched connection.
            Me.cboDatabaseType.SelectedIndex = -1
            ' Selecting index 0 raises cboConnectionName_SelectedIndexChanged, which refills the
            ' controls for the next connection. For example, deleting one of three connections
            ' leaves two and shows the first of them; deleting the last leaves -1 and nothing is
            ' filled.
            Me.cboConnectionName.SelectedIndex = IIf(Me.cboConnectionName.Items.Count = 0, -1, 0)
        End If
    End Sub
    ''' <summary>
    ''' For Hydrolynx, "Folder" mode browses the local disk. Any other ImportFrom value walks an FTP
    ''' server one directory at a time, using the server, user and password text boxes.
    ''' </summary>
    Private Sub btnFolderHydrolynx_Click(sender As Object, e As EventArgs) Handles btnFolderHydrolynx.Click

        If cboImportFrom.Text = "Folder" Then
            With New VistaFolderBrowserDialog
                .ShowNewFolderButton = True
                ' Starts the browser at the current folder only if it still exists; otherwise the
                ' dialog uses its default location.
                If My.Computer.FileSystem.DirectoryExists(txtFolderHydrolynx.Text) Then
                    .SelectedPath = txtFolderHydrolynx.Text
                End If

                'Select import folder
                If .ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                    txtFolderHydrolynx.Text = .SelectedPath
                    CType(dictImports(cboConnectionName.Text), clsImportHydrolynx).ImportFolder = .SelectedPath
                End If
            End With
        Else
            'Import from an FTP server
            Dim frm As New frmSelect(False)
            Using conn As New FtpClient(txtServerNameHydrolynx.Text, txtUserNameHydrolynx.Text, txtPswdHydrolynx.Text, 0, Nothing, Nothing)
            Try
                ' A connection failure is reported and the handler returns; leaving through Return
                ' still disposes the FtpClient through Using.
                conn.AutoConnect()
            Catch ex As Exception
                WarningMsg("Unable to connect to FTP server. The error message was:\n\n" & ex.Message, "", Nothing, False, "WRDB Warning")
                Return
            End Try

            'List files in the current directory
            Do
                With frm.lstItems
                    .Items.Clear()
                    Dim lst As String() = conn.GetNameListing(txtFolderHydrolynx.Text)
                    For Each file In lst
                        ' Keeps only the last path segment, so the list shows bare names whether
                        ' the server returns full paths or names.
                        Dim fileName As String = file.Split({"/"c}, StringSplitOptions.RemoveEmptyEntries).Last
                        .Items.Add(fileName)
                    Next
                End With
                frm.Text = $"Select a .csv file from {txtFolderHydrolynx.Text}"
                If frm.ShowDialog(Me) = DialogResult.Cancel Then
                    ' Cancelling clears the displayed path but leaves ImportFolder on the
                    ' connection unchanged.
                    txtFolderHydrolynx.Text = ""
                    Exit Do
                End If
                If frm.lstItems.Text.ToLower.EndsWith(".csv") Then
                    CType(dictImports(cboConnectionName.Text), clsImportHydrolynx).ImportFolder = txtFolderHydrolynx.Text
                    Exit Do 'This is the final folder path
                Else
                    ' The separator is added only when a path already exists, so the first level
                    ' has no leading "/".
                    txtFolderHydrolynx.Text &= IIf(txtFolderHydrolynx.Text = "", "", "/") & frm.lstItems.Text
                End If
            Loop
            End Using
        End If
    End Sub
    Private Sub btnFolder_Click(sender As Object, e As EventArgs) Handles btnFolder.Click
        With New VistaFolderBrowserDialog
            .ShowNewFolderButton = True
            If My.Computer.FileSystem.DirectoryExists(txtFolder.Text) Then
                .SelectedPath = txtFolder.Text
            End If

            'Select import folder
            If .ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                txtFolder.Text = .SelectedPath
                ' Used for File connections, so the stored object must be a clsImportFile.
                CType(dictImports(cboConnectionName.Text), clsImportFile).ImportFolder = .SelectedPath
            End If
        End With
    End Sub
    Private Sub btnHeader_Click(sender As Object, e As EventArgs) Handles btnHeader.Click

        'Select a header file.
        With New OpenFileDialog
            .FileName = txtHeader.Text
            .Filter = "Header files|*.hdr"
            .Multiselect = False
            .InitialDirectory = WRDBPath()

            'Get the file to open
            If .ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                txtHeader.Text = .FileName
                ' For file imports the chosen header file is stored in the connection's
                ' MappingFile property.
                dictImports(Me.cboConnectionName.Text).MappingFile = .FileName
            End If
        End With
    End Sub
    Private Sub btnHelp_Click(sender As Object, e As EventArgs) Handles btnHelp.Click
        StartProcess("Help\WRDBTasks.pdf", Nothing)
    End Sub
    Private Sub btnLoad_Click(sender As Object, e As EventArgs) Handles btnLoad.Click
        'Set up an open file dialog
        With New OpenFileDialog
            ' The .impconfig file is an ini file laid out the way btnSave_Click writes it.
            .Filter = "Import Configuration File|*.impconfig"
            .DefaultExt = ".impconfig"
            .AddExtension = True
            .CheckPathExists = True
            .Multiselect = False
            .SupportMultiDottedExtensions = False
            .InitialDirectory = WRDBPath()
            .Title = "Load Import Configuration File"

            'Show dialog box
            If .ShowDialog(Me) = Windows.Forms.DialogResult.Cancel Then
                .Dispose()
                Exit Sub
            End If

            'Warn user
            If WarningMsg("Are you sure you want to overwrite the ALL connections in the current configuration with those found in this file?", "", Nothing, False, "WRDB Warning") = DialogResult.OK Then
                ' Nothing is written to the default store until the user confirms the overwrite.
                Dim ini As New clsIniFile(.FileName, True)

                'Get number connections from ini file
                Dim n As Integer = GetKey(enumTaskKey.NumConnections, 0, ini)

                'set number of connections
                SetKey(enumTaskKey.NumConnections, n, Nothing)

                'Read settings from ini file
                For i As Integer = 0 To n - 1
                    Dim sect As String = "Connection_" + i.ToString

                    ' GetImport creates the import object of the type recorded in the section, or
                    ' returns Nothing, in which case that section is skipped.
                    Dim imp As clsImport = clsImport.GetImport(sect, ini)
                    If Not imp Is Nothing Then

                        'load settings
                        If Not imp.Load(sect, ini) Then
                            WarningMsg($"An error occurred while reading the import settings in section '{sect}' from {ini.FileName}. Using the Import form, reload the settings from a backup file.", "", Nothing, False, "WRDB Warning")
                            ' Stopping here leaves the sections already copied in place and the
                            ' count set to the number of sections before this one. Activation and LoadForm below still run.
                            SetKey(enumTaskKey.NumConnections, i, Nothing)
                            Exit For
                        End If

                        'save this configuration
                        imp.Save(sect, Nothing)
                    End If
                Next

                'take import activation from the file and reload the form
                SetKey(enumTaskKey.ImportActivated, GetKey(enumTaskKey.ImportActivated, False, ini), Nothing)
                ' dictImports is not changed in this handler; reloading the form is what replaces
                ' the connections shown.
                Me.LoadForm()
            End If
            .Dispose()
        End With
    End Sub
    Private Sub btnMappingAquarius_Click(sender As Object, e As EventArgs) Handles btnMappingAquarius.Click

        'Select a Aquarius file.
        With New OpenFileDialog
            ' The dialog starts from the current mapping path so the user can keep or change it.
            .FileName = Me.txtMappingAquarius.Text
            .Filter = "Aquarius Mapping files|*.txt"
            .Multiselect = False
            .InitialDirectory = WRDBPath()

            'Get the file to open
            If .ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                txtMappingAquarius.Text = .FileName
                dictImports(Me.cboConnectionName.Text).MappingFile = Me.txtMappingAquarius.Text
            End If
        End With
    End Sub
    Private Sub btnMappingHydrolynx_Click(sender As Object, e As EventArgs) Handles btnMappingHydrolynx.Click

        'Select a Hydrolynx file.
        With New OpenFileDialog
            ' Same pattern as the Aquarius picker; the selected file becomes the connection's
            ' MappingFile.
            .FileName = Me.txtMappingHydrolynx.Text
            .Filter = "Hydrolynx Mapping files|*.txt"
            .Multiselect = False
            .InitialDirectory = WRDBPath()

            'Get the file to open
            If .ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                txtMappingHydrolynx.Text = .FileName
                dictImports(Me.cboConnectionName.Text).MappingFile = Me.txtMappingHydrolynx.Text
            End If
        End With
    End Sub
    Private Sub btnMappingSCADA_Click(sender As Object, e As EventArgs) Handles btnMappingSCADA.Click

        'Select a SCADA file.
        With New OpenFileDialog
            ' Same pattern again, for SCADA mapping files.
            .FileName = Me.txtMappingSCADA.Text
            .Filter = "SCADA Mapping files|*.txt"
            .Multiselect = False
            .InitialDirectory = WRDBPath()

            'Get the file to open
            If .ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                txtMappingSCADA.Text = .FileName
                dictImports(Me.cboConnectionName.Text).MappingFile = Me.txtMappingSCADA.Text
            End If
        End With
    End Sub
    Private Sub btnNew_Click(sender As Object, e As EventArgs) Handles btnNew.Click

        'Create a new connection
        With New frmNewImport
            ' File is preselected as the default type; the selected index is matched against
            ' clsImport.enumConnectionType below, so the list order must follow that enum.
            .cboType.SelectedIndex = 0
            If .ShowDialog() = DialogResult.OK Then

                'Ensure name is unique
                If Me.cboConnectionName.Items.Contains(.txtName.Text) Then
                    WarningMsg("This connection name already exists; you must create unique names.", "", Nothing, False, "WRDB Warning")
                    Return
                End If

                Dim key = .txtName.Text
                'Create the new connection
                Select Case .cboType.SelectedIndex
                    Case clsImport.enumConnectionType.File
                        dictImports.Add(key, New clsImportFile(key))
                    Case clsImport.enumConnectionType.SCADA
                        dictImports.Add(key, New clsImportSCADA(key))
                    Case clsImport.enumConnectionType.Aquarius
                        dictImports.Add(key, New clsImportAquarius(key))
                    Case clsImport.enumConnectionType.Hydrolynx
                        dictImports.Add(key, New clsImportHydrolynx(key))
                End Select

                Me.cboConnectionName.Items.Add(key)
                ' Setting Text to the new item selects it, which raises SelectedIndexChanged and
                ' fills the panel for the new connection.
                Me.cboConnectionName.Text = key
                ' Clearing the database type keeps the previous connection's SCADA type from being
                ' applied to the new object.
                Me.cboDatabaseType.SelectedIndex = -1
            End If
        End With
    End Sub
    ''' <summary>
    ''' One handler serves three buttons: OK, Run and Run Selected become DialogResult OK, Yes and
    ''' Retry, so the caller can tell which button closed the form. If SaveConnections fails the
    ''' form stays open.
    ''' </summary>
    Private Sub btnRun_Selected_OK_Click(sender As Object, e As EventArgs) Handles btnOK.Click, btnRun.Click, btnRunSelected.Click

        If SaveConnections() Then
            'Set the return value
            If sender Is btnOK Then
                DialogResult = DialogResult.OK
            ElseIf sender Is btnRun Then
                DialogResult = DialogResult.Yes
            ElseIf sender Is btnRunSelected Then
                DialogResult = DialogResult.Retry
            End If

            'Close
            Me.Close()
        End If
    End Sub
    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click

        'Save current connection info before saving file
        If Not SaveConnections() Then
            Exit Sub
        End If

        'Set up an save file dialog
        With New SaveFileDialog
            .Filter = "Import Configuration File|*.impconfig"
            .DefaultExt = ".impconfig"
            .AddExtension = True
            .CheckPathExists = True
            .OverwritePrompt = True
            .SupportMultiDottedExtensions = False
            .InitialDirectory = WRDBPath()
            .Title = "Save Import Configuration File"

            'Show dialog box
            If .ShowDialog(Me) = Windows.Forms.DialogResult.Cancel Then
                .Dispose()
                Exit Sub
            End If

            'Create ini file
            Dim ini As New clsIniFile(.FileName, True)

            'First write the number of connections
            Dim n As Integer = GetKey(enumTaskKey.NumConnections, 0, Nothing)
            SetKey(enumTaskKey.NumConnections, n, ini)

            'Save settings to the ini file
            Dim i As Integer = 0
            For Each kvp In dictImports
                'Save the info to the file
                Dim sect As String = "Connection_" + i.ToString
                ' Each import writes its own settings to the ini file; btnLoad_Click later
                ' rebuilds each one with clsImport.GetImport from the same section.
                kvp.Value.Save(sect, ini)
                i += 1
            Next

            'Save the import activation setting
            SetKey(enumTaskKey.ImportActivated, GetKey(enumTaskKey.ImportActivated, False, Nothing), ini)

            'save file
            ini.Save("")
            .Dispose()
        End With
    End Sub
    Private Sub btnTestAquarius_Click(sender As Object, e As EventArgs) Handles btnTestAquarius.Click
        If cboConnectionName.SelectedIndex = -1 Then Exit Sub

        ' An implicit cast: this button belongs to the Aquarius panel, so the selected connection
        ' is expected to be a clsImportAquarius.
        Dim imp As clsImportAquarius = dictImports(cboConnectionName.Text)
        Dim ex As Exception = Nothing
        ' TestConnection reports success and returns any exception through ex, which is passed to
        ' ErrorMsg for display.
        If imp.TestConnection(ex) Then
            MessageBox.Show("Successfully connected to Aquarius.", "Test Connection", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            ErrorMsg("Error occurred when trying to connect to Aquarius.", ex)
        End If
    End Sub
    Private Sub btnTestSCADA_Click(sender As Object, e As EventArgs) Handles btnTestSCADA.Click
        If cboConnectionName.SelectedIndex = -1 Then Exit Sub

        'Test the connection
        If TestConnection() Then
            MessageBox.Show("Successfully connected to database.", "Test Connection", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            MessageBox.Show("Unable to connect to database.", "Test Connection", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

#End Region

#Region "Combo Events"

    Private Sub cboAPI_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboAPI.SelectedIndexChanged
        ' V1 is refused and replaced by V2021_1. Setting SelectedIndex raises this handler again
        ' with the new value, so the nested call stores APIVer before the outer call stores the
        ' same value.
        If cboAPI.SelectedIndex = clsImportAquarius.enumAPIVer.V1 Then
            'Aquarius 1 is not currently supported
            WarningMsg("Aquarius V1 API is no longer supported.", "", Nothing, False, "WRDB Warning")
            cboAPI.SelectedIndex = clsImportAquarius.enumAPIVer.V2021_1
        End If
        CType(dictImports(cboConnectionName.Text), clsImportAquarius).APIVer = cboAPI.SelectedIndex
        ' Resampling can be used only when the API is not V2. For example, after switching from V1
        ' the index is V2021_1, so the check box is enabled.
        Me.chkResampleAquarius.Enabled = cboAPI.SelectedIndex <> clsImportAquarius.enumAPIVer.V2
        Me.txtResampleAquarius.Enabled = chkResampleAquarius.Enabled
    End Sub
    Private Sub cboConnectionName_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboConnectionName.SelectedIndexChanged
        FillConnection()
    End Sub
    Private Sub cboDatabaseType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboDatabaseType.SelectedIndexChanged

        ' -1 is set on purpose after a delete or a new connection; returning here keeps the
        ' selected object from being cast to clsImportSCADA.
        If cboDatabaseType.SelectedIndex = -1 Then Exit Sub

        ' Display names use spaces and enum names use underscores, so "SQL Server" parses as
        ' SQL_Server. Text that matches no member makes Enum.Parse throw.
        Dim dbType As clsDB.enumDBType = [Enum].Parse(GetType(clsDB.enumDBType), Me.cboDatabaseType.Text.Replace(" ", "_"))
        CType(dictImports(Me.cboConnectionName.Text), clsImportSCADA).DatabaseType = dbType

        Me.lblServerSCADA.Visible = True
        Me.txtServerSCADA.Visible = True
        btnTestSCADA.Visible = True

        ' Windows security is offered, and turned on by default, only for SQL Server. Other types
        ' hide it and clear it, which re-enables the user name and password fields through
        ' chkWindowsSecurity_CheckedChanged.
        If dbType = clsDB.enumDBType.SQL_Server Then
            chkWindowsSecurity.Visible = True
            chkWindowsSecurity.Checked = True
        Else
            chkWindowsSecurity.Visible = False
            chkWindowsSecurity.Checked = False
        End If
    End Sub
    Private Sub cboImportFrom_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboImportFrom.SelectedIndexChanged

        ' FTP credentials matter only when not importing from a local folder, so they are hidden
        ' in Folder mode.
        Dim bFolder = cboImportFrom.Text = "Folder"
        lblServerNameHydrolynx.Visible = Not bFolder
        txtServerNameHydrolynx.Visible = Not bFolder
        lblUserNameHydrolynx.Visible = Not bFolder
        txtUserNameHydrolynx.Visible = Not bFolder
        lblPswdHydrolynx.Visible = Not bFolder
        txtPswdHydrolynx.Visible = Not bFolder
    End Sub
    Private Sub cboImportFrom_Validating(sender As Object, e As CancelEventArgs) Handles cboImportFrom.Validating
        ' Stored on Validating, when focus leaves the combo, instead of on every selection change.
        CType(dictImports(Me.cboConnectionName.Text), clsImportHydrolynx).ImportFrom = cboImportFrom.SelectedIndex
    End Sub
    Private Sub cboProjectDest_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboProjectDest.SelectedIndexChanged
        'Store value before clearing
        dictImports(cboConnectionName.Text).WRDBProjectName = Me.cboProjectDest.Text

        Me.cboTableDest.Items.Clear()
        ' With no project there are no tables to list, so the table combo is left empty.
        If Me.cboProjectDest.SelectedIndex <> -1 Then
            Try
                Dim proj As New clsProject(Me.cboProjectDest.Text, False)
                ' Both Working and Master tables can be import destinations.
                For Each table In proj.GetTableList(clsProject.enumTableTypes.Working, clsProject.enumTableTypes.Master)
                    Me.cboTableDest.Items.Add(table)
                Next
                ' Reselects the table saved for this connection; if it is not in the new project's
                ' list, the first table is chosen instead.
                Me.cboTableDest.Text = dictImports(cboConnectionName.Text).WRDBTable
                If Me.cboTableDest.SelectedIndex = -1 AndAlso Me.cboTableDest.Items.Count > 0 Then
                    Me.cboTableDest.SelectedIndex = 0
                End If
            Catch ex As Exception

            End Try
        End If
    End Sub

    Private Sub cboResampleHydrolynx_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboResampleHydrolynx.SelectedIndexChanged
        ' Val reads the leading number of the text, so "15 min" gives 15 and an empty text gives
        ' 0; CInt then rounds it to an integer.
        CType(dictImports(Me.cboConnectionName.Text), clsImportHydrolynx).ResampleInterval = CInt(Val(Me.cboResampleHydrolynx.Text))
    End Sub

    Private Sub cboTableDest_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboTableDest.SelectedIndexChanged
        dictImports(Me.cboConnectionName.Text).WRDBTable = Me.cboTableDest.Text
    End Sub

    Private Sub cboTableSCADA_DropDown(sender As Object, e As EventArgs) Handles cboTableSCADA.DropDown
        'Fill the table list when dropped down
        TestConnection()
    End Sub
    Private Sub cboTableSCADA_DropDownClosed(sender As Object, e As EventArgs) Handles cboTableSCADA.DropDownClosed
        'Set this here because it causes issues if done in the Validating event
        With cboTableSCADA
            .AutoCompleteMode = AutoCompleteMode.SuggestAppend
            .AutoCompleteSource = AutoCompleteSource.ListItems
        End With
    End Sub
    Private Sub cboTableSCADA_Validating(sender As Object, e As CancelEventArgs) Handles cboTableSCADA.Validating
        ' The source table is stored when focus leaves, so typed names are saved as well as picked
        ' ones.
        CType(dictImports(Me.cboConnectionName.Text), clsImportSCADA).SourceTable = Me.cboTableSCADA.Text
    End Sub
    Private Sub cboTimeOption_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboTimeOption.SelectedIndexChanged

        With dictImports(Me.cboConnectionName.Text)
            .ImportTimeOption = cboTimeOption.SelectedIndex
            ' The same text box shows either the list of import times or the interval, depending
            ' on the option just chosen. IIf evaluates both ImportTimes() and ImportInterval
            ' before picking one.
            txtTime.Text = IIf(.ImportTimeOption = clsImport.enumImportTimeOption.Times, .ImportTimes(), .ImportInterval)
        End With
    End Sub

#End Region

#Region "CheckBox events"

    Private Sub chkActiveConnection_CheckedChanged(sender As Object, e As EventArgs) Handles chkActiveConnection.CheckedChanged
        ' Only active connections are meant to run on schedule; this flag is saved with the
        ' connection.
        dictImports(Me.cboConnectionName.Text).Activated = Me.chkActiveConnection.Checked
    End Sub
    Private Sub chkDateRange_CheckedChanged(sender As Object, e As EventArgs) Handles chkDateRange.CheckedChanged

        ' A fixed date range replaces the minimum and maximum day limits, so the date pickers and
        ' the day boxes are enabled in opposite states.
        dictImports(Me.cboConnectionName.Text).OverrideDateRange = Me.chkDateRange.Checked
        Me.dtFirstDate.Enabled = Me.chkDateRange.Checked
        Me.dtLastDate.Enabled = Me.chkDateRange.Checked

        ' Minimum days never applies to File connections. For example, a File connection with the
        ' box unchecked has txtMinDays disabled and txtMaxDays enabled.
        Me.txtMinDays.Enabled = Not Me.chkDateRange.Checked And dictImports(Me.cboConnectionName.Text).ConnectionType <> clsImport.enumConnectionType.File
        Me.txtMaxDays.Enabled = Not Me.chkDateRange.Checked
    End Sub
    Private Sub chkIgnoreZeros_CheckedChanged(sender As Object, e As EventArgs) Handles chkIgnoreZeros.CheckedChanged
        CType(dictImports(Me.cboConnectionName.Text), clsImportSCADA).IgnoreZeros = Me.chkIgnoreZeros.Checked
    End Sub
    Private Sub chkResampleAquarius_CheckedChanged(sender As Object, e As EventArgs) Handles chkResampleAquarius.CheckedChanged
        ' Resampling turns the interval label and box on or off together.
        CType(dictImports(Me.cboConnectionName.Text), clsImportAquarius).Resample = Me.chkResampleAquarius.Checked
        Me.lblResampleAquarius.Enabled = Me.chkResampleAquarius.Checked
        Me.txtResampleAquarius.Enabled = Me.chkResampleAquarius.Checked
    End Sub
    Private Sub chkResampleHydrolynx_CheckedChanged(sender As Object, e As EventArgs) Handles chkResampleHydrolynx.CheckedChanged
        CType(dictImports(Me.cboConnectionName.Text), clsImportHydrolynx).Resample = Me.chkResampleHydrolynx.Checked
        ' The resample interval can be picked only while resampling is on.
        Me.cboResampleHydrolynx.Enabled = Me.chkResampleHydrolynx.Checked
    End Sub
    ''' <summary>
    ''' Opens the missing-data calculation for the destination table with its scheduled settings
    ''' shown; the settings are kept for the Hydrolynx connection, which calculates missing data
    ''' after each import when activated.
    ''' </summary>
    Private Sub chkMissingHydrolynx_Click(sender As Object, e As EventArgs) Handles chkMissingHydrolynx.Click
        Dim imp As clsImportHydrolynx = CType(dictImports(Me.cboConnectionName.Text), clsImportHydrolynx)
        ' The missing-data dialog needs a project and a table, so it is not opened until both are
        ' chosen.
        If imp.WRDBProjectName = "" OrElse imp.WRDBTable = "" Then
            WarningMsg("Select the destination project and table first.", "", Nothing, False, "WRDB Warning")
            Exit Sub
        End If
        Dim prj As New clsProject(imp.WRDBProjectName)
        ' The scheduling controls (activate and scan days) are normally hidden on frmCalcMissing
        ' and are shown only here.
        Using frm As New frmCalcMissing(prj, imp.WRDBTable, New Progress(Of clsProgress))
            frm.chkActivate.Visible = True
            frm.lblScanDays.Visible = True
            frm.txtScanDays.Visible = True
            frm.ShowDialog(Me)
            ' The dialog's values are read back however it was closed. Val turns blank or
            ' non-numeric text into 0.
            imp.MissingActivated = frm.chkActivate.Checked
            imp.MissingMethod = frm.cboMethod.SelectedIndex
            imp.MissingThreshold = Val(frm.txtThreshold.Text)
            imp.MissingTimestep = Val(frm.txtTimestep.Text)
            imp.ExtrapBasis = Val(frm.txtExtrapBasis.Text)
            imp.ScanDays = Val(frm.txtScanDays.Text)
            ' Converts the chosen output QC code through the project's pick list before storing
            ' it.
            imp.MissingQCode = prj.GetPickList(frm.cboQCodeOut)
            imp.CheckValues = frm.chkDelete.Checked
        End Using
        ' Click has already toggled the check box, so it is reset to match the activation chosen
        ' in the dialog rather than the click itself.
        chkMissingHydrolynx.Checked = imp.MissingActivated
    End Sub
    Private Sub chkWindowsSecurity_CheckedChanged(sender As Object, e As EventArgs) Handles chkWindowsSecurity.CheckedChanged
        ' Windows security replaces the user name and password, so those fields are enabled only
        ' when it is unchecked.
        Dim bChecked As Boolean = Not Me.chkWindowsSecurity.Checked
        Me.lblUserNameSCADA.Enabled = bChecked
        Me.lblPswdSCADA.Enabled = bChecked
        Me.txtUserNameSCADA.Enabled = bChecked
        Me.txtPswdSCADA.Enabled = bChecked
    End Sub

#End Region

End Class
