' Edits the scheduled import connections held in dictImports, which is keyed by the connection
' name shown in cboConnectionName. LoadForm reads the numbered registry sections into dictImports
' and the combo, and FillConnection copies the selected connection into the controls, showing only
' the panel for its connection type. The Validating and Validated handlers write each edited box
' back into the selected connection, casting it to the subtype for that panel. SaveConnections
' writes the shared keys and every connection back as renumbered sections. TestConnection checks
' the SCADA database settings and lists the tables found there.
Imports WRDB.Data
Imports WRDB.Controls

Partial Public Class frmImportScheduled
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes straight into the selected connection. It also fires when FillConnection sets the
    ''' picker, which just writes back the value already stored.
    ''' </summary>
    Private Sub dtFirstDate_ValueChanged(sender As Object, e As EventArgs) Handles dtFirstDate.ValueChanged
        dictImports(cboConnectionName.Text).FirstDate = dtFirstDate.Value
    End Sub

    Private Sub dtLastDate_ValueChanged(sender As Object, e As EventArgs) Handles dtLastDate.ValueChanged
        dictImports(cboConnectionName.Text).LastDate = dtLastDate.Value
    End Sub

    ''' <summary>
    ''' Copies the connection named in cboConnectionName into every control. SuspendLayout and
    ''' ResumeLayout batch the many visibility and text changes into one layout pass.
    ''' </summary>
    Private Sub FillConnection()
        SuspendLayout()
        Dim objBase As clsImport = dictImports(cboConnectionName.Text)
        With objBase
            ' With no connection named, the destination boxes are disabled and the shared fields
            ' are blanked.
            If cboConnectionName.Text = "" Then
                lblProjectDest.Enabled = False
                cboProjectDest.Enabled = False
                lblTableDest.Enabled = False
                cboTableDest.Enabled = False
                cboProjectDest.Items.Clear()
                cboTableDest.Items.Clear()
                txtMinDays.Text = ""
                txtMaxDays.Text = ""
                chkActiveConnection.Checked = False
                chkDateRange.Checked = False
                lblConnectionType.Text = ""
            Else
                lblProjectDest.Enabled = True
                cboProjectDest.Enabled = True
                lblTableDest.Enabled = True
                cboTableDest.Enabled = True
                ' Exactly one panel is shown, the one whose type matches the connection; an
                ' unmatched type leaves all four hidden.
                tblFile.Visible = (.ConnectionType = clsImport.enumConnectionType.File)
                tblSCADA.Visible = (.ConnectionType = clsImport.enumConnectionType.SCADA)
                tblAquarius.Visible = (.ConnectionType = clsImport.enumConnectionType.Aquarius)
                tblHydrolynx.Visible = (.ConnectionType = clsImport.enumConnectionType.Hydrolynx)
                ' The boxes of hidden panels are left out of validation (Mono validates every
                ' child on close), because their Validating handlers cast the connection to
                ' their own type.
                For Each tbl As TableLayoutPanel In {tblFile, tblSCADA, tblAquarius, tblHydrolynx}
                    For Each ctl As Control In tbl.Controls
                        ctl.CausesValidation = tbl.Visible
                    Next
                Next
                ' Minimum days is editable for every type except File.
                txtMinDays.Enabled = (.ConnectionType <> clsImport.enumConnectionType.File)

                ' A stored project or table is shown only when it is in the combo's list;
                ' otherwise the selection is cleared rather than adding an unknown entry.
                If cboProjectDest.Items.Contains(.WRDBProjectName) Then
                    cboProjectDest.Text = .WRDBProjectName
                Else
                    cboProjectDest.SelectedIndex = -1
                End If
                If cboTableDest.Items.Contains(.WRDBTable) Then
                    cboTableDest.Text = .WRDBTable
                Else
                    cboTableDest.SelectedIndex = -1
                End If
                txtMinDays.Text = .MinDays
                txtMaxDays.Text = .MaxDays
                chkActiveConnection.Checked = .Activated
                chkDateRange.Checked = .OverrideDateRange
                ' Setting these pickers raises their ValueChanged handlers, which store the same
                ' dates again.
                dtFirstDate.Value = .FirstDate
                dtLastDate.Value = .LastDate
                ' The combo index is the enum value, so the item order in cboTimeOption must
                ' follow enumImportTimeOption; txtTime's handlers compare the index against the
                ' enum the same way.
                cboTimeOption.SelectedIndex = .ImportTimeOption
                ' IIf evaluates both ImportTimes() and ImportInterval whatever the option, then
                ' shows the times for the Times option and the interval otherwise.
                txtTime.Text = CStr(IIf(.ImportTimeOption = clsImport.enumImportTimeOption.Times, .ImportTimes(), .ImportInterval))
                lblConnectionType.Text = $"({.ConnectionType.ToString()})"
                Select Case .ConnectionType
                    Case clsImport.enumConnectionType.File
                        With DirectCast(objBase, clsImportFile)
                            txtFolder.Text = .ImportFolder
                            txtHeader.Text = .MappingFile
                            txtNumLastLines.Value = .NumLastRows
                        End With
                    Case clsImport.enumConnectionType.SCADA
                        With DirectCast(objBase, clsImportSCADA)
                            ' ToFmt gives the same text that Load placed in the list, so Text
                            ' selects the matching item.
                            cboDatabaseType.Text = .DatabaseType.ToFmt()
                            txtServerSCADA.Text = .ServerName
                            txtDatabaseName.Text = .DatabaseName
                            ' An empty stored user name is shown as Windows security.
                            chkWindowsSecurity.Checked = (.UserName = "")
                            txtUserNameSCADA.Text = .UserName
                            txtPswdSCADA.Text = .Password
                            cboTableSCADA.Text = .SourceTable
                            txtMappingSCADA.Text = .MappingFile
                            chkIgnoreZeros.Checked = .IgnoreZeros
                        End With
                    Case clsImport.enumConnectionType.Aquarius
                        With DirectCast(objBase, clsImportAquarius)
                            cboAPI.SelectedIndex = .APIVer
                            txtServerAquarius.Text = .ServerName
                            txtUserNameAquarius.Text = .UserName
                            txtPswdAquarius.Text = .Password
                            txtMappingAquarius.Text = .MappingFile
                            chkResampleAquarius.Checked = .Resample
                            txtResampleAquarius.Text = CStr(.ResampleInterval)
                        End With
                    Case clsImport.enumConnectionType.Hydrolynx
                        With DirectCast(objBase, clsImportHydrolynx)
                            cboImportFrom.Text = .ImportFrom.ToString
                            txtFolderHydrolynx.Text = .ImportFolder
                            txtMappingHydrolynx.Text = .MappingFile
                            txtServerNameHydrolynx.Text = .ServerName
                            txtUserNameHydrolynx.Text = .UserName
                            txtPswdHydrolynx.Text = .Password
                            chkResampleHydrolynx.Checked = .Resample
                            ' Only the resample values 15, 30 and 60 have entries, at indexes 0, 1
                            ' and 2; any other value, such as 45, leaves the combo with no
                            ' selection.
                            Select Case .ResampleInterval
                                Case 15
                                    cboResampleHydrolynx.SelectedIndex = 0
                                Case 30
                                    cboResampleHydrolynx.SelectedIndex = 1
                                Case 60
                                    cboResampleHydrolynx.SelectedIndex = 2
                                Case Else
                                    cboResampleHydrolynx.SelectedIndex = -1
                            End Select
                            chkMissingHydrolynx.Checked = .MissingActivated
                        End With
                    Case Else
                End Select
            End If
        End With
        ResumeLayout()
    End Sub

    ''' <summary>
    ''' Saves the window position under the same key Load reads, and clears the ImportForm reference
    ''' that Load set.
    ''' </summary>
    Private Sub frmImportScheduled_FormClosed(sender As Object, e As EventArgs) Handles Me.FormClosed
        SaveWindowPos("WRDBTasks", Me)
        ImportForm = Nothing
    End Sub

    ''' <summary>
    ''' Restores the window, builds the database type list, hides the panels, loads the connections
    ''' and then registers this form as ImportForm.
    ''' </summary>
    Private Sub frmImportScheduled_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        GetWindowPos("WRDBTasks", Me, modSettings.ApplicationSettings.SingleScreen)
        tblMain.AutoScroll = False

        With cboDatabaseType
            .Items.Clear()
            ' Only SQL_Server and ORACLE are offered. TestConnection turns the shown text back
            ' into the enum by replacing spaces with underscores, so the ToFmt text must parse
            ' back that way.
            For Each eum As clsDB.enumDBType In [Enum].GetValues(GetType(clsDB.enumDBType))
                If eum = clsDB.enumDBType.SQL_Server OrElse eum = clsDB.enumDBType.ORACLE Then
                    Dim strDB As String = eum.ToFmt()
                    .Items.Add(strDB)
                End If
            Next
        End With
        cboDatabaseType.SelectedIndex = -1
        tblFile.Visible = False
        tblSCADA.Visible = False
        tblAquarius.Visible = False
        LoadForm()
        lblProgress.Text = ""
        ImportForm = Me
        ReplaceTooltipAndHelpText(Me, Nothing, HelpProvider1)
        AdjustControlImagesDpiScale(Me)
    End Sub

    ''' <summary>
    ''' Rebuilds dictImports and the connection combo from the sections Connection_0 to
    ''' Connection_{n-1}, where n is the stored NumConnections (default 0, giving an empty list).
    ''' </summary>
    Private Sub LoadForm()
        Dim intNumConnections As Integer = GetKey(enumTaskKey.NumConnections, 0, Nothing)
        dictImports.Clear()
        cboConnectionName.Items.Clear()
        For intIndex As Integer = 0 To intNumConnections - 1
            Dim strImport As String = "Connection_" & intIndex
            ' An index for which GetImport returns Nothing is skipped silently, and later indexes
            ' still load.
            Dim objImport As clsImport = clsImport.GetImport(strImport, Nothing)
            If objImport IsNot Nothing Then
                ' On a failed read the loop stops, so connections from earlier sections stay
                ' loaded and later ones are dropped.
                If Not objImport.Load(strImport, Nothing) Then
                    WarningMsg($"An Error occurred While reading the import settings In section '{strImport}' from the registry. Using the Import form, reload the settings from a backup file.", "", Nothing, False, "WRDB Warning")
                    Exit For
                End If
                dictImports.Add(objImport.ConnectionName, objImport)
                cboConnectionName.Items.Add(objImport.ConnectionName)
            End If
        Next
        chkActivate.Checked = GetKey(enumTaskKey.ImportActivated, False, Nothing)
        ' The project list is reset before its keys are copied, so the destination combo reflects
        ' current projects rather than a cached list.
        clsConnections.ResetProjectList()
        cboProjectDest.Items.Clear()
        cboProjectDest.Items.AddRange(clsConnections.GetProjectList.Keys.ToArray())
        Dim strLastConnection As String = GetKey(enumTaskKey.LastConnection, "", Nothing)
        ' Example: with three connections and a stored last name that no longer exists, nothing is
        ' selected here and the next line picks index 0.
        If dictImports.ContainsKey(strLastConnection) Then cboConnectionName.Text = strLastConnection
        If cboConnectionName.SelectedIndex = -1 And dictImports.Count > 0 Then cboConnectionName.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Stores the last connection, the activation flag and the count, then writes each connection
    ''' as Connection_0, Connection_1 and so on in dictionary order, so the numbering need not match
    ''' the sections it was loaded from.
    ''' </summary>
    Private Function SaveConnections() As Boolean
        SetKey(enumTaskKey.LastConnection, cboConnectionName.Text, Nothing)
        SetKey(enumTaskKey.ImportActivated, chkActivate.Checked, Nothing)
        ' The count comes from the combo, which LoadForm fills in step with dictImports, so it
        ' matches the number of sections written below.
        SetKey(enumTaskKey.NumConnections, cboConnectionName.Items.Count, Nothing)
        Dim i As Integer = 0
        For Each kvpImport As KeyValuePair(Of String, clsImport) In dictImports
            Dim strImport As String = "Connection_" & i
            With kvpImport.Value
                ' Last import dates are reset before saving so the saved schedule starts fresh.
                .ResetLastImportDates()
                .Save(strImport, Nothing)
                ' The check runs after Save. Example: with three connections and the second having
                ' no times, Connection_0 and Connection_1 are written, Connection_2 is not, and
                ' False is returned.
                If .ImportTimes().Count = 0 Then
                    WarningMsg("You must set one or more import times for each connection.", "", Nothing, False, "WRDB Warning")
                    Return False
                End If
            End With
            i += 1
        Next
        Return True
    End Function

    ''' <summary>
    ''' Returns True only when the SCADA server and database answer and the table combo has been
    ''' refilled. Every failure shows a message and returns False.
    ''' </summary>
    Private Function TestConnection() As Boolean
        Try
            If txtServerSCADA.Text.Trim = "" Or txtDatabaseName.Text.Trim = "" Or cboDatabaseType.SelectedIndex = -1 Then
                WarningMsg("You must specify the database type, server name, and database name.", "", Nothing, False, "WRDB Warning")
                Return False
            End If
            Dim strServer As String = txtServerSCADA.Text
            Dim strDatabase As String = txtDatabaseName.Text
            ' A display text such as "SQL Server" parses to SQL_Server; text that fails to parse
            ' throws and reaches the outer Catch.
            Dim edType As clsDB.enumDBType = CType([Enum].Parse(GetType(clsDB.enumDBType), cboDatabaseType.Text.Replace(" ", "_")), clsDB.enumDBType)
            Dim objDB As clsDB = Nothing
            Try
                objDB = clsDB.GetDataProvider(edType, strServer, strDatabase, txtUserNameSCADA.Text, txtPswdSCADA.Text, 60)
                If objDB Is Nothing Then Return False
            Catch ex As DbSqlException
                ErrorMsg("Unable to connect to database.", ex)
                Return False
            Catch ex As Exception
                ' Errors other than DbSqlException are reported the same way.
                ErrorMsg("Unable to connect to database.", ex)
                Return False
            End Try

            ' Port is the usual default for each provider and is used only in the advice text;
            ' PortMsg stays empty, so nothing extra is appended.
            Dim Port As Integer = 0
            Dim PortMsg As String = ""
            Select Case edType
                Case clsDB.enumDBType.SQL_Server
                    Port = 1433
                Case clsDB.enumDBType.ORACLE
                    Port = 1521
            End Select
            Dim strPortMsg As String = $"Note: this provider communicates with the database server using TCP/IP port number {Port} by default. You may have to configure your computer (and workgroup's) firewall to allow traffic through this port.{PortMsg}"
            ' objConnDB keeps the first provider because objDB is reassigned below; the Finally
            ' disposes both, skipping the second call when they are the same object.
            Dim objConnDB As clsDB = objDB
            Try
            ' conn comes from the first provider, which names the target database; any Return
            ' inside the Using disposes conn before the Finally runs.
            Using conn As Common.DbConnection = objDB.CreateConnection
                Select Case objDB.DatabaseType
                    Case clsDB.enumDBType.SQL_Server
                        objDB = clsDB.GetDataProvider(edType, strServer, "master", txtUserNameSCADA.Text, txtPswdSCADA.Text, 10)
                        If objDB Is Nothing Then Return False
                        Try
                            conn.Open()
                        Catch ex As Exception
                            Dim strMsg As String = "Unable to connect to specified data provider database. Please check all connection and security settings." & vbCr & vbCr & strPortMsg & vbCr & vbCr & ex.Message
                            If ex.InnerException IsNot Nothing Then strMsg &= vbCr & vbCr & ex.InnerException.Message
                            WarningMsg(strMsg, "", Nothing, False, "WRDB Warning")
                            Return False
                        End Try
                        ' The DATABASES schema collection lists the server's databases; the target
                        ' name is matched without regard to case.
                        Dim dtDatabases As DataTable = conn.GetSchema("DATABASES")
                        conn.Close()
                        Dim result As Boolean = False
                        For Each row As DataRow In dtDatabases.Rows
                            If row("Database_Name").ToString().Equals(strDatabase, StringComparison.OrdinalIgnoreCase) Then
                                result = True
                                Exit For
                            End If
                        Next
                        dtDatabases.Dispose()
                        dtDatabases = Nothing
                        If result = False Then
                            WarningMsg("The selected database was not found. Please contact your database administrator for assistance.", "", Nothing, False, "WRDB Warning")
                            Return False
                        End If
                    ' For Oracle, a successful open is the whole check, with no search for the
                    ' database name.
                    Case clsDB.enumDBType.ORACLE
                        Try
                            conn.Open()
                        Catch ex As Exception
                            WarningMsg("Unable to connect to specified data provider database. Please check all connection and security settings." & vbCr & strPortMsg & vbCr & vbCr & ex.Message, "", Nothing, False, "WRDB Warning")
                            Return False
                        End Try
                        Exit Select
                End Select

                ' Autocomplete is switched off before the items are cleared and reloaded from the
                ' new provider.
                With cboTableSCADA
                    .AutoCompleteMode = AutoCompleteMode.None
                    .AutoCompleteSource = AutoCompleteSource.None
                    .Items.Clear()
                End With
                ' The current provider is disposed before it is replaced by one opened on the
                ' target database with a 10-second timeout.
                objDB.Dispose()
                'should change database now
                objDB = clsDB.GetDataProvider(edType, strServer, strDatabase, txtUserNameSCADA.Text, txtPswdSCADA.Text, 10)
                If objDB Is Nothing Then Return False
                cboTableSCADA.Items.AddRange(objDB.GetTableViewList().ToArray)

                Return True
            End Using
            Finally
                If objDB IsNot Nothing Then objDB.Dispose()
                If objConnDB IsNot Nothing AndAlso objConnDB IsNot objDB Then objConnDB.Dispose()
            End Try
        Catch ex As Exception
            ' Catches anything thrown outside the inner handlers, such as the enum parse or a
            ' failing table listing.
            frmError.ErrorMsg("", ex, Nothing)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Stores the database name without checking it.
    ''' </summary>
    Private Sub txtDatabase_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txtDatabaseName.Validating
        DirectCast(dictImports(cboConnectionName.Text), clsImportSCADA).DatabaseName = txtDatabaseName.Text
    End Sub
    ''' <summary>
    ''' Shared check for numeric boxes: the text must be numeric and at least 0 for the day boxes or
    ''' 5 for the Aquarius resample. Example: "3" in the resample box is rejected, as are "-1" and
    ''' "abc" in either day box. A cancelled box keeps focus and its Validated handler does not run.
    ''' </summary>
    Private Sub txtDays_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) _
Handles txtMinDays.Validating, txtMaxDays.Validating, txtResampleAquarius.Validating
        Dim txtBox As TextBox = DirectCast(sender, TextBox)
        Dim strText As String = txtBox.Text.Trim
        Dim lngMin As Integer
        If sender Is txtMinDays Then
            lngMin = 0
        ElseIf sender Is txtMaxDays Then
            lngMin = 0
        ElseIf sender Is txtResampleAquarius Then
            lngMin = 5
        End If
        If Not IsNumeric(strText) OrElse Val(strText) < lngMin Then
            e.Cancel = True
            Exit Sub
        End If
    End Sub
    Private Sub txtFolderHydrolynx_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) _
    Handles txtFolderHydrolynx.Validating
        Dim txtBox As TextBox = DirectCast(sender, TextBox)
        ' Trailing backslashes are removed before the check and before storing.
        txtBox.Text = txtBox.Text.TrimEnd("\"c)
        ' The folder must exist only when importing from a folder and the box is not empty;
        ' otherwise any text, including an empty one, is stored.
        If cboImportFrom.Text = "Folder" AndAlso txtBox.Text.Trim <> "" Then
            If Not My.Computer.FileSystem.DirectoryExists(txtBox.Text) Then
                e.Cancel = True
                Exit Sub
            End If
        End If
        DirectCast(dictImports(cboConnectionName.Text), clsImportHydrolynx).ImportFolder = txtBox.Text
    End Sub
    Private Sub txtFolder_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) _
    Handles txtFolder.Validating
        Dim txtBox As TextBox = DirectCast(sender, TextBox)
        txtBox.Text = txtBox.Text.TrimEnd("\"c)
        ' An empty or missing folder is rejected, because DirectoryExists is False for both.
        If My.Computer.FileSystem.DirectoryExists(txtBox.Text) Then
            DirectCast(dictImports(cboConnectionName.Text), clsImportFile).ImportFolder = txtBox.Text
        Else
            e.Cancel = True
        End If
    End Sub
    ''' <summary>
    ''' One handler serves all four mapping boxes. MappingFile is on the base class, so no cast is
    ''' needed; an empty box is accepted and clears the mapping.
    ''' </summary>
    Private Sub txtHeader_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) _
Handles txtHeader.Validating, txtMappingSCADA.Validating, txtMappingAquarius.Validating, txtMappingHydrolynx.Validating
        Dim txtBox As TextBox = DirectCast(sender, TextBox)
        If txtBox.Text.Trim = "" OrElse
                My.Computer.FileSystem.FileExists(txtBox.Text) Then
            dictImports(cboConnectionName.Text).MappingFile = txtBox.Text
        Else
            e.Cancel = True
            Return
        End If
    End Sub
    Private Sub txtMaxDays_Validated(sender As Object, e As EventArgs) Handles txtMaxDays.Validated
        ' Runs only after txtDays_Validating accepted the text. CInt rounds Val to the nearest
        ' integer, so "12.7" is stored as 13.
        dictImports(cboConnectionName.Text).MaxDays = CInt(Val(txtMaxDays.Text))
    End Sub
    Private Sub txtMinDays_Validated(sender As Object, e As EventArgs) Handles txtMinDays.Validated
        dictImports(cboConnectionName.Text).MinDays = CInt(Val(txtMinDays.Text))
    End Sub
    Private Sub txtPswdAquarius_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) _
Handles txtPswdAquarius.Validating
        DirectCast(dictImports(cboConnectionName.Text), clsImportAquarius).Password = txtPswdAquarius.Text
    End Sub
    Private Sub txtPswdHydrolynx_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) _
Handles txtPswdHydrolynx.Validating
        DirectCast(dictImports(cboConnectionName.Text), clsImportHydrolynx).Password = txtPswdHydrolynx.Text
    End Sub
    Private Sub txtPswdSCADA_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) _
    Handles txtPswdSCADA.Validating
        DirectCast(dictImports(cboConnectionName.Text), clsImportSCADA).Password = txtPswdSCADA.Text
    End Sub
    ''' <summary>
    ''' Reached only when the text is numeric and at least 5, as required by txtDays_Validating.
    ''' </summary>
    Private Sub txtResample_Validated(sender As Object, e As EventArgs) Handles txtResampleAquarius.Validated
        DirectCast(dictImports(cboConnectionName.Text), clsImportAquarius).ResampleInterval = CInt(Val(txtResampleAquarius.Text))
    End Sub
    Private Sub txtServerAquarius_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) _
Handles txtServerAquarius.Validating
        DirectCast(dictImports(cboConnectionName.Text), clsImportAquarius).ServerName = txtServerAquarius.Text
    End Sub
    Private Sub txtServerNameHydrolynx_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) _
Handles txtServerNameHydrolynx.Validating
        DirectCast(dictImports(cboConnectionName.Text), clsImportHydrolynx).ServerName = txtServerNameHydrolynx.Text
    End Sub
    Private Sub txtServerSCADA_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) _
    Handles txtServerSCADA.Validating
        DirectCast(dictImports(cboConnectionName.Text), clsImportSCADA).ServerName = txtServerSCADA.Text
    End Sub
    ''' <summary>
    ''' Normalises the text after txtTime_Validating accepts it. In Times mode, "8:00, 1:30 PM"
    ''' becomes "08:00, 13:30", and only the text is passed on. In interval mode the number is
    ''' stored, so "15 min" becomes 15.
    ''' </summary>
    Private Sub txtTime_Validated(sender As Object, e As EventArgs) Handles txtTime.Validated
        If cboTimeOption.SelectedIndex = clsImport.enumImportTimeOption.Times Then
            Dim sTimes() As String = txtTime.Text.Split({" "c, ","c, ";"c}, StringSplitOptions.RemoveEmptyEntries)
            Dim str As String = ""
            For Each sTime As String In sTimes
                str &= CStr(IIf(str = "", "", ", ")) & CDate(sTime).ToString("HH:mm")
            Next
            txtTime.Text = str
        Else
            txtTime.Text = Val(txtTime.Text).ToString()
            dictImports(cboConnectionName.Text).ImportInterval = CInt(Val(txtTime.Text))
        End If
        ' The normalised text goes to ResetLastImportDates for either option, so the schedule is
        ' recomputed from what is shown.
        dictImports(cboConnectionName.Text).ResetLastImportDates(txtTime.Text)
    End Sub
    Private Sub txtTime_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) _
Handles txtTime.Validating
        ' An empty box is always rejected, whatever the option.
        If txtTime.Text.Trim = "" Then
            e.Cancel = True
            Return
        End If
        ' Times mode splits on spaces, commas and semicolons and needs every piece to be a date or
        ' time; a single bad entry rejects the whole box.
        If cboTimeOption.SelectedIndex = clsImport.enumImportTimeOption.Times Then
            Dim s() As String = txtTime.Text.Split({" "c, ","c, ";"c}, StringSplitOptions.RemoveEmptyEntries)
            For i As Integer = 0 To s.Length - 1
                If Not IsDate(s(i)) Then
                    e.Cancel = True
                    Return
                End If
            Next i
        Else
            Dim dblTime As Double = Val(txtTime.Text)
            ' Interval mode rounds with CInt, so "0.4" gives 0 and is rejected while "0.6" gives 1
            ' and is accepted.
            If CInt(dblTime) <= 0 Then
                e.Cancel = True
            End If
        End If
    End Sub
    Private Sub txtUserNameAquarius_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) _
Handles txtUserNameAquarius.Validating
        DirectCast(dictImports(cboConnectionName.Text), clsImportAquarius).UserName = txtUserNameAquarius.Text
    End Sub
    Private Sub txtUserNameHydrolynx_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) _
Handles txtUserNameHydrolynx.Validating
        DirectCast(dictImports(cboConnectionName.Text), clsImportHydrolynx).UserName = txtUserNameHydrolynx.Text
    End Sub
    Private Sub txtUserNameSCADA_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) _
    Handles txtUserNameSCADA.Validating
        DirectCast(dictImports(cboConnectionName.Text), clsImportSCADA).UserName = txtUserNameSCADA.Text
    End Sub

    Private Sub txtNumLastLines_Validated(sender As Object, e As EventArgs) Handles txtNumLastLines.Validated
        ' Copies the control's Value into NumLastRows once validation has passed.
        dictImports(cboConnectionName.Text).NumLastRows = txtNumLastLines.Value
    End Sub
End Class
