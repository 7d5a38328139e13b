Imports System.ComponentModel
Imports System.Text
Imports System.Text.RegularExpressions
Imports System.Windows.Forms
Imports WRDB.Controls
Imports WRDB.Data


Public Class frmAIAssistant

    Private ActiveTable As String = ""
    Private WithEvents aiAssistant As clsAIAssistant = Nothing
    Private allowFormClose As Boolean = True
    Private AIType As clsAIAssistant.enumAIType = Nothing
    Private historyFile As String = IO.Path.Combine(WRDBPath(), "AIHistory.txt")
    Private OutputFile As String = ""
    Private outputHtml As New StringBuilder()
    Private OutputPath As String = ""
    ' Set only in Load: setting it hooks a handler typed from System.Speech, which fails to load where
    ' System.Speech is missing (it exists on Windows only).
    Private WithEvents speechRecognizer As clsSpeechRecognition
    Private UploadFile As String = ""
    Private swTimer As New Stopwatch()
    Private WithEvents tmrThinking As New Timer()


    Public Sub New(outputFilename As String, assistantType As clsAIAssistant.enumAIType)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        OutputFile = outputFilename
        AIType = assistantType
        Select Case assistantType
            Case clsAIAssistant.enumAIType.Chat, clsAIAssistant.enumAIType.Import, clsAIAssistant.enumAIType.AIQuery, clsAIAssistant.enumAIType.SavedQuery, clsAIAssistant.enumAIType.Explorer
                ActiveTable = ActiveTableName()
            Case clsAIAssistant.enumAIType.Help
                ActiveTable = ""
            Case Else
                ActiveTable = clsProject.SelectedData
        End Select
        Dim db As clsDB = Project.DB
        aiAssistant = New clsAIAssistant(assistantType, Project, ActiveTable, outputFilename)

    End Sub

    Private Sub aiAssistant_OnAIImageReceived(sender As Object, imageFilePath As String) Handles aiAssistant.OnAIImageReceived
        ' open the .png file with the default app
        StartProcess(imageFilePath, Nothing)
    End Sub

    Private Sub btnClear_Click(sender As Object, e As EventArgs) Handles btnClear.Click
        Me.txtInstructions.Clear()
        UpdateStatus("Instructions cleared.")
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub btnExpand_Click(sender As Object, e As EventArgs) Handles btnExpand.Click, mnuExpand.Click, mnuCollapse.Click, btnCollapse.Click
        With Me.tvTableFieldHelper
            If sender Is Me.btnExpand OrElse sender Is Me.mnuExpand Then
                .ExpandAll()
            Else
                .CollapseAll()
            End If
        End With
    End Sub

    Private Sub btnPaste_Click(sender As Object, e As EventArgs) Handles btnPaste.Click, mnuPaste.Click
        If Me.tvTableFieldHelper.SelectedNode IsNot Nothing Then
            Dim selectedText As String = Me.tvTableFieldHelper.SelectedNode.Text
            If Not String.IsNullOrWhiteSpace(selectedText) Then
                Me.txtInstructions.SelectedText = selectedText & " "
                Me.txtInstructions.Focus()
            End If
        End If
    End Sub

    Private Sub cboHistory_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboHistory.SelectionChangeCommitted
        ' When user selects a history item, populate the chat textbox and clear cboHistory
        Me.txtInstructions.Text = Me.cboHistory.Text.Replace("\n", Environment.NewLine).Replace("\t", vbTab)
        Me.cboHistory.SelectedIndex = -1
        Me.txtInstructions.Focus()
    End Sub

    Private Sub txtInstructions_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtInstructions.KeyPress
        ' If the user presses Ctrl+Enter, insert a newline in the textbox.

        If e.KeyChar = vbLf AndAlso Control.ModifierKeys = Keys.Control Then
            e.Handled = True
            Me.txtInstructions.SelectedText = Environment.NewLine
        End If

    End Sub

    Private Sub chkDictate_CheckedChanged(sender As Object, e As EventArgs) Handles chkDictate.CheckedChanged
        If Me.chkDictate.Checked Then
            ' Start speech recognition
            Me.lblDictate.Visible = True
            speechRecognizer.StartRecognition()
        Else
            ' Stop speech recognition
            Me.lblDictate.Visible = False
            speechRecognizer.StopRecognition()
        End If
    End Sub

    Private Sub chkShowPanel_CheckChanged(sender As Object, e As EventArgs) Handles chkShowPanel.CheckedChanged
        splitInstructions.Panel2Collapsed = Not chkShowPanel.Checked
    End Sub

    Private Sub frmAIAssistant_FormClosed(sender As Object, e As EventArgs) Handles Me.FormClosed
        SaveWindowPos("WRDB6", Me)

        If speechRecognizer IsNot Nothing Then
            speechRecognizer.Dispose()
        End If
    End Sub

    Private Sub frmAIAssistant_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' Make sure the user has specified an AI Provider before allowing this feature in WRDB
        If ApplicationSettings.AIModelName = "" OrElse String.IsNullOrWhiteSpace(ApplicationSettings.AIAPIKey) Then
            WarningMsg("The AI Provider has been selected, but the Model Name and/or API Key are not specified so you will not be able to use the built-in AI features seamlessly. Please set them in the application settings before using this feature.", "", Nothing, False, "WRDB Warning")
            Me.Close()
        End If
    End Sub

    Private Sub lnkUpload_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkUpload.LinkClicked
        ' Allow the user to upload a file, the contents of which will be sent to AI along with the specified instructions.
        With New OpenFileDialog() With {.Filter = "All Files (*.*)|*.*", .Title = "Select a file"}
            If .ShowDialog() = DialogResult.OK Then
                ' Handle the selected file path
                Me.UploadFile = .FileName
                Me.lnkUpload.Text = $"Selected: {IO.Path.GetFileName(Me.UploadFile)}"
            Else
                Me.lnkUpload.Text = "Upload file referenced in instructions (optional)"
            End If
        End With
    End Sub

    Private Sub mnuHistoryClear_Click(sender As Object, e As EventArgs) Handles mnuHistoryClear.Click

        aiAssistant.ClearHistory()
        aiAssistant.GetHistory(Me.cboHistory)

    End Sub

    Private Sub pnlOutputChanged()
        ' Adjust the rows in tblMain so splitInstructions is 30% and pnlOutput is 70% if pnlOutput is visible;
        ' otherwise, give splitInstructions 100% of the vertical space
        Dim tbl As TableLayoutPanel = Me.tblMain
        Dim splitIndex As Integer = tbl.GetRow(Me.splitInstructions)
        Dim outputIndex As Integer = tbl.GetRow(Me.pnlOutput)
        If splitIndex <> -1 AndAlso outputIndex <> -1 Then
            If Me.pnlOutput.Visible Then
                tbl.RowStyles(splitIndex).Height = 30
                tbl.RowStyles(outputIndex).Height = 70
            Else
                tbl.RowStyles(splitIndex).Height = 100
                tbl.RowStyles(outputIndex).Height = 0
            End If

            ' Make the output label visible or invisible along with pnlOutput
            Me.lblAIOutput.Visible = Me.pnlOutput.Visible
        End If
    End Sub

    Private Sub pnlOutput_VisibleChanged(sender As Object, e As EventArgs) Handles pnlOutput.VisibleChanged
        ' When the visible state changes, call pnlOutputChanged to adjust the rows in tblMain
        Me.pnlOutputChanged()
    End Sub

    Private Sub speechRecognizer_MySpeechRecognized(sender As Object, e As System.Speech.Recognition.SpeechRecognizedEventArgs) Handles speechRecognizer.SpeechRecognized
        If e.Result IsNot Nothing AndAlso e.Result.Confidence > 0 Then

            ' Process the recognized text
            Dim recognizedText As String = e.Result.Text

            ' Get fields
            For Each tableNode As TreeNode In Me.tvTableFieldHelper.Nodes
                For Each fieldNode As TreeNode In tableNode.Nodes
                    If fieldNode.Text.Contains("_") Then
                        Dim fld As String = fieldNode.Text.Replace("_", " ")
                        If recognizedText.ToLower.Contains(fld.ToLower) Then
                            Dim pattern As String = fld
                            Dim regex As New Regex(pattern, RegexOptions.IgnoreCase)
                            recognizedText = regex.Replace(recognizedText, fieldNode.Text)
                        End If
                    End If
                Next
            Next

            ' Type the recognized text into the text box at the caret position
            Me.txtInstructions.SelectedText = recognizedText & " "
            Me.txtInstructions.Focus()

            ' Display the recognized text and its confidence level
            UpdateStatus($"Recognized (confidence: {e.Result.Confidence:P0})")

        ElseIf e.Result IsNot Nothing Then
            ' Display the recognized text and its low confidence level
            UpdateStatus($"Low confidence ({e.Result.Confidence:P0})")
        End If
    End Sub

    Private Sub tvTableFieldHelper_NodeMouseDoubleClick(sender As Object, e As TreeNodeMouseClickEventArgs) Handles tvTableFieldHelper.NodeMouseDoubleClick
        If e.Node IsNot Nothing Then
            Dim selectedText As String = e.Node.Text
            If Not String.IsNullOrWhiteSpace(selectedText) Then
                Me.txtInstructions.SelectedText = selectedText & " "
                Me.txtInstructions.Focus()
            End If
        End If
    End Sub

    Private Sub UpdateStatus(message As String)
        Me.lblStatus.Text = message
        Application.DoEvents()
    End Sub

    Private Sub tmrThinking_Tick(sender As Object, e As EventArgs) Handles tmrThinking.Tick
        UpdateStatus($"Generating using {ApplicationSettings.AIProvider}: {Me.swTimer.Elapsed.TotalSeconds:0} seconds elapsed...")
    End Sub

    Private Async Function AppendMarkdown(markdown As String) As Task(Of Boolean)
        ' Append the markdown to htmlOutput after converting it to html
        If markdown = "" Then Return False
        outputHtml.Append(clsMarkdownToHTML.ConvertFragment(markdown))
        htmlOutput.NavigateToString(outputHtml.ToString())
        Await htmlOutput.ExecuteScriptAsync("window.scrollTo(0, document.body.scrollHeight);")
        Return True
    End Function

    Private Async Function AppendQuestion(question As String) As Task(Of Boolean)
        ' Append the question to htmlOutput
        outputHtml.AppendLine($"<div style=""text-align: right;""><div style=""display: inline-block; background-color: lightblue; padding: 10px;"">{question}</div></div>")
        htmlOutput.NavigateToString(outputHtml.ToString())
        Await htmlOutput.ExecuteScriptAsync("window.scrollTo(0, document.body.scrollHeight);")
        Return True
    End Function


    Private Async Sub btnGenerate_Click(sender As Object, e As EventArgs) Handles btnGenerate.Click

        Try
            If Me.txtInstructions.Text.Trim = "" Then Exit Sub

            ' Get the specified instructions from the textbox, and call the AI to generate the output
            aiAssistant.AddHistory(Me.txtInstructions.Text)
            aiAssistant.GetHistory(Me.cboHistory)

            ' Turn off dictation
            Me.chkDictate.Checked = False

            ' Show the instruction in htmlOutput as a question (like a chat)
            Await AppendQuestion(Me.txtInstructions.Text)

            Extensions_Form.DisableFormInteraction(Me)
            Application.UseWaitCursor = True
            Me.pnlOutput.Visible = True
            Me.pnlOutput.Enabled = False

            ' If using AI to perform AIAssistant functions, make sure the associated AI provider type is specified
            Select Case Me.AIType
                Case clsAIAssistant.enumAIType.Chat, clsAIAssistant.enumAIType.Import
                    If ApplicationSettings.AIProvider = clsAIAssistant.enumProvider.None Then
                        WarningMsg("You have not specified an AI Provider Type so this type of operation is not allowed.", "", Nothing, False, "WRDB Warning")
                    End If
            End Select

            ' Handle AI Chat workflow
            Select Case Me.AIType

                Case clsAIAssistant.enumAIType.Chat
                    ' Handle AI Chat conversational workflow
                    Await HandleAIChatWorkflow()

                Case clsAIAssistant.enumAIType.Import
                    ' Handle AI Import workflow which involves 3 steps:
                    ' 1. AI generates a Python script that will acquire the imported data.
                    ' 2. The generated Python script is executed which will import data using MainForm.prog.
                    ' 3. The results from executing the Python code are shown to the user along with the new and updated records.
                    Await HandleAIImportWorkflow()

                Case Else
                    ' Handle all other Workflow
                    Await HandleStandardWorkflow()

            End Select

            ' Now that we have generated something, enable btnTest so the user can test it
            If ApplicationSettings.AIProvider <> clsAIAssistant.enumProvider.None Then
                Me.btnTest.Enabled = True
                Me.pnlOutput.Enabled = True
            End If

        Catch ex As Exception
            UpdateStatus("Error occurred.")
            WarningMsg($"An error occurred when generating AI output: {ex.Message}", "", Nothing, False, "WRDB Warning")
        Finally
            Extensions_Form.EnableFormInteraction(Me)
            ' Dictation stays off where Load found no speech recognizer
            Me.chkDictate.Enabled = speechRecognizer IsNot Nothing
            ' and Test stays off for a chat, which leaves no file to test
            Me.btnTest.Enabled = Me.AIType <> clsAIAssistant.enumAIType.Chat
            Application.UseWaitCursor = False
            Me.txtInstructions.Clear()
            Me.txtInstructions.Focus()
        End Try

    End Sub

    Private Async Sub btnTest_Click(sender As Object, e As EventArgs) Handles btnTest.Click

        UpdateStatus("Testing AI generated output...")
        Select Case Me.AIType
            Case clsAIAssistant.enumAIType.Import, clsAIAssistant.enumAIType.PythonReport, clsAIAssistant.enumAIType.PythonGraph, clsAIAssistant.enumAIType.PythonMap
                ' Make sure the output is not already open, then run the generated Python script
                If IsFileOpen(IO.Path.ChangeExtension(Me.OutputFile, Me.cboFormat.Text)) Then
                    WarningMsg("The report output is already open by another application; close it and try again.", "", Nothing, False, "WRDB Warning")

                ElseIf Not Await MainForm.ConfirmSelectionAsync() Then
                    Exit Sub

                Else
                    ' Execute the Python script after previously generating it
                    Dim scriptToRun As String = IO.Path.Combine(Me.OutputPath, Me.OutputFile)
                    ' Save a control file used by the Python script
                    aiAssistant.SaveControlFile(Project, clsProject.SelectedData)
                    ' Run the Python script
                    Await MainForm.PythonRunScript(scriptToRun, True, MainForm.prog)
                    ' After running, view the .out and/or .err file
                    scriptToRun = IO.Path.ChangeExtension(scriptToRun, ".out")
                    If My.Computer.FileSystem.FileExists(scriptToRun) Then
                        StartProcess("notepad.exe", scriptToRun)
                    End If
                    scriptToRun = IO.Path.ChangeExtension(scriptToRun, ".err")
                    If My.Computer.FileSystem.FileExists(scriptToRun) Then
                        StartProcess("notepad.exe", scriptToRun)
                    End If
                End If

            Case clsAIAssistant.enumAIType.ReportBuilder
                ' Open the saved report in a report window
                Await MainForm.ShowRBReport(IO.Path.Combine(Me.OutputPath, Me.OutputFile))

            Case clsAIAssistant.enumAIType.SavedQuery, clsAIAssistant.enumAIType.SQLReport, clsAIAssistant.enumAIType.Explorer
                ' Check the validity of the generated SQL
                Dim sql As String = IO.File.ReadAllText(Me.OutputFile)
                If sql.ToUpper.Contains("SELECT") Then
                    WarningMsg(CStr(IIf(Project.DB.IsSqlValid(sql), "SQL statement is valid.", "SQL statement in NOT valid.")), "", Nothing, False, "WRDB Warning")
                Else
                    WarningMsg("Because this is not a SELECT statement, the validity of the SQL statement cannot be checked here; try again using Database Explorer.", "", Nothing, False, "WRDB Warning")
                End If

            Case Else
                Throw New InvalidEnumArgumentException()
        End Select

        UpdateStatus("Testing completed.")

    End Sub

    Private Async Sub frmAIAssistant_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Set up the form and populate the table/field helper

        ' get the form's size and location
        GetWindowPos("WRDB6", Me, ApplicationSettings.SingleScreen)

        ' Hide the main table while the form is loading
        Me.tblMain.Visible = False

        ' Initialize the HTML output control
        Await Me.htmlOutput.EnsureCoreWebView2Async()

        ' Append initial instructions to the HTML output as soon as it's ready
        outputHtml.Append(clsMarkdownToHTML.Convert(" "))

        ' Hide the right panel showing table/field names
        Me.chkShowPanel.Checked = False
        Me.splitInstructions.Panel2Collapsed = True

        ' Hide the output panel while the form is loading
        Me.pnlOutput.Visible = False
        Me.pnlOutputChanged()

        ' Clear the list of output formats
        Me.cboFormat.Items.Clear()

        ' Clear the instructions textbox and reset the form caption
        Me.txtInstructions.Clear()
        Me.Text = "AI Assistant"

        ' Show the instruction history
        aiAssistant.GetHistory(Me.cboHistory)

        ' List OutputFile in lblOutputFile
        If Me.OutputFile <> "" Then
            Me.lblOutputFile.Text = $"File To be created: {Me.OutputFile.Replace(WRDBPath(), "...")}"
        End If

        ' Build the ActiveTable string which will be used to build the table/field treeview
        Dim ActiveTable As String = ""

        ' Set some prompts for the types of files to be generated
        OutputPath = Project.PrivateDir(Me.AIType)
        Select Case Me.AIType

            Case clsAIAssistant.enumAIType.Chat
                Me.lblOutputFile.Visible = False
                Me.lblReportFormat.Visible = False
                Me.cboFormat.Visible = False
                Me.lblNote.Text = "Note: use this form to make interactive requests for information about your database. Use other AI features to create saved queries and reports."
                Me.lblInstructions.Text = "Instructions (what do you want to know?)"
                Me.btnTest.Enabled = False
                ActiveTable = ActiveBrowser?.TableName
                If Me.cboHistory.Items.Count = 0 Then Me.txtInstructions.Text = "How many records are there?"

            Case clsAIAssistant.enumAIType.AIQuery
                Me.lblReportFormat.Visible = False
                Me.cboFormat.Visible = False
                Me.lblNote.Text = $"Will query data in selected browser table: {Me.ActiveTable}."
                ActiveTable = ActiveBrowser.TableName
                If Me.cboHistory.Items.Count = 0 Then Me.txtInstructions.Text = "Select all records with a Station ID of B1 and PCode of TEMP."

            Case clsAIAssistant.enumAIType.SavedQuery
                Me.lblReportFormat.Visible = False
                Me.cboFormat.Visible = False
                Me.lblNote.Text = $"Will query data in selected browser table: {Me.ActiveTable}. Note: you can include {{Prompts}} and |TableNames| in your instructions."
                ActiveTable = ActiveBrowser.TableName
                If Me.cboHistory.Items.Count = 0 Then Me.txtInstructions.Text = "Select all salinity records."

            Case clsAIAssistant.enumAIType.Explorer
                Me.lblReportFormat.Visible = False
                Me.cboFormat.Visible = False
                Me.lblNote.Text = "Note: create the SQL query and test it. When done, close the form and the SQL will be copied to the Database Explorer."
                ActiveTable = ActiveBrowser?.TableName
                If Me.cboHistory.Items.Count = 0 Then Me.txtInstructions.Text = "Select all records in the Stations table having a Station name starting with B."

            Case clsAIAssistant.enumAIType.SQLReport
                Me.lblReportFormat.Visible = False
                Me.cboFormat.Visible = False
                Me.lblNote.Text = $"Will create from selected data in view: {Me.ActiveTable}. Note: you can include {{Prompts}} and |TableNames| in your instructions."
                ActiveTable = ActiveBrowser.TableName
                If Me.cboHistory.Items.Count = 0 Then Me.txtInstructions.Text = "Generate a SQL query that summarizes the data by station_id and pcode, calculating min, max, and avg result values as well as the record count."

            Case clsAIAssistant.enumAIType.ReportBuilder
                Me.lblReportFormat.Visible = False
                Me.cboFormat.Visible = False
                Me.lblNote.Text = $"Will create from selected data in view: {Me.ActiveTable}. Note: The AI will generate a Report Builder report (.rdl) file using ReportTemplate.rdl as a template."
                ActiveTable = clsProject.SelectedData
                If Me.cboHistory.Items.Count = 0 Then Me.txtInstructions.Text = "Generate a tabular summary report grouping by station_id and pcode and reporting min, max, and avg result values as well as the record count."

            Case clsAIAssistant.enumAIType.PythonReport, clsAIAssistant.enumAIType.PythonGraph, clsAIAssistant.enumAIType.PythonMap
                Me.lblReportFormat.Visible = True
                Me.cboFormat.Visible = True
                Me.cboFormat.Text = ".html"
                Me.lblNote.Text = $"Will create from selected data in view: {Me.ActiveTable}."
                ActiveTable = clsProject.SelectedData
                With Me.cboFormat
                    .Items.Clear()
                    .Items.AddRange({".txt", ".csv", ".xlsx", ".pdf", ".html", ".jpg", "Interactive"})
                    .Text = ".html"
                End With
                If Me.cboHistory.Items.Count = 0 Then
                    Select Case Me.AIType
                        Case clsAIAssistant.enumAIType.PythonReport
                            Me.txtInstructions.Text = "Generate a tabular summary report grouping by station_id and pcode and reporting min, max, and avg result values as well as the record count."
                        Case clsAIAssistant.enumAIType.PythonGraph
                            Me.txtInstructions.Text = "Generate a time series graph that plots the selected data."
                        Case clsAIAssistant.enumAIType.PythonMap
                            Me.txtInstructions.Text = "Generate a map that plots the selected data."
                    End Select
                End If

            Case clsAIAssistant.enumAIType.Import
                Me.lblReportFormat.Visible = False
                Me.cboFormat.Visible = False
                Me.lblNote.Text = $"Will create a Python script to acquire data which will later be imported: {Me.ActiveTable}."
                ActiveTable = ActiveBrowser.TableName
                If Me.cboHistory.Items.Count = 0 Then Me.txtInstructions.Text = "Acquire the most recent streamflow data from USGS gage 06741510."

            Case Else
                Throw New InvalidEnumArgumentException()

        End Select

        ' Append to the form caption the specific type of file to be created
        Me.Text &= ": " & Me.AIType.ToString().Replace("_", " ")

        Me.lblNote.Visible = (Me.lblNote.Text <> "")

        Me.txtInstructions.SelectAll()

        ' Populate the table/field helper treeview for the project
        UpdateStatus("Building table/field helper treeview...")
        clsBuildTreeview.Build(Me.tvTableFieldHelper, Project, ActiveTable)
        Me.ActiveTable = ActiveTable

        ' Hook up to speech engine to recognize speech and type what it heard in the textbox at the caret position
        UpdateStatus("Initializing speech recognition engine...")
        Try
            speechRecognizer = New clsSpeechRecognition(Project.dsWRDB(clsProject.enumSchemaVersion.Unknown))
        Catch ex As Exception
            UpdateStatus("Error initializing speech recognition: " & ex.Message)
            Me.chkDictate.Enabled = False
        End Try
        UpdateStatus("Begin by telling the AI what you want it to do.")

        ' Show the main table now that the form is loaded
        Me.tblMain.Visible = True
        AdjustControlImagesDpiScale(Me)
        Me.Refresh()

        ' Focus the instruction box so the user can begin entering instructions
        Me.txtInstructions.Focus()

    End Sub

    ''' <summary>
    ''' Handles AI Chat workflow for conversational data interaction.
    ''' </summary>
    ''' <remarks>
    ''' This workflow generates SQL queries, executes them, and translates results to natural language:
    '''   1. Generate SQL query using AI based on user question.
    '''   2. Execute the SQL query on the project's database.
    '''   3. Send results back to AI.
    '''   4. Display AI's natural language response to the user.
    ''' </remarks>
    Private Async Function HandleAIChatWorkflow() As Task

        Dim table As DataTable, s As StringBuilder, fileEnding As String, code As String, newinstruct As String

        ' HANDLE CHAT WORKFLOW: 2-step process for conversational data interaction
        Dim sw As New Stopwatch()
        sw.Start()

        ' Step 1: Generate SQL query using AI
        UpdateStatus($"Step 1: Generating SQL query using {ApplicationSettings.AIProvider}...")
        Dim sql As String = Await Me.aiAssistant.GenerateAsync(Me.txtInstructions.Text, Me.UploadFile, "")

        ' Check if we got a response
        If sql = "" Then
            Await AppendMarkdown($"{Environment.NewLine}ERROR: AI did not return a response. Please check your AI provider settings and try again.{Environment.NewLine}")
            Exit Function
        End If

        ' Start building the markdown content
        s = New StringBuilder()
        s.AppendLine("### AI Chat Response")
        s.AppendLine()
        s.AppendLine("**Your Question:**")
        s.AppendLine(Me.txtInstructions.Text)
        s.AppendLine()

        ' Extract the program code from the AI response
        newinstruct = ""
        fileEnding = ""
        code = Me.aiAssistant.ExtractCodeFromResponse(sql, fileEnding)

        ' As long as code exists, AI can continue to solve the question by generating more code
        If Not String.IsNullOrEmpty(code) Then

            Select Case fileEnding
                Case "sql", "unknown"
                    ' Handle SQL chat: Step 2: Execute SQL -> Step 3: Translate results.

                    If String.IsNullOrWhiteSpace(code) Then
                        Await AppendMarkdown($"{Environment.NewLine}ERROR: Could not extract SQL query from AI response. The AI response was: {Environment.NewLine}{sql}{Environment.NewLine}")
                        Exit Function
                    End If

                    ' Validate the SQL query for safety
                    If Not Me.aiAssistant.ValidateSelectQuery(code) Then
                        Await AppendMarkdown($"{Environment.NewLine}ERROR: Generated query is not a valid SELECT statement or contains unsafe operations.{Environment.NewLine}")
                        UpdateStatus("SQL validation failed.")
                        Exit Function
                    End If

                    ' Step 2: Execute SQL query on project database
                    UpdateStatus("Step 2: Executing SQL query...")
                    table = New DataTable
                    Dim sqlExecutionError As Exception = Nothing

                    Try
                        If Not Project.DB.CreateDataTable(table, code) Then
                            ' SQL execution failed
                            Await AppendMarkdown($"{Environment.NewLine}ERROR: Failed to execute SQL query.{Environment.NewLine}")
                            Exit Function
                        End If
                    Catch ex As Exception
                        UpdateStatus("SQL execution failed.")
                        sqlExecutionError = ex
                    End Try

                    ' Handle SQL execution error (must be outside Try-Catch for await)
                    If sqlExecutionError IsNot Nothing Then
                        Await AppendMarkdown($"{Environment.NewLine}ERROR: SQL execution failed: {sqlExecutionError.Message}.{Environment.NewLine}")
                        Exit Function
                    End If

                    ' Step 3: Format results and translate to natural language using AI again
                    Dim jsonResults As String = Me.aiAssistant.FormatDataTableForAI(table, 1000)

                    UpdateStatus("Step 3: Translating results to natural language...")
                    Dim translationPrompt As String = $"Here are the results from executing the SQL query. Please translate these results into a clear, conversational response for the user:{Environment.NewLine}{Environment.NewLine}{jsonResults}{Environment.NewLine}If the user asked for a list of records, show them in an HTML table."
                    Dim newResponse As String = Await Me.aiAssistant.GenerateAsync(translationPrompt, "", "")
                    If newResponse = "" Then
                        ' AI did not respond to translation request so exit
                        Exit Function
                    Else
                        ' Add query and results to markdown
                        s.AppendLine("**Generated SQL:**")
                        s.AppendLine("```sql")
                        s.AppendLine(code)
                        s.AppendLine("```")
                        s.AppendLine()
                        s.AppendLine("**Results:**")
                        s.AppendLine(newResponse.Replace(vbLf, Environment.NewLine))
                        s.AppendLine()

                        ' save code to .sql file
                        newinstruct = IO.Path.ChangeExtension(OutputFile, "sql")

                    End If

                Case "python"
                    ' Handle Python code
                    UpdateStatus("Step 2: Executing Python...")
                    newinstruct = IO.Path.ChangeExtension(OutputFile, "py")

                    ' Add python code to markdown
                    s.AppendLine("**Generated Python:**")
                    s.AppendLine("```python")
                    s.AppendLine(code)
                    s.AppendLine("```")
                    s.AppendLine()
                    s.AppendLine("Script saved to : " & newinstruct)

                Case "html"
                    ' Handle html code
                    UpdateStatus("Step 2: Displaying html file...")
                    newinstruct = IO.Path.ChangeExtension(OutputFile, "html")

                    ' Add html code to markdown
                    s.AppendLine("**Generated HTML:**")
                    s.AppendLine("```html")
                    s.AppendLine(code)
                    s.AppendLine("```")
                    s.AppendLine()
                    s.AppendLine("HTML saved to : " & newinstruct)

                Case "xml"
                    ' Handle rdl (report builder) code
                    UpdateStatus("Step 2: Executing Report Builder...")
                    newinstruct = IO.Path.ChangeExtension(OutputFile, "rdl")

                    ' Add report code to markdown
                    s.AppendLine("**Generated Report Builder:**")
                    s.AppendLine("```xml")
                    s.AppendLine(code)
                    s.AppendLine("```")
                    s.AppendLine()
                    s.AppendLine("Report saved to : " & newinstruct)

                Case Else
                    ' Invalid code so exit
                    WarningMsg($"Unexpected code in response: '{fileEnding}'. The chat has been aborted.", "", Nothing, False, "WRDB Warning")
                    Exit Function
            End Select

            ' Step 4: Display AI's answer question (complete chat markdown response)
            UpdateStatus("AI Chat response completed.")
            s.AppendLine("---")
            s.AppendLine($"**Completed in {sw.Elapsed.TotalSeconds:F2} seconds**")
            Await AppendMarkdown(s.ToString)

            ' Save the markdown content to the output file
            IO.File.WriteAllText(IO.Path.ChangeExtension(OutputFile, "md"), s.ToString)
            IO.File.WriteAllText(newinstruct, code)

            ' Handle generate code
            Select Case fileEnding
                Case "sql"
                Case "python"
                    ' Execute the generated Python code
                    UpdateStatus("Executing generated Python script...")
                    ' Save a control file used by the Python script
                    aiAssistant.SaveControlFile(Project, ActiveTableName())
                    ' Run the generated Python script
                    Await MainForm.PythonRunScript(newinstruct, True, MainForm.prog)
                Case Else
                    ' Open the file in the default app
                    UpdateStatus("Displaying generated file...")
                    StartProcess(newinstruct, Nothing)
            End Select

        End If

    End Function

    ''' <summary>
    ''' Handles AI Import workflow for data import script generation.
    ''' </summary>
    ''' <remarks>
    ''' This workflow generates a Python script to acquire data which will later be imported:
    '''   1. Generate a Python script using the AI.
    '''   2. Execute the generated Python script to create the import file (.txt) for specific db table.
    '''   3. Read the imported data and show it to the user.
    '''   4. Display the imported results to the user.
    ''' </remarks>
    Private Async Function HandleAIImportWorkflow() As Task

        Dim s As StringBuilder, newData As String, code As String,
            tableName As String, importTextFile As String, NumRecordsImported As Integer

        ' HANDLE IMPORT WORKFLOW: A 4-step process for creating automated data import and inserting it to db
        Dim sw As New Stopwatch()
        sw.Start()

        ' Step 1: Generate Python data acquisition script using AI
        UpdateStatus($"Step 1: Generating Python script using {ApplicationSettings.AIProvider}...")
        Dim python As String = Await Me.aiAssistant.GenerateAsync(Me.txtInstructions.Text, Me.UploadFile, "")

        ' Check if we got a response
        If python = "" Then
            Await AppendMarkdown($"{Environment.NewLine}ERROR: AI did not return a response. Please check your AI provider settings and try again.{Environment.NewLine}")
            Exit Function
        End If

        ' Save interaction to markdown file
        IO.File.WriteAllText(IO.Path.ChangeExtension(OutputFile, "md"), python)

        ' Extract the code from the AI response
        Dim fileEnding As String = ""
        code = Me.aiAssistant.ExtractCodeFromResponse(python, fileEnding)
        If fileEnding <> "python" Then
            ' Invalid response received
            WarningMsg($"Expected to find Python code in response but instead it contained '{fileEnding}'.", "", Nothing, False, "WRDB Warning")
            Exit Function
        End If

        ' Save the Python script
        newData = IO.Path.ChangeExtension(OutputFile, "py")
        If String.IsNullOrWhiteSpace(code) Then
            DeleteFileIfExists(newData)
            Await AppendMarkdown($"{Environment.NewLine}ERROR: Could not extract Python script from AI response. The AI response was: {Environment.NewLine}{python}{Environment.NewLine}")
            Exit Function
        Else
            IO.File.WriteAllText(newData, code)
        End If

        ' Get the table name affected by the generated code from the AI response
        tableName = clsAIAssistant.ExtractTableNameFromMarkdown(python)

        ' Step 2: Execute Python script to create the import file (.txt) for specific tableName
        ' Before executing the Python script, it is assumed that:
        ' 1. If the importtextfile on disk already exist, do not run the script but move on to step 3.
        ' 2. If the importtextfile on disk does not exist, then run the specific python script for selected tableName to create the import text file.
        importTextFile = IO.Path.ChangeExtension(OutputFile, "txt")
        If IO.File.Exists(importTextFile) Then
            ' The import file already exists on disk; it will be imported by the import table script a little later
            UpdateStatus($"Step 2: Importing data from existing file: {importTextFile}...")
        Else
            ' The import file does not exist on disk so execute the generated Python script to create it
            UpdateStatus($"Step 2: Executing Python script to create import file: {importTextFile}...")
            ' Save a control file used by the Python script
            aiAssistant.SaveControlFile(Project, ActiveTableName())
            ' Run the generated Python script
            If Await MainForm.PythonRunScript(newData, False, MainForm.prog) Then
                ' Python script execution succeeded
                If Not IO.File.Exists(importTextFile) Then
                    Await AppendMarkdown($"{Environment.NewLine}ERROR: Python script did not produce the expected import file: {importTextFile}.{Environment.NewLine}")
                    Exit Function
                End If
            Else
                ' Python script execution failed
                Await AppendMarkdown($"{Environment.NewLine}ERROR: An error occurred while executing the Python script: {newData}.{Environment.NewLine}")
                Exit Function
            End If
        End If

        ' Step 3: Read the imported data to show to the user
        newData = Await Task.Run(Function() IO.File.ReadAllText(importTextFile))
        NumRecordsImported = newData.Split(New String() {Environment.NewLine}, StringSplitOptions.None).Count - 1

        ' Since the import text file already contains the new and updated records, all it needs more from the user is to import it using the import utility; it is only important to get the count of the number of new records
        s = New StringBuilder()
        s.AppendLine("### AI Chat Response")
        s.AppendLine()
        s.AppendLine("**Your Question:**")
        s.AppendLine(Me.txtInstructions.Text)
        s.AppendLine()
        s.AppendLine("**Generated Python:**")
        s.AppendLine("```python")
        s.AppendLine(code)
        s.AppendLine("```")
        s.AppendLine()
        s.AppendLine("**Results:**")
        s.AppendLine($"A total of {NumRecordsImported:N0} records were imported to {tableName}.")
        s.AppendLine()

        ' Step 4: Display the import success results to the user
        s.AppendLine("---")
        s.AppendLine($"**Completed in {sw.Elapsed.TotalSeconds:F2} seconds**")
        Await AppendMarkdown(s.ToString)

        ' Save the markdown content to the output file
        UpdateStatus("AI Chat response completed.")
        If Not String.IsNullOrWhiteSpace(OutputFile) Then
            IO.File.AppendAllText(IO.Path.ChangeExtension(OutputFile, "md"), s.ToString)
        End If

    End Function

    ''' <summary>
    ''' Handles standard file generation workflow.
    ''' </summary>
    ''' <remarks>
    ''' This workflow generates specific file types (SQL, Python, HTML, etc.) and saves them to the project:
    ''' 1. Generate a file content specified in txtInstructions using project context and uploaded file.
    ''' 2. Extract code from the AI response and save to the appropriate file.
    ''' 3. Update the UI and inform the user of the generated file.
    ''' </remarks>
    Private Async Function HandleStandardWorkflow() As Task

        Dim s As StringBuilder, fileEnding As String, code As String

        ' HANDLE STANDARD CODE GENERATION
        Dim aiAssistant As clsAIAssistant = Me.aiAssistant
        Me.swTimer.Restart()
        Me.tmrThinking.Interval = 1
        Me.tmrThinking.Start()
        UpdateStatus($"Generating using {ApplicationSettings.AIProvider}...")

        Dim response As String = ""
        fileEnding = ""
        response = Await aiAssistant.GenerateAsync(Me.txtInstructions.Text, Me.UploadFile, IIf(Me.cboFormat.Visible, Me.cboFormat.Text, ""))

        ' Check if we got a response
        If response = "" Then
            Me.tmrThinking.Stop()
            Await AppendMarkdown($"{Environment.NewLine}ERROR: AI did not return a response. Please check your AI provider settings and try again.{Environment.NewLine}")
            Exit Function
        End If

        ' Get the expected content type based on the assistant type being used
        Select Case Me.AIType
            Case clsAIAssistant.enumAIType.Explorer, clsAIAssistant.enumAIType.SQLReport, clsAIAssistant.enumAIType.SavedQuery, clsAIAssistant.enumAIType.AIQuery
                fileEnding = "sql"
            Case clsAIAssistant.enumAIType.Import, clsAIAssistant.enumAIType.PythonMap, clsAIAssistant.enumAIType.PythonGraph, clsAIAssistant.enumAIType.PythonReport
                fileEnding = "python"
            Case clsAIAssistant.enumAIType.ReportBuilder
                fileEnding = "xml"
            Case Else
                Throw New InvalidEnumArgumentException()
        End Select

        ' Create a markdown response showing the model's response and the generation time
        s = New StringBuilder()
        s.AppendLine("### AI Response")
        s.AppendLine()
        s.AppendLine(Regex.Replace(response, "(?<!\r)\n", vbCrLf))
        s.AppendLine()
        s.AppendLine("---")
        s.AppendLine($"**Generation completed in {Me.swTimer.Elapsed.TotalSeconds:F2} seconds**")
        Await AppendMarkdown(s.ToString)

        ' Stop the elapsed time display
        Me.tmrThinking.Stop()

        ' Indicate that the requested code was generated
        UpdateStatus("Generation completed.")

        ' Extract the code and file type from the AI response
        Dim ext As String = ""
        code = Me.aiAssistant.ExtractCodeFromResponse(response, ext)
        If ext <> "unknown" AndAlso ext <> fileEnding Then
            WarningMsg($"Expected to find {fileEnding} code in response but instead it contained '{ext}'.", "", Nothing, False, "WRDB Warning")
            Exit Function
        Else
            ' Save the code to the output file
            IO.File.WriteAllText(Me.OutputFile, code)
            IO.File.WriteAllText(IO.Path.ChangeExtension(Me.OutputFile, "md"), s.ToString)
            UpdateStatus($"Requested file created: {IO.Path.GetFileName(Me.OutputFile)}.")
        End If

    End Function

End Class
