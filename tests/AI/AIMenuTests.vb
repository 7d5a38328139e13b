Imports System.IO
Imports Xunit
Imports WRDB.Data

''' <summary>
''' The main window's AI menu run from the click, with the AI settings (provider, model, key and the
''' AIEndpoint setting) pointing at the local stand-in.
''' </summary>
<Collection("AIServer")>
Public Class AIMenuTests

    Public Sub New(fx As AIServerFixture)
    End Sub

    ''' <summary>
    ''' Runs body in the main window with the provider set as the user sets it (the registry keys Sub Main reads),
    ''' once the project has its support tables and a working table Data1 of three records, open in a browser.
    ''' </summary>
    Friend Shared Sub RunOnData1(ProjectName As String, Provider As clsAIAssistant.enumProvider, body As Func(Of frmMain, Task))
        Dim Keys = {modSettings.enumKey.AIProvider, modSettings.enumKey.AIModelName, modSettings.enumKey.AIAPIKey}
        Dim Prior = Keys.Select(Function(k) clsApplicationSettings.GetKey(k, "")).ToArray
        clsApplicationSettings.SetKey(modSettings.enumKey.AIProvider, Provider.ToString)
        clsApplicationSettings.SetKey(modSettings.enumKey.AIModelName, "stand-in")
        clsApplicationSettings.SetKey(modSettings.enumKey.AIAPIKey, "local-key")
        Try
            MainWindow.Run(ProjectName, Async Function(f As frmMain)
                                            Assert.True(modWRDB.Project.CreateAllSupportTables())
                                            AIProject.AddData1(modWRDB.Project)
                                            Assert.True(Await f.OpenDataTableAsync("Data1", f.prog))
                                            Await body(f)
                                        End Function)
        Finally
            For i = 0 To Keys.Length - 1
                clsApplicationSettings.SetKey(Keys(i), Prior(i))
            Next
        End Try
    End Sub

    ''' <summary>
    ''' Answers the next AI assistant (a modal dialog: the click that opens it returns once it is closed): once loaded it
    ''' generates from Instructions, and when the click's handler has ended (it empties the instructions) it closes;
    ''' the task gives the status it showed.
    ''' </summary>
    Friend Shared Function AnswerAssistant(Instructions As String) As Task(Of String)
        Dim Done As New TaskCompletionSource(Of String)(TaskCreationOptions.RunContinuationsAsynchronously)
        MainWindow.Answer(Of frmAIAssistant)(
            Async Sub(d)
                Await MainWindow.Until(Function() d.tblMain.Visible, 30)
                d.txtInstructions.Text = Instructions
                d.btnGenerate.PerformClick()
                Await MainWindow.Until(Function() d.txtInstructions.Text = "", 30)
                Done.SetResult(d.lblStatus.Text)
                d.Close()
            End Sub)
        Return Done.Task
    End Function

    <Fact>
    Public Sub ChatWithAI_WritesAQueryRunsItAndAnswers()
        RunOnData1("AIChat", clsAIAssistant.enumProvider.OpenAI_ChatGPT,
            Async Function(f As frmMain)
                MainWindow.Click(f.mnuAIChat)
                Await MainWindow.Until(Function() If(MainWindow.OpenForm(Of frmAIAssistant)()?.tblMain.Visible, False))
                Dim chat = MainWindow.OpenForm(Of frmAIAssistant)()
                chat.txtInstructions.Text = "How many records are in Data1?"
                chat.btnGenerate.PerformClick()
                ' the status is shown (through DoEvents) inside the click's handler: the handler's end empties the instructions
                Await MainWindow.Until(Function() chat.txtInstructions.Text = "" AndAlso (chat.lblStatus.Text = "AI Chat response completed." OrElse chat.lblStatus.Text = "Error occurred."), 30)
                Dim output = chat.htmlOutput.Text
                ' no speech recognizer here: dictation stays off after the answer re-enables the form
                Assert.False(chat.chkDictate.Enabled)
                ' a chat has no generated file to test
                Assert.False(chat.btnTest.Enabled)
                chat.Close()
                Assert.Contains("SELECT COUNT(*) AS Record_Count FROM Data1", output)
                Assert.Contains("The answer is 3", output)
                Dim ChatFile = Path.Combine(modWRDB.Project.PrivateDir(clsAIAssistant.enumAIType.Chat), "AIChat.sql")
                Assert.Equal("SELECT COUNT(*) AS Record_Count FROM Data1", File.ReadAllText(ChatFile).Trim)
            End Function)
    End Sub

    ''' <summary>AI › Saved SQL Query: the name asked, the query written by the AI saved in Saved Queries, then run from Select › Saved SQL Queries.</summary>
    <Fact>
    Public Sub CreateSavedQueryWithAI_SavesTheQueryThatThenSelectsFromTheProject()
        RunOnData1("AISaved", clsAIAssistant.enumProvider.OpenAI_ChatGPT,
            Async Function(f As frmMain)
                MainWindow.AnswerInputBox("Create Saved SQL Query", "B1 temperature")
                Dim Status = AnswerAssistant("Select all records with a Station ID of B1 and PCode of TEMP")
                MainWindow.Click(f.mnuAISaved)
                Assert.Equal("Requested file created: B1 temperature.sql.", Await Status)
                Dim Saved = Path.Combine(modWRDB.Project.PrivateDir(clsAIAssistant.enumAIType.SavedQuery), "B1 temperature.sql")
                Assert.Contains("SELECT * FROM Data1 WHERE Station_ID = 'B1' AND PCode = 'TEMP'", File.ReadAllText(Saved))

                ' the saved query runs against the project from its menu
                ' the menu fills as it opens (its DropDownOpening handler; showing it reaches other tests' tool strips under Mono)
                GetType(frmMain).GetMethod("mnuSaved_DropDownOpening", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(f, {f.mnuSelectSaved, EventArgs.Empty})
                Dim item = f.mnuSelectSaved.DropDownItems.Cast(Of ToolStripItem).Single(Function(i) i.Text = "B1 temperature")
                MainWindow.Click(item)
                Await MainWindow.Until(Function() Application.OpenForms.OfType(Of frmBrowser).Any(Function(b) b.TableType = clsProject.enumTableTypes.Selected), 30)
                Dim dt As New DataTable
                Assert.True(modWRDB.Project.DB.CreateDataTable(dt, $"SELECT * FROM {clsProject.SelectedData}"))
                Assert.Equal(1, dt.Rows.Count)
                Assert.Equal(12.5, CDbl(dt.Rows(0)("Result")), 3)
            End Function)
    End Sub

    ''' <summary>AI › AI SQL Query: the AI writes a SELECT on the browser's table, shown for checking, and Execute selects its records.</summary>
    <Fact>
    Public Sub AISqlQuery_GeneratesTheSelectAndExecutesIt()
        RunOnData1("AIQuery", clsAIAssistant.enumProvider.OpenAI_ChatGPT,
            Async Function(f As frmMain)
                MainWindow.Click(f.mnuAIQuery)
                Await MainWindow.Until(Function() MainWindow.OpenForm(Of frmAIQuery)() IsNot Nothing, 30)
                Dim q = MainWindow.OpenForm(Of frmAIQuery)()
                q.txtInstructions.Text = "Select all records with a Station ID of B1 and PCode of TEMP"
                q.btnGenerate.PerformClick()
                Await MainWindow.Until(Function() q.btnExecute.Enabled AndAlso q.btnGenerate.Enabled, 30)
                Assert.Equal("SELECT * FROM [Data1] WHERE Station_ID = 'B1' AND PCode = 'TEMP'", q.txtSQL.Text)
                MainWindow.AnswerMessage(DialogResult.OK)
                q.btnExecute.PerformClick()
                Await MainWindow.Until(Function() Application.OpenForms.OfType(Of frmBrowser).Any(Function(b) b.TableType = clsProject.enumTableTypes.Selected), 30)
                Dim dt As New DataTable
                Assert.True(modWRDB.Project.DB.CreateDataTable(dt, $"SELECT * FROM {clsProject.SelectedData}"))
                Assert.Equal(1, dt.Rows.Count)
                If Not q.IsDisposed Then q.Close()
            End Function)
    End Sub

    ''' <summary>
    ''' AI › Saved SQL Report, Report Builder, Python Report: the selection confirmed where the item needs it, the name
    ''' asked, and the AI's code saved as the item's file in its folder (the RB report from the template sent with
    ''' the prompt, its query and fields replaced).
    ''' </summary>
    <Theory>
    <InlineData("mnuAIReport", "Create Saved SQL Report", clsAIAssistant.enumAIType.SQLReport, "rpt", "SELECT Station_ID, PCode, Result FROM {Selected}")>
    <InlineData("mnuAIReportBuilder", "Create Report Builder Report", clsAIAssistant.enumAIType.ReportBuilder, "rdl", "<CommandText>SELECT Station_ID, PCode, Result FROM {Selected}</CommandText>")>
    <InlineData("mnuAIPython", "Create Saved Python Report", clsAIAssistant.enumAIType.PythonReport, "py", "con = sqlite3.connect(ctl['Database File'])")>
    Public Sub CreateReportWithAI_SavesTheGeneratedReport(Item As String, Title As String, AIType As clsAIAssistant.enumAIType, Suffix As String, Expected As String)
        RunOnData1("AIReport", clsAIAssistant.enumProvider.OpenAI_ChatGPT,
            Async Function(f As frmMain)
                ' the selection is confirmed (all data when none is current)
                MainWindow.Answer(Of frmConfirmSelection)(Sub(d) d.btnSelectAll.PerformClick())
                MainWindow.Answer(Of WRDB.Controls.frmSelectOption)(Sub(d) DirectCast(d.Controls.Find("btn1", True).Single, Button).PerformClick())
                MainWindow.AnswerInputBox(Title, "Summary")
                Dim Status = AnswerAssistant("A table of Station_ID, PCode and Result")
                MainWindow.Click(f.mnuAI.DropDownItems(Item))
                Assert.Equal($"Requested file created: Summary.{Suffix}.", Await Status)
                Dim Saved = File.ReadAllText(Path.Combine(modWRDB.Project.PrivateDir(AIType), "Summary." & Suffix))
                Assert.Contains(Expected.Replace("{Selected}", clsProject.SelectedData), Saved)
            End Function)
    End Sub

    ''' <summary>
    ''' AI › Import Using AI: the AI writes a Python script that fetches the data as tab-delimited text for the table it
    ''' names; the script is saved and run (with the control file naming the project's database) and its file counted.
    ''' </summary>
    <Fact>
    Public Sub ImportWithAI_SavesAndRunsTheScriptThatWritesTheImportFile()
        RunOnData1("AIImport", clsAIAssistant.enumProvider.OpenAI_ChatGPT,
            Async Function(f As frmMain)
                MainWindow.AnswerInputBox("Create Saved Import", "Copy")
                Dim Status = AnswerAssistant("Fetch the records of Data1")
                MainWindow.Click(f.mnuAIImport)
                Assert.Equal("AI Chat response completed.", Await Status)
                Dim Script = Path.Combine(modWRDB.Project.PrivateDir(clsAIAssistant.enumAIType.Import), "Copy.py")
                Assert.Contains("sqlite3.connect(ctl['Database File'])", File.ReadAllText(Script))
                Dim Lines = File.ReadAllLines(Path.ChangeExtension(Script, "txt"))
                Assert.Equal(4, Lines.Length)
                Assert.StartsWith("RecID" & vbTab & "Station_ID", Lines(0))
                Assert.Matches("A total of \d+ records were imported to Data1\.", File.ReadAllText(Path.ChangeExtension(Script, "md")))
            End Function)
    End Sub

    ''' <summary>AI › Configure: the preferences open on the AI Provider setting; the provider chosen there is saved with OK.</summary>
    <Fact>
    Public Sub Configure_OpensPreferencesOnTheAIProviderAndSavesTheChoice()
        Dim Shown As String = "", Saved As String = ""
        RunOnData1("AIConfig", clsAIAssistant.enumProvider.OpenAI_ChatGPT,
            Async Function(f As frmMain)
                MainWindow.Answer(Of WRDB.Controls.frmInfoMsg)(Sub(d) d.Close())
                MainWindow.Answer(Of frmPrefs)(
                    Async Sub(d)
                        Await MainWindow.Until(Function() d.pgAppOptions.SelectedGridItem?.Label = "AI Provider", 30)
                        Dim Item = d.pgAppOptions.SelectedGridItem
                        Shown = Item.Label
                        Item.PropertyDescriptor.SetValue(d.pgAppOptions.SelectedObject, clsAIAssistant.enumProvider.Anthropic_Claude)
                        d.btnOK.PerformClick()
                    End Sub)
                MainWindow.Click(f.mnuAIConfig)
                Saved = clsApplicationSettings.GetKey(modSettings.enumKey.AIProvider, "")
                Await Task.Yield()
            End Function)
        Assert.Equal("AI Provider", Shown)
        Assert.Equal("Anthropic_Claude", Saved)
    End Sub

    ''' <summary>
    ''' AI › Edit Prompts: the prompt edited for a type is saved as that type's system prompt, and closing the dialog on the
    ''' read-only fixed prompts keeps it; Reset brings back its default.
    ''' </summary>
    <Fact>
    Public Sub EditPrompts_SavesTheEditedPromptAndResetRestoresTheDefault()
        Dim Edited As String = "", Kept As String = "", Reset As String = ""
        RunOnData1("AIPrompts", clsAIAssistant.enumProvider.OpenAI_ChatGPT,
            Async Function(f As frmMain)
                MainWindow.Answer(Of frmAIConfig)(
                    Sub(d)
                        d.cboAssistantType.SelectedItem = clsAIAssistant.enumAIType.SavedQuery.ToString
                        d.txtSystemPrompts.Text = "- Always sort by Date_Time."
                        d.btnClose.PerformClick()
                    End Sub)
                MainWindow.Click(f.mnuAIPrompts)
                Edited = clsApplicationSettings.GetKey("AI Prompts", clsAIAssistant.enumAIType.SavedQuery.ToString, "")
                MainWindow.Answer(Of frmAIConfig)(
                    Sub(d)
                        d.cboAssistantType.SelectedItem = clsAIAssistant.enumAIType.SavedQuery.ToString
                        d.cboPromptType.SelectedIndex = 1      ' the fixed prompts
                        d.btnClose.PerformClick()
                    End Sub)
                MainWindow.Click(f.mnuAIPrompts)
                Kept = clsApplicationSettings.GetKey("AI Prompts", clsAIAssistant.enumAIType.SavedQuery.ToString, "")
                MainWindow.Answer(Of frmAIConfig)(
                    Sub(d)
                        d.cboAssistantType.SelectedItem = clsAIAssistant.enumAIType.SavedQuery.ToString
                        d.btnResetPrompts.PerformClick()
                        d.btnClose.PerformClick()
                    End Sub)
                MainWindow.Click(f.mnuAIPrompts)
                Reset = ApplicationSettings.AISystemPrompts(clsAIAssistant.enumAIType.SavedQuery)
                Await Task.Yield()
            End Function)
        Assert.Equal("- Always sort by Date_Time.", Edited)
        Assert.Equal("- Always sort by Date_Time.", Kept)
        Assert.Contains("Include text surrounded in brackets", Reset)
    End Sub

End Class
