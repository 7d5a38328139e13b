Imports System.IO
Imports Xunit
Imports WRDB.Data

''' <summary>
''' clsAIAssistant against the local AI stand-in (stubs/AIServer), pointed at by the AIEndpoint
''' setting, with a SQLite project made through WRDB.Data.
''' </summary>
<Collection("AIServer")>
Public Class AIAssistantTests

    Private ReadOnly Fx As AIServerFixture

    Public Sub New(fx As AIServerFixture)
        Me.Fx = fx
    End Sub

    <Theory>
    <InlineData(clsAIAssistant.enumProvider.OpenAI_ChatGPT)>
    <InlineData(clsAIAssistant.enumProvider.Anthropic_Claude)>
    Public Async Function AIQuery_PromptHoldsTheProjectSchema_ReplyRunsAsSqlAndSaves(provider As clsAIAssistant.enumProvider) As Task
        Using p As New AIProject(provider)
            Dim outFile = Path.Combine(p.Project.PrivateDir(clsAIAssistant.enumAIType.SavedQuery), "B1 temperature.sql")
            Dim ai As New clsAIAssistant(clsAIAssistant.enumAIType.SavedQuery, p.Project, "Data1", outFile)
            Dim streamed As New Text.StringBuilder
            AddHandler ai.OnAIResponse, Sub(s, t) streamed.Append(t)

            Dim reply = Await ai.GenerateAsync("Select all records with a Station ID of B1 and PCode of TEMP")

            ' the prompt sent (recorded beside the output file) names the project's tables and fields
            Dim prompt = File.ReadAllText(Path.ChangeExtension(outFile, "inp"))
            For Each name In {"Data1", "Station_ID", "Date_Time", "PCode", "Result", "Stations", "PCodes"}
                Assert.Contains($"name=""{name}""", prompt)
            Next
            Assert.Equal(reply, streamed.ToString)

            Dim ext As String = ""
            Dim sql = ai.ExtractCodeFromResponse(reply, ext)
            Assert.Equal("sql", ext)
            File.WriteAllText(outFile, sql)
            Dim dt As New DataTable
            Assert.True(p.Project.DB.CreateDataTable(dt, File.ReadAllText(outFile)), p.Project.DB.LastException?.Message)
            Assert.Equal(1, dt.Rows.Count)
            Assert.Equal(12.5, CDbl(dt.Rows(0)("Result")), 3)
        End Using
    End Function

    <Fact>
    Public Sub ProviderNone_CopiesThePromptToTheClipboardAndTakesTheReplyFromIt()
        Using p As New AIProject(clsAIAssistant.enumProvider.None)
            Dim outFile = Path.Combine(Path.GetTempPath, $"wrdbai_{Guid.NewGuid:N}.sql")
            Dim ai As New clsAIAssistant(clsAIAssistant.enumAIType.AIQuery, p.Project, "Data1", outFile)
            ' GenerateAsync runs on a UI thread of its own; this thread plays the user at the message box
            Dim task = UiThread.Start(Function() ai.GenerateAsync("How many records are there?"))
            Dim box As Windows.Forms.Form = Nothing
            Dim sw = Stopwatch.StartNew
            Do While box Is Nothing AndAlso Not task.IsCompleted AndAlso sw.ElapsedMilliseconds < 30000
                Threading.Thread.Sleep(100)
                box = Windows.Forms.Application.OpenForms.Cast(Of Windows.Forms.Form).FirstOrDefault(Function(f) f.Text = "AI Prompts Copied")
            Loop
            Assert.NotNull(box)
            ' the user pastes the prompt into the provider's page, copies the answer and clicks OK
            ' Under Xvfb the X selection can take a moment to reach another thread
            Dim copied = ""
            For i = 1 To 40
                copied = GetClipboardTextSafe().Result
                If copied <> "" Then Exit For
                Threading.Thread.Sleep(250)
            Next
            SetClipboardTextSafe("# count the records" & vbCrLf & "print(1)").Wait()
            box.Invoke(Sub() box.DialogResult = Windows.Forms.DialogResult.OK)
            Dim reply = UiThread.Wait(task)
            Assert.Contains("How many records are there?", copied)
            Assert.Contains("name=""Data1""", copied)
            ' a pasted script (it starts with #) comes back fenced as Python
            Assert.StartsWith("```python", reply)
            Dim codeName As String = ""
            Assert.Contains("print(1)", ai.ExtractCodeFromResponse(reply, codeName))
            Assert.Equal("python", codeName)
            ' fences without a language tag come back as "unknown", two of them joined
            Assert.Equal("SELECT 1" & Environment.NewLine & "SELECT 2", ai.ExtractCodeFromResponse("```" & vbLf & "SELECT 1" & vbLf & "```" & vbLf & "```" & vbLf & "SELECT 2" & vbLf & "```", codeName).Trim)
            Assert.Equal("unknown", codeName)
            File.Delete(Path.ChangeExtension(outFile, "inp"))
        End Using
    End Sub

    <Fact>
    Public Sub SpeechRecognition_WithoutARecognizer_FailsWithAPlainMessage()
        ' System.Speech is absent under Mono: the class still loads and says why dictation is off
        Dim ex = Assert.Throws(Of PlatformNotSupportedException)(Function() New clsSpeechRecognition(New DataSet))
        Assert.Contains("No speech recognizer is installed", ex.Message)
    End Sub

End Class

''' <summary>A SQLite project with a working table Data1 holding three records, and the AI settings pointing at the stand-in.</summary>
Public Class AIProject
    Implements IDisposable

    Public ReadOnly Project As New clsProject
    Private ReadOnly FileName As String = Path.Combine(Path.GetTempPath, $"wrdbai_{Guid.NewGuid:N}.sdb")
    Private ReadOnly Saved As Object()

    Public Sub New(provider As clsAIAssistant.enumProvider)
        With ApplicationSettings
            Saved = { .AIProvider, .AIModelName, .AIAPIKey}
            ' the default system prompts, as LoadSettings fills them (it needs a printer, absent here)
            For Each t As clsAIAssistant.enumAIType In [Enum].GetValues(GetType(clsAIAssistant.enumAIType))
                .AISystemPrompts(t) = New clsAIAssistant(t, Nothing, "", "").DefaultSystemPrompt(t)
            Next
            .AIProvider = provider
            .AIModelName = "stand-in"
            .AIAPIKey = "local-key"
        End With
        Assert.True(Project.CreateTempProject(clsDB.enumDBType.SQLite, FileName))
        Project.SchemaVersion = clsProject.enumSchemaVersion.WRDB_8
        Assert.True(Project.DB.CreateDatabase(""))
        AddData1(Project)
    End Sub

    ''' <summary>A working table Data1 with three records in project p.</summary>
    Public Shared Sub AddData1(p As clsProject)
        Assert.True(p.CreateTable(clsProject.enumTableTypes.Working, "Data1"))
        Dim tbl As New clsWRDBTable(p, "Data1")
        Assert.True(tbl.InsertRecord(New clsDataRecord("B1", New Date(2020, 5, 1, 10, 0, 0), "TEMP", 12.5F)))
        Assert.True(tbl.InsertRecord(New clsDataRecord("B1", New Date(2020, 5, 1, 10, 0, 0), "DO", 7.1F)))
        Assert.True(tbl.InsertRecord(New clsDataRecord("B2", New Date(2020, 5, 2, 10, 0, 0), "TEMP", 14.0F)))
        tbl.EndTransaction(clsWRDBTable.enumEndTransaction.Commit)
        tbl.Close()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        With ApplicationSettings
            .AIProvider = Saved(0)
            .AIModelName = Saved(1)
            .AIAPIKey = Saved(2)
        End With
        Project.Dispose()
        GraphJobTests.DeleteProject(FileName)
    End Sub
End Class

<CollectionDefinition("AIServer")>
Public Class AIServerCollection
    Implements ICollectionFixture(Of AIServerFixture)
End Class

''' <summary>
''' Runs the stand-in (AIServer.exe) on a free port and sets the AIEndpoint setting to it for the tests' time.
''' It runs as a process of its own, as for the program (whose Sub Main changes process-wide state, such as the
''' registered encodings, that an in-process server would share).
''' </summary>
Public Class AIServerFixture
    Implements IDisposable

    Private ReadOnly Server As Process
    Private ReadOnly PriorEndpoint As String = clsApplicationSettings.GetKey("Settings", "AIEndpoint", "")

    Public Sub New()
        Dim l As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        l.Start()
        Dim port = CType(l.LocalEndpoint, Net.IPEndPoint).Port
        l.Stop()
        Dim exe = Path.Combine(Path.GetDirectoryName(GetType(AIServer.Server).Assembly.Location), "AIServer.exe")
        Server = Process.Start(New ProcessStartInfo("mono", $"""{exe}"" {port}") With {.UseShellExecute = False})
        For i = 1 To 100
            Try
                Using c As New Net.Sockets.TcpClient("127.0.0.1", port)
                End Using
                Exit For
            Catch ex As Net.Sockets.SocketException
                Threading.Thread.Sleep(100)
            End Try
        Next
        clsApplicationSettings.SetKey("Settings", "AIEndpoint", $"http://127.0.0.1:{port}/v1")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Server.Kill()
        Server.WaitForExit()
        Server.Dispose()
        clsApplicationSettings.SetKey("Settings", "AIEndpoint", PriorEndpoint)
    End Sub
End Class
