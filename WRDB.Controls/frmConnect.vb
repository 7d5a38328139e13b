' Lets the user create, pick, test and delete named external database connections (SQL Server or
' Oracle) and the table mappings stored for each one through clsConnections. Choosing a connection
' name runs FillTables, which loads the saved fields and mapping list. Choosing a database type
' sets DbType, which TestConnection and the save steps read. TestConnection fills the DB field
' with a provider and, for SQL Server, checks that the database exists on the server; OK and the
' New/Edit Table buttons save the connection only after that test passes. The last connection and
' table are kept in registry settings between sessions.
Imports System.Data.Common
Imports WRDB.Data

Public Class frmConnect

    ''' <summary>
    ''' Set only in cboDatabaseType_SelectedIndexChanged by parsing the type combo text; read by
    ''' TestConnection and whenever the connection is re-saved.
    ''' </summary>
    Private DbType As clsDB.enumDBType
    ''' <summary>
    ''' Holds the provider built by the last TestConnection; for SQL Server it ends up pointing at
    ''' the master database rather than the requested one.
    ''' </summary>
    Private DB As clsDB
    ''' <summary>
    ''' Set only by the second constructor; btnViewSQL_Click writes the selected connection and
    ''' table names into it and builds SQL from it.
    ''' </summary>
    Private ReadOnly ExternalData As clsExternalData

    Public Sub New()
        InitializeComponent()
    End Sub

    Public Sub New(ExtData As clsExternalData)
        InitializeComponent()
        ExternalData = ExtData
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        Try
            ' A connection with no mapping tables closes the dialog as Cancel rather than warning,
            ' so OK is only returned with a mapped table selected.
            If cboTables.Items.Count = 0 Then
                DialogResult = DialogResult.Cancel
                Exit Sub
            ElseIf cboTables.SelectedIndex = -1 Then
                WarningMsg("You must create a table configuration and select it before continuing.")
                Exit Sub
            End If

            ' TestConnection shows its own messages, so a failure just leaves the dialog open for
            ' corrections.
            If Not TestConnection() Then Exit Sub

            'the table and connection name could potentially have changed...
            clsConnections.ConnectionInfo(cboConnectionName.Text) = New clsExternalConnection(cboConnectionName.Text, DbType, txtDataSource.Text, txtDatabaseName.Text, txtUserName.Text, txtPswd.Text)
            ' Reached only after the connection has been re-saved under the current name.
            DialogResult = DialogResult.OK
        Catch ex As DbSqlException
            WarningMsg(ex.Message)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub btnTest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTest.Click
        Try

            ' A connection name typed but not chosen from the list is not tested.
            If cboConnectionName.SelectedIndex = -1 Then Exit Sub

            Dim R As Boolean

            'test data provider connection
            R = TestConnection()

            If R Then
                'successfully opened and closed an external connection

                MessageBox.Show("Successfully connected to database.", "Test Connection", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                MessageBox.Show("Unable to connect to database.", "Test Connection", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Function TestConnection() As Boolean
        ' Returns True only when a provider is created and the type-specific check succeeds; the
        ' progress label is shown while connecting.
        WriteProgress("Connecting to database...")

        Dim Server As String = txtDataSource.Text, Database As String = txtDatabaseName.Text

        Try
            DB = clsDB.GetDataProvider(DbType, Server, Database, txtUserName.Text, txtPswd.Text, 60)
            ' A provider factory that returns Nothing counts as a failed connection.
            If DB Is Nothing Then Return False
        Catch ex As DbSqlException
            frmError.ErrorMsg("Unable to connect to database.", ex, Nothing)
            Return False
        Catch ex As Exception
            WriteProgress()
            frmError.ErrorMsg("Unable to connect to database.", ex, Nothing)
            Return False
        End Try

        Dim ConnectExampleText As String

        ' The port is only used in error text: SQL Server gives 1433, Oracle 1521, and any other
        ' type leaves 0; portProtocol stays empty, so the {1} slot adds nothing.
        Dim PortNumber As Integer, portProtocol As String = ""
        Select Case DbType
            Case clsDB.enumDBType.SQL_Server
                PortNumber = 1433
            Case clsDB.enumDBType.Oracle
                PortNumber = 1521
        End Select
        ConnectExampleText = String.Format("Note: this provider communicates with the database server using TCP/IP port number {0} by default. You may have to configure your computer (and workgroup's) firewall to allow traffic through this port.{1}", PortNumber, portProtocol)


        ' Branches on the type reported by the provider just created, not directly on the combo
        ' selection.
        Select Case DB.DatabaseType
            Case clsDB.enumDBType.SQL_Server
                'must try connecting to master database, then query all databases to see if the requested database is installed on the server.
                DB = clsDB.GetDataProvider(DbType, Server, CStr(IIf(DB.DatabaseType = clsDB.enumDBType.SQL_Server, "master", "mysql")), txtUserName.Text, txtPswd.Text, 10)
                ' From here DB is bound to master, because the database list can be read there
                ' even when the requested database does not exist.
                If DB Is Nothing Then Return False

                Try
                    Using dbConnection As DbConnection = DB.CreateConnection
                        dbConnection.Open()

                        ' Each server database is compared to the requested name ignoring case, so
                        ' "WRDB" matches a server row "wrdb"; a match leaves the Select through
                        ' the Using blocks, closing the connection, and goes on to the success
                        ' path.
                        Using schemaTable As DataTable = dbConnection.GetSchema("DATABASES")

                            For Each row As DataRow In schemaTable.Rows
                                If row("Database_Name").ToString.Equals(Database, StringComparison.OrdinalIgnoreCase) Then
                                    Exit Select
                                End If
                            Next

                            ' Reached only when no row in the database list matched the requested
                            ' name.
                            WarningMsg("The selected database was not found. Please contact your database administrator for assistance.")
                            WriteProgress()
                            Return False
                        End Using
                    End Using
                Catch ex As DbSqlException
                    'if database is not found in the provider, a lengthy error message will be returned (we'll obbreviate the message because the connection failed)
                    WarningMsg("Unable to connect to specified data provider database. Please check all connection and security settings." & vbCr & vbCr & ConnectExampleText & vbCr & vbCr & ex.Message & vbCr & vbCr & ex.InnerException.Message)
                    Return False
                End Try
            ' For Oracle, opening and closing one connection is the whole test; no database list
            ' is checked.
            Case clsDB.enumDBType.Oracle
                'no need server name, just connect to the database (i.e., "wrdb")

                Try
                    Using dbConnection As DbConnection = DB.CreateConnection
                        dbConnection.Open()
                    End Using
                Catch ex As TypeInitializationException
                    ' A TypeInitializationException here is treated as the Oracle client libraries
                    ' being absent.
                    WarningMsg("Unable to connect to Oracle because you do not have the necessary Oracle client libraries installed (these are not automatically installed by WRDB). Please download and install these client libraries before trying to access an Oracle database (or use a different database type). Note that you must also install Oracle Database Access Components (ODAC) libraries available from www.Oracle.com (search for 'download ODAC').")
                    WriteProgress()
                    Return False
                Catch ex As DbSqlException
                    'if database is not found in the provider, a lengthy error message will be returned (we'll obbreviate the message because the connection failed)
                    WarningMsg("Unable to connect to specified data provider database. Please check all connection and security settings." & vbCr & ConnectExampleText & vbCr & vbCr & ex.Message)
                    WriteProgress()
                    Return False
                End Try
        End Select

        ' Clears the progress label before reporting success.
        WriteProgress()

        Return True
    End Function

    Private Sub cboDatabaseType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboDatabaseType.SelectedIndexChanged
        Try
            If cboDatabaseType.SelectedIndex = -1 Then Exit Sub

            ' The display text is turned back into an enum name by replacing spaces with
            ' underscores, e.g. "SQL Server" becomes SQL_Server, so it must match the ToFmt text
            ' added in Load.
            DbType = CType(System.Enum.Parse(GetType(clsDB.enumDBType), cboDatabaseType.Text.Replace(" ", "_")), clsDB.enumDBType)
            lblDataSource.Visible = True
            txtDataSource.Visible = True

            btnTest.Visible = True

            ' Windows security is offered and turned on only for SQL Server; checking it hides and
            ' blanks the user name and password through chkWindowsSecurity_CheckedChanged.
            If DbType = clsDB.enumDBType.SQL_Server Then
                chkWindowsSecurity.Visible = True
                chkWindowsSecurity.Checked = True
            Else
                chkWindowsSecurity.Visible = False
                chkWindowsSecurity.Checked = False
            End If
        Catch ex As Exception
            frmError.ErrorMsg("", ex, Nothing)
        End Try
    End Sub

    Private Sub frmConnect_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Save last selection in registry
        SaveSetting("EXTDATA", Me.Name, "LastConnection", cboConnectionName.Text)
        ' Both values go under the EXTDATA section keyed by the form name and are read back in
        ' frmConnect_Load.
        SaveSetting("EXTDATA", Me.Name, "LastTable", cboTables.Text)
    End Sub

    Private Sub frmConnect_Load(ByVal sender As System.Object, ByVal e As EventArgs) Handles MyBase.Load
        Try
            'fill comboboxes with information stored in the external mapping database

            cboConnectionName.Items.AddRange(clsConnections.GetConnectionNames.ToArray())

            'fill combo box with the types of external databases supported
            With cboDatabaseType
                ' Walks the enum range from Access to SQLite but adds only SQL_Server and Oracle,
                ' using the same ToFmt text that the type handler parses back.
                .Items.Clear()
                'we can only connect to SQL Server and Oracle
                For dbtype As clsDB.enumDBType = clsDB.enumDBType.Access To clsDB.enumDBType.SQLite
                    Select Case dbtype
                        Case clsDB.enumDBType.SQL_Server, clsDB.enumDBType.Oracle
                            Dim DataBaseProvider As String = dbtype.ToFmt
                            .Items.Add(DataBaseProvider)
                    End Select
                Next
            End With
            ' No type is selected at start, so DbType stays unset until a connection or type is
            ' chosen.
            cboDatabaseType.SelectedIndex = -1

            Dim LastConnection As String = GetSetting("EXTDATA", Me.Name, "LastConnection", "")
            ' The saved name is restored only if it still exists among the stored connections.
            If cboConnectionName.Items.Contains(LastConnection) Then
                cboConnectionName.Text = LastConnection
            End If

            Dim LastTable As String = GetSetting("EXTDATA", Me.Name, "LastTable", "")
            ' cboTables has items only if restoring the connection above already filled it;
            ' otherwise no table is restored.
            If cboTables.Items.Contains(LastTable) Then
                cboTables.Text = LastTable
            End If

        Catch ex As Exception
            frmError.ErrorMsg("", ex, Nothing)
        End Try

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        Try
            Dim NewName As String = InputBox("Enter the name that will be used to identify the new database connection:", "New Database Connection")
            ' An empty answer, including a cancelled InputBox, creates nothing.
            If NewName = "" Then Exit Sub

            ' Items.Contains uses exact string equality, so a name differing only in case is
            ' accepted as new.
            If cboConnectionName.Items.Contains(NewName) Then
                WarningMsg(String.Format("The connection name you entered ({0}) already exists; please enter a new name.", NewName))
                Exit Sub
            Else
                ' The new name exists only in the combo until OK or New/Edit Table writes it
                ' through clsConnections.ConnectionInfo.
                cboConnectionName.Items.Add(NewName)
                cboConnectionName.Text = NewName
                cboDatabaseType.SelectedIndex = -1
                txtDataSource.Text = ""
                txtUserName.Text = ""
                txtPswd.Text = ""
                txtDatabaseName.Text = ""
                cboTables.Items.Clear()
                cboTables.SelectedIndex = -1
            End If
        Catch ex As Exception
            frmError.ErrorMsg("", ex, Nothing)
        End Try
    End Sub

    Private Sub cboConnectionName_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboConnectionName.SelectedIndexChanged
        FillTables()
    End Sub

    Private Sub FillTables(Optional ByVal SelectedTable As Object = "")
        Try
            ' Only names already stored load saved fields; a name just added in btnNew_Click falls
            ' to the clearing branch.
            If clsConnections.GetConnectionNames.Contains(cboConnectionName.Text) Then
                Dim ConnectionInformation As clsExternalConnection = clsConnections.ConnectionInfo(cboConnectionName.Text)
                ' The type is set before the credentials because enabling Windows security for SQL
                ' Server blanks the user name and password; the credentials are then loaded and
                ' the check box recomputed from the user name.
                cboDatabaseType.Text = ConnectionInformation.DatabaseType.ToFmt
                txtDataSource.Text = CStr(ConnectionInformation.ServerAddress)
                txtDatabaseName.Text = CStr(ConnectionInformation.DatabaseName)
                txtUserName.Text = CStr(ConnectionInformation.UserName)
                txtPswd.Text = CStr(ConnectionInformation.Password)
                ConnectionInformation = Nothing

                'workaround; if there is no username, then use windows integrated security
                chkWindowsSecurity.Checked = (txtUserName.Text = "")

                'Fill table combo
                With cboTables.Items
                    .Clear()
                    .AddRange(clsConnections.GetMappingTables(cboConnectionName.Text).ToArray)
                    ' Selection rule: nothing if no mappings, the requested table if listed,
                    ' otherwise the first; with tables "A" and "B" and no argument, "A" is
                    ' selected.
                    If .Count = 0 Then
                        cboTables.SelectedIndex = -1
                    ElseIf SelectedTable <> "" AndAlso .Contains(SelectedTable) Then
                        cboTables.Text = CStr(SelectedTable)
                    Else : cboTables.SelectedIndex = 0
                    End If
                End With
            Else
                ' An unstored name leaves the form blank for new details.
                cboDatabaseType.SelectedIndex = -1
                txtDataSource.Text = ""
                txtDatabaseName.Text = ""
                txtUserName.Text = ""
                txtPswd.Text = ""

                cboTables.SelectedIndex = -1
            End If
        Catch ex As Exception
            frmError.ErrorMsg("", ex, Nothing)
        End Try
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Try
            If cboConnectionName.SelectedIndex = -1 Then Exit Sub

            ' Deletion goes ahead only when the warning dialog returns OK.
            If (WarningMsg("Are you sure you want to delete all database and table mapping information for this connection?") = DialogResult.OK) Then
                clsConnections.DeleteConnection(cboConnectionName.Text)
                cboConnectionName.Items.Remove(cboConnectionName.Text)
                cboDatabaseType.SelectedIndex = -1
                txtDataSource.Text = ""
                txtDatabaseName.Text = ""

                cboTables.SelectedIndex = -1
                cboTables.Items.Clear()
                ' Selecting the first remaining connection raises SelectedIndexChanged, which
                ' reloads its fields through FillTables; with none left the selection is cleared.
                cboConnectionName.SelectedIndex = CInt(IIf(cboConnectionName.Items.Count = 0, -1, 0))
            End If
        Catch ex As Exception
            frmError.ErrorMsg("", ex, Nothing)
        End Try
    End Sub

    Private Sub btnNewTable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditTable.Click, btnNewTable.Click
        'this function creates a new field mapping for the current database/table
        'it is called by both the New and Edit buttons
        Try
            Dim R As Boolean
            ' The mapping form opens only for a connection that passes the test.
            R = TestConnection()
            If Not R Then Exit Sub

            're-save the connection information, in case the user switched the connection
            'name in the field mapping form (see below)
            clsConnections.ConnectionInfo(cboConnectionName.Text) = New clsExternalConnection(cboConnectionName.Text, DbType, txtDataSource.Text, txtDatabaseName.Text, txtUserName.Text, txtPswd.Text)

            ' New passes an empty table name to start a fresh mapping; Edit passes the currently
            ' selected table.
            Dim t As New frmTableMapping(cboConnectionName.Text, CStr(IIf(sender Is btnNewTable, "", cboTables.Text)))
            ' Hides the permanent option on the mapping form when it is opened from here.
            t.chkPermanent.Visible = False

            'show the field mapping form...
            t.ShowDialog(Me)

            'refill the tables combobox and select the specified table
            FillTables()
            ' FillTables selects the first table, so the table name reported by the mapping form
            ' is selected afterwards.
            cboTables.Text = t.TableConnectionName
            t.Dispose()
            t = Nothing

        Catch ex As Exception
            frmError.ErrorMsg("", ex, Nothing)
        End Try
    End Sub

    Private Sub btnDeleteTable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteTable.Click
        Try
            If cboTables.SelectedIndex = -1 Then Exit Sub

            ' Deletes without confirmation; FillTables then reselects the first remaining table or
            ' none.
            clsConnections.DeleteTableMapping(cboConnectionName.Text, cboTables.Text)
            FillTables()
        Catch ex As Exception
            frmError.ErrorMsg("", ex, Nothing)
        End Try
    End Sub

    Private Sub chkWindowsSecurity_CheckedChanged(sender As Object, e As EventArgs) Handles chkWindowsSecurity.CheckedChanged
        lblUserName.Visible = Not chkWindowsSecurity.Checked
        txtUserName.Visible = Not chkWindowsSecurity.Checked
        lblPswd.Visible = Not chkWindowsSecurity.Checked
        txtPswd.Visible = Not chkWindowsSecurity.Checked
        ' Clearing the credentials means the connection is saved with an empty user name, which
        ' FillTables later reads back as Windows security.
        If chkWindowsSecurity.Checked Then
            txtUserName.Text = ""
            txtPswd.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Called with no argument or an empty string, it hides the progress label.
    ''' </summary>
    Private Sub WriteProgress(Optional ByVal StatusText As Object = "")
        ' Write Progress Label
        If StatusText = "" Then
            lblProgress.Visible = False
        Else
            lblProgress.Text = CStr(StatusText)
            lblProgress.Visible = True
        End If
    End Sub

    Private Sub btnViewSQL_Click(sender As Object, e As EventArgs) Handles btnViewSQL.Click
        Try
            Dim cexec As clsExternalData = ExternalData
            cexec.ConnectionName = cboConnectionName.Text
            cexec.TableConnectionName = cboTables.Text

            'make sure connections are selected!
            If cexec.ConnectionName = "" Or cexec.TableConnectionName = "" Then
                WarningMsg("You must select a valid connection and table.")
                Exit Sub
            End If

            ' For a non-permanent table the name gets clsProject.DataPrefix, so connection "Lab"
            ' and table "Results" give DataPrefix followed by "Lab_Results"; a permanent table
            ' gets just "Lab_Results".
            Dim TempTable As String = CStr(IIf(cexec.CreatePermanent = False, clsProject.DataPrefix, "")) & cexec.ConnectionName & "_" & cexec.TableConnectionName
            ' BuildSQL runs twice, once for the clipboard text and once for the formatted text
            ' shown in the message box.
            My.Computer.Clipboard.SetText(cexec.BuildSQL(cexec.GetDB, TempTable))
            MessageBox.Show(FormatSQL(cexec.BuildSQL(cexec.GetDB, TempTable), True) & "\n\n(Has been placed on clipboard)".ToFmt, "SQL String", MessageBoxButtons.OK, MessageBoxIcon.Information)

            cexec = Nothing

        Catch ex As Exception
            frmError.ErrorMsg("", ex, Nothing)
        End Try
    End Sub

End Class
