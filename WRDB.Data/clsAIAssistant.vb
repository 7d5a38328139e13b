' Builds prompts for an AI assistant tied to a project database, sends them to the configured chat
' provider, and keeps a history of what the user asked. GenerateAsync is the main path. It sets up
' the chat client from application settings and joins the fixed, database and user-configured
' system prompts. It then attaches the schema XML that DefaultSystemPromptDatabase has just
' written, plus an RDL template and any uploaded file. Finally it streams the reply, raising
' OnAIResponse for each text fragment and OnAIImageReceived for each saved image. When no provider
' is set, the prompts go to the user through the clipboard and the pasted answer is returned
' instead. lstChatHistory carries the conversation across calls on one instance. The helpers pull
' code blocks and names out of replies, write the connection file a generated script reads, check
' that SQL is a plain SELECT, and manage the per-type history file.
Imports System.ComponentModel
Imports System.Net.Http
Imports System.Text
Imports System.Text.RegularExpressions
Imports System.Threading
Imports Anthropic
Imports Anthropic.Exceptions
Imports Microsoft.Extensions.AI
Imports OpenAI
Imports UglyToad

''' <summary>
''' One instance serves one AI type and one output file. Its chat history grows with every call, and
''' DefaultSystemPromptFixed can blank schemaFile, so a fresh conversation needs a new instance.
''' </summary>
Public Class clsAIAssistant

    ' Supported AI providers
    Public Enum enumProvider
        ''' <summary>
        ''' None makes GenerateAsync hand the prompts to the user through the clipboard instead of
        ''' calling a service. Azure_OpenAI and Google_Gemini are both reached through the OpenAI
        ''' client, only at a different base address.
        ''' </summary>
        None
        Azure_OpenAI
        OpenAI_ChatGPT
        Anthropic_Claude
        Google_Gemini
    End Enum

    ''' <summary>
    ''' Each value selects a set of prompt texts, the tables kept in the schema copy, and the tag
    ''' under which instructions are filed in the history file. A value with no arm in a prompt
    ''' builder's Select Case reaches Case Else and throws InvalidEnumArgumentException.
    ''' </summary>
    Public Enum enumAIType
        None
        Chat
        Import
        AIQuery
        SavedQuery
        SQLReport
        PythonReport
        ReportBuilder
        PythonGraph
        PythonMap
        Export
        Explorer
        Errors
        Help
    End Enum

    ''' <summary>
    ''' Both events are raised from inside GenerateAsync while the stream is being read.
    ''' OnAIResponse fires once per text fragment, not once per finished reply, so handlers see the
    ''' answer build up piece by piece.
    ''' </summary>
    Public Event OnAIImageReceived(sender As Object, imageFilePath As String)
    Public Event OnAIResponse(sender As Object, response As String)
    ''' <summary>
    ''' When non-empty, this becomes the name of the Working table in the schema copy and is named
    ''' as the default source table in the query and Python prompts.
    ''' </summary>
    Private ActiveTableName As String = ""
    ''' <summary>
    ''' Set once in the constructor. It drives every prompt choice and is the tag written before
    ''' each history line.
    ''' </summary>
    Private AIType As enumAIType = enumAIType.None
    ''' <summary>
    ''' Rebuilt from current settings at the start of each GenerateAsync call, and left Nothing when
    ''' the provider is None.
    ''' </summary>
    Private chatClient As IChatClient

    ' Generic AI Assistant with uniform semantic kernels for any provider

    Private HistoryFile As String = IO.Path.Combine(WRDBPath(), "AI_History.txt")
    ''' <summary>
    ''' Overwritten by DefaultSystemPromptDatabase and read back by GenerateAsync for attachment.
    ''' DefaultSystemPromptFixed blanks it for Help.
    ''' </summary>
    Public schemaFile As String = IO.Path.Combine(WRDBPath(), "WRDBSchema.xml")
    ''' <summary>
    ''' Only attached for ReportBuilder. CreateRBTemplateFile creates or refreshes it before it is
    ''' read.
    ''' </summary>
    Private templatefile = IO.Path.Combine(WRDBPath(), "Saved RB Reports", "ReportTemplate.xml")
    ''' <summary>
    ''' Sent in full on every GenerateAsync call and appended to with each user turn and assistant
    ''' reply, so the amount of text sent grows as the conversation goes on.
    ''' </summary>
    Private lstChatHistory As New List(Of ChatMessage)
    ''' <summary>
    ''' Base path whose extension is swapped to name sibling files: ctl for connection settings, inp
    ''' for the logged prompt, and txt for Import output.
    ''' </summary>
    Private OutputFile As String = ""
    Private Project As clsProject = Nothing
    Private UploadFile As String = ""

    ''' <summary>
    ''' Only stores the arguments. No file is read or written until a prompt is built or history is
    ''' touched.
    ''' </summary>
    Public Sub New(aiType As enumAIType, project As clsProject, activeTable As String, outputFile As String)

        Me.Project = project
        Me.AIType = aiType
        Me.ActiveTableName = activeTable
        Me.OutputFile = outputFile

    End Sub

    ''' <summary>
    ''' Skips empty instructions and skips text equal to the most recent entry for this AI type;
    ''' GetHistory returns newest first, so First is the last line appended for this type.
    ''' </summary>
    Public Sub AddHistory(instructions As String)

        Dim lstHistory As List(Of String) = GetHistory()
        If instructions <> "" Then
            If lstHistory.Count = 0 OrElse instructions <> lstHistory.First Then
                ' Escaping line breaks and tabs keeps each entry on one line with exactly one tab,
                ' which both GetHistory and ClearHistory rely on when they split.
                IO.File.AppendAllText(HistoryFile, $"{Me.AIType.ToString}{vbTab}{instructions.Replace(vbCrLf, "\n").Replace(vbTab, "\t")}{Environment.NewLine}")
            End If
        End If

    End Sub

    ' Helper method to chunk large text into manageable pieces
    Private Function ChunkText(content As String, Optional maxCharsPerChunk As Integer = 100000) As List(Of String)
        ' Packs paragraphs into chunks of roughly maxCharsPerChunk characters, starting a new
        ' chunk when the next paragraph would overflow a non-empty one. For example, with a limit
        ' of 100 and paragraphs of 60, 30 and 50 characters: the first gives a 64-character chunk,
        ' counting the two line breaks. The second fits (64+30≤100) and brings it to 98. The third
        ' overflows (98+50>100), so the 98 characters are flushed and a new chunk starts at 54.
        Dim chunks As New List(Of String)

        ' Split by paragraphs first (double newline)
        Dim paragraphs = content.Split({Environment.NewLine & Environment.NewLine, vbCrLf & vbCrLf, vbLf & vbLf}, StringSplitOptions.None)
        Dim currentChunk As New StringBuilder()

        For Each paragraph In paragraphs
            ' If adding this paragraph would exceed the limit, save current chunk
            If currentChunk.Length + paragraph.Length > maxCharsPerChunk AndAlso currentChunk.Length > 0 Then
                chunks.Add(currentChunk.ToString())
                currentChunk.Clear()
            End If

            ' If a single paragraph is too large, split it by sentences
            If paragraph.Length > maxCharsPerChunk Then
                ' Splitting on . ! and ? drops the marks themselves. Each piece is rejoined with
                ' ". ", so the text stays readable, though every ending becomes a period.
                Dim sentences = paragraph.Split({"."c, "!"c, "?"c})
                For Each sentence In sentences
                    If currentChunk.Length + sentence.Length > maxCharsPerChunk AndAlso currentChunk.Length > 0 Then
                        chunks.Add(currentChunk.ToString())
                        currentChunk.Clear()
                    End If
                    currentChunk.Append(sentence & ". ")
                Next
            Else
                currentChunk.Append(paragraph & Environment.NewLine & Environment.NewLine)
            End If
        Next

        ' Add the last chunk
        If currentChunk.Length > 0 Then
            chunks.Add(currentChunk.ToString())
        End If

        Return chunks
    End Function

    ''' <summary>
    ''' Removes only this AI type's entries by rewriting the file with the other types' lines. Lines
    ''' that do not split into exactly two tab-separated parts are dropped too, and a missing file
    ''' is created empty.
    ''' </summary>
    Public Sub ClearHistory()
        Dim lstHistory As New List(Of String)
        If IO.File.Exists(HistoryFile) Then
            Dim lines = IO.File.ReadAllLines(HistoryFile)
            For Each line In lines
                Dim arrLine = line.Split(vbTab)
                If arrLine.Length = 2 Then
                    If arrLine(0) <> Me.AIType.ToString Then lstHistory.Add(line)
                End If
            Next
        End If
        IO.File.WriteAllLines(HistoryFile, lstHistory)
    End Sub

    ''' <summary>
    ''' A user-supplied .rdl file with the template's base name wins: it is copied over the template
    ''' on every call, so edits to it are picked up on the next request. The built-in minimal report
    ''' is written only when neither file exists.
    ''' </summary>
    Private Sub CreateRBTemplateFile(templateFile As String)

        Dim rdlFile = IO.Path.ChangeExtension(templateFile, "rdl")
        If IO.File.Exists(rdlFile) Then
            DeleteFileIfExists(templateFile)
            IO.File.Copy(rdlFile, templateFile)
        ElseIf Not IO.File.Exists(templateFile) Then

            ' Minimal RDL layout with one data source, a two-field data set, a table with a header
            ' row and a detail row, and a title textbox. The model receives it as the base it
            ' edits.
            Dim sb As String = "<?xml version=""1.0"" encoding=""utf-8""?>
<Report xmlns:rd=""http//schemas.microsoft.com/SQLServer/reporting/reportdesigner"" xmlns=""http//schemas.microsoft.com/sqlserver/reporting/2008/01/reportdefinition"">
  <DataSources>
    <DataSource Name=""DataSource1"">
      <ConnectionProperties>
        <DataProvider>SQL</DataProvider>
        <ConnectString>Data Source=localhost\sqlexpress;Initial Catalog=db_apot</ConnectString>
        <IntegratedSecurity>true</IntegratedSecurity>
      </ConnectionProperties>
      <rd:DataSourceID>4cb51c77-945e-4128-8c92-8e71675742b8</rd:DataSourceID>
      <rd:SecurityType>Windows</rd:SecurityType>
    </DataSource>
  </DataSources>
  <DataSets>
    <DataSet Name=""DataSet1"">
      <Fields>
        <Field Name=""Station_ID"">
          <DataField>Station_ID</DataField>
        </Field>
        <Field Name=""PCode"">
          <DataField>PCode</DataField>
        </Field>
      </Fields>
      <Query>
        <DataSourceName>DataSource1</DataSourceName>
        <CommandText>SELECT Station_ID, PCode FROM TEMP_GARVOVEL_WRDBView</CommandText>
      </Query>
    </DataSet>
  </DataSets>
  <Body>
    <ReportItems>
      <Tablix Name=""Tablix1"">
        <TablixBody>
          <TablixColumns>
            <TablixColumn>
              <Width>2in</Width>
            </TablixColumn>
            <TablixColumn>
              <Width>2in</Width>
            </TablixColumn>
          </TablixColumns>
          <TablixRows>
            <TablixRow>
              <Height>0.25in</Height>
              <TablixCells>
                <TablixCell>
                  <CellContents>
                    <Textbox Name=""Textbox1"">
                      <CanGrow>true</CanGrow>
                      <KeepTogether>true</KeepTogether>
                      <Paragraphs>
                        <Paragraph>
                          <TextRuns>
                            <TextRun>
                              <Value>Station ID</Value>
                              <Style>
                                <FontWeight>Bold</FontWeight>
                              </Style>
                            </TextRun>
                          </TextRuns>
                          <Style />
                        </Paragraph>
                      </Paragraphs>
                      <Style>
                        <Border>
                          <Style>Solid</Style>
                        </Border>
                        <PaddingLeft>2pt</PaddingLeft>
                        <PaddingRight>2pt</PaddingRight>
                        <PaddingTop>2pt</PaddingTop>
                        <PaddingBottom>2pt</PaddingBottom>
                      </Style>
                    </Textbox>
                  </CellContents>
                </TablixCell>
                <TablixCell>
                  <CellContents>
                    <Textbox Name=""Textbox2"">
                      <CanGrow>true</CanGrow>
                      <KeepTogether>true</KeepTogether>
                      <Paragraphs>
                        <Paragraph>
                          <TextRuns>
                            <TextRun>
                              <Value>PCode</Value>
                              <Style>
                                <FontWeight>Bold</FontWeight>
                              </Style>
                            </TextRun>
                          </TextRuns>
                          <Style />
                        </Paragraph>
                      </Paragraphs>
                      <Style>
                        <Border>
                          <Style>Solid</Style>
                        </Border>
                        <PaddingLeft>2pt</PaddingLeft>
                        <PaddingRight>2pt</PaddingRight>
                        <PaddingTop>2pt</PaddingTop>
                        <PaddingBottom>2pt</PaddingBottom>
                      </Style>
                    </Textbox>
                  </CellContents>
                </TablixCell>
              </TablixCells>
            </TablixRow>
            <TablixRow>
              <Height>0.25in</Height>
              <TablixCells>
                <TablixCell>
                  <CellContents>
                    <Textbox Name=""Station_ID"">
                      <CanGrow>true</CanGrow>
                      <KeepTogether>true</KeepTogether>
                      <Paragraphs>
                        <Paragraph>
                          <TextRuns>
                            <TextRun>
                              <Value>=Fields!Station_ID.Value</Value>
                              <Style />
                            </TextRun>
                          </TextRuns>
                          <Style />
                        </Paragraph>
                      </Paragraphs>
                      <Style>
                        <Border>
                          <Style>Solid</Style>
                        </Border>
                        <PaddingLeft>2pt</PaddingLeft>
                        <PaddingRight>2pt</PaddingRight>
                        <PaddingTop>2pt</PaddingTop>
                        <PaddingBottom>2pt</PaddingBottom>
                      </Style>
                    </Textbox>
                  </CellContents>
                </TablixCell>
                <TablixCell>
                  <CellContents>
                    <Textbox Name=""PCode"">
                      <CanGrow>true</CanGrow>
                      <KeepTogether>true</KeepTogether>
                      <Paragraphs>
                        <Paragraph>
                          <TextRuns>
                            <TextRun>
                              <Value>=Fields!PCode.Value</Value>
                              <Style />
                            </TextRun>
                          </TextRuns>
                          <Style />
                        </Paragraph>
                      </Paragraphs>
                      <Style>
                        <Border>
                          <Style>Solid</Style>
                        </Border>
                        <PaddingLeft>2pt</PaddingLeft>
                        <PaddingRight>2pt</PaddingRight>
                        <PaddingTop>2pt</PaddingTop>
                        <PaddingBottom>2pt</PaddingBottom>
                      </Style>
                    </Textbox>
                  </CellContents>
                </TablixCell>
              </TablixCells>
            </TablixRow>
          </TablixRows>
        </TablixBody>
        <TablixColumnHierarchy>
          <TablixMembers>
            <TablixMember />
            <TablixMember />
          </TablixMembers>
        </TablixColumnHierarchy>
        <TablixRowHierarchy>
          <TablixMembers>
            <TablixMember>
              <KeepWithGroup>After</KeepWithGroup>
            </TablixMember>
            <TablixMember>
              <Group Name=""Details"" />
            </TablixMember>
          </TablixMembers>
        </TablixRowHierarchy>
        <DataSetName>DataSet1</DataSetName>
        <Top>0.57292in</Top>
        <Height>0.5in</Height>
        <Width>4in</Width>
        <Style />
      </Tablix>
      <Textbox Name=""Textbox3"">
        <CanGrow>true</CanGrow>
        <KeepTogether>true</KeepTogether>
        <Paragraphs>
          <Paragraph>
            <TextRuns>
              <TextRun>
                <Value>Report Title</Value>
                <Style>
                  <FontSize>20pt</FontSize>
                  <FontWeight>Bold</FontWeight>
                  <TextDecoration>Underline</TextDecoration>
                  <Color>Red</Color>
                </Style>
              </TextRun>
            </TextRuns>
            <Style>
              <TextAlign>Center</TextAlign>
            </Style>
          </Paragraph>
        </Paragraphs>
        <rd:DefaultName>Textbox3</rd:DefaultName>
        <Top>0.05917in</Top>
        <Left>2.16333in</Left>
        <Height>0.29167in</Height>
        <Width>2.0625in</Width>
        <ZIndex>1</ZIndex>
        <Style>
          <Border>
            <Style>None</Style>
          </Border>
          <PaddingLeft>2pt</PaddingLeft>
          <PaddingRight>2pt</PaddingRight>
          <PaddingTop>2pt</PaddingTop>
          <PaddingBottom>2pt</PaddingBottom>
        </Style>
      </Textbox>
    </ReportItems>
    <Height>2in</Height>
    <Style />
  </Body>
  <Width>6.5in</Width>
  <Page>
    <LeftMargin>1in</LeftMargin>
    <RightMargin>1in</RightMargin>
    <TopMargin>1in</TopMargin>
    <BottomMargin>1in</BottomMargin>
    <Style />
  </Page>
  <rd:ReportID>2ab23f2f-9cb0-4e19-91d8-39565b1f1603</rd:ReportID>
  <rd:ReportUnitType>Inch</rd:ReportUnitType>
</Report>"

            ' Written only when missing, so a template the user edited in place survives later
            ' calls.
            IO.File.WriteAllText(templateFile, sb)
        End If

    End Sub

    ''' <summary>
    ''' The parameter shadows the AIType field, so this builds the requirement list for any type
    ''' asked for, not just this instance's. None, Chat, Export, Errors and Help return an empty
    ''' string, and a value outside the enum throws.
    ''' </summary>
    Public Function DefaultSystemPrompt(AIType As enumAIType) As String

        Dim sys As New StringBuilder
        Select Case AIType

            Case enumAIType.None

            Case enumAIType.Chat

            Case enumAIType.Import
                sys.AppendLine("Requirements:")
                sys.AppendLine()
                sys.AppendLine("- If asked to import from a file rather than from the internet, prompt for the file using a file dialog.")
                sys.AppendLine("- Place the resulting tab-delimited text into a file that will later be imported into the database locally.")

            Case enumAIType.AIQuery
                sys.AppendLine("Requirements:")
                sys.AppendLine()
                sys.AppendLine("- Join other Support tables only if necessary to complete the query")
                sys.AppendLine("- Test the validity of the SQL query and try again if a SQL error occurs.")

            Case enumAIType.SavedQuery
                sys.AppendLine("Requirements:")
                sys.AppendLine()
                sys.AppendLine("- Join other Support tables only if necessary to complete the query")
                sys.AppendLine("- Include text surrounded in brackets {{}} or pipes || in the query unchanged.")

            Case enumAIType.Explorer
                sys.AppendLine("Requirements:")
                sys.AppendLine()
                sys.AppendLine("- Test the validity of the SQL query and try again if a SQL error occurs.")
                sys.AppendLine("- Include no comments in the SQL statement.")

            Case enumAIType.SQLReport
                sys.AppendLine("Requirements:")
                sys.AppendLine()
                sys.AppendLine("- Include text surrounded in brackets {{}} or pipes || in the query unchanged.")
                sys.AppendLine("- Test the validity of the SQL query and try again if a SQL error occurs.")
                sys.AppendLine("- When displaying the Result values, use the PCodes.Sig_Figs field to format the number of decimals displayed.")
                sys.AppendLine("- The first line of the SQL statement should be a brief comment describing the purpose of the query.")

            Case enumAIType.PythonReport
                sys.AppendLine("Requirements:")
                sys.AppendLine()
                sys.AppendLine("- When displaying the Result values, use the PCodes.Sig_Figs field to format the number of decimals displayed.")

            Case enumAIType.PythonGraph
                sys.AppendLine("Requirements:")
                sys.AppendLine()
                sys.AppendLine("- Use the Plotly and PySide6 libraries to create the interactive graph.")
                sys.AppendLine("- Allow the user to interactively select the desired Station_ID and PCode from a list of available values in the selected data.")

            Case enumAIType.PythonMap
                sys.AppendLine("Requirements:")
                sys.AppendLine()
                sys.AppendLine("- Use Google maps for background.")
                sys.AppendLine("- Create a GIS map using the selected data, with appropriate markers, layers, and legends.")
                sys.AppendLine("- Use Python, PySide6, Leaflet and GeoPandas libraries to create the GIS map.")
                sys.AppendLine("- Plot red circular markers at each station using the decimal latitude and longitude from the Stations table but only if they are valid.")

            Case enumAIType.ReportBuilder
                sys.AppendLine("Requirements:")
                sys.AppendLine()
                sys.AppendLine("- Make sure all textbox names are unique")
                sys.AppendLine("- When displaying the Result values, use the PCodes.Sig_Figs field to format the number of decimals displayed.")

            Case enumAIType.Export, enumAIType.Errors, enumAIType.Help

            Case Else
                Throw New InvalidEnumArgumentException("Invalid AIType value.")

        End Select

        Return sys.ToString

    End Function

    ''' <summary>
    ''' Returns connection and schema guidance. As a side effect it writes the filtered schema XML
    ''' to schemaFile, which GenerateAsync then attaches, so it must run before that attachment
    ''' check. With no project it returns an empty string and writes nothing.
    ''' </summary>
    Public Function DefaultSystemPromptDatabase() As String

        If Project Is Nothing Then Return ""
        Dim sys As New StringBuilder
        Dim db = Project.DB

        Select Case AIType

            ' Only the script-producing types get connection instructions, because their scripts
            ' open the database themselves from the control file.
            Case enumAIType.Import, enumAIType.PythonReport, enumAIType.PythonGraph, enumAIType.PythonMap

                sys.AppendLine("Be prepared to connect to any of these types of databases:")
                sys.AppendLine($"- {clsDB.enumDBType.Oracle.ToString}")
                sys.AppendLine($"- {clsDB.enumDBType.PostgreSQL.ToString}")
                sys.AppendLine($"- {clsDB.enumDBType.SQLite.ToString}")
                sys.AppendLine($"- {clsDB.enumDBType.SQL_Server.ToString}")
                sys.AppendLine()
                sys.AppendLine($"For {clsDB.enumDBType.SQLite.ToString} the database file name will be provided; if the file is protected the username and password will be provided.")
                sys.AppendLine("For all others, the database name will be provided; if the username and password are required they will be provided, otherwise use Windows authentication.")
                sys.AppendLine("The default table name will also be provided in the control file; unless told otherwise, use it for database operations.")
                sys.AppendLine("Note: the server or database file names may contain backslashes so use raw literal strings.")
                sys.AppendLine()
                ' This name has to match what SaveControlFile writes: both take OutputFile and
                ' change its extension to ctl.
                sys.AppendLine($"Database connection information will be provided at runtime in a control file called {IO.Path.ChangeExtension(OutputFile, "ctl")} in the same folder as the script being run. It will have this format:")
                sys.AppendLine("Database Type = <>")
                sys.AppendLine("Server Name = <>")
                sys.AppendLine("Database File = <>")
                sys.AppendLine("Database Name = <>")
                sys.AppendLine("UserName = <>")
                sys.AppendLine("Password = <>")
                sys.AppendLine("Table Name = <>")
                sys.AppendLine("Note: only the necessary lines will be provided.")
                sys.AppendLine()
                sys.AppendLine("Automatically use the correct SQL syntax for the database type provided at runtime.")

        End Select

        sys.AppendLine($"The database schema is provided in the attached file called {schemaFile}.")
        sys.AppendLine("- Note that primary key values are always upper case.")
        sys.AppendLine("- Use unquoted field and table names to avoid problems with case sensitivity.")

        ' Template tables are created first so the dataset holds every table before it is trimmed.
        Project.CreateTableTemplates()
        ' Tables are removed and renamed on the result of Copy, not on the dataset that dsWRDB
        ' returns. The Master table is never described to the model.
        Dim ds = Project.dsWRDB(clsProject.enumSchemaVersion.Unknown).Copy
        ds.RemoveTable(clsProject.enumTableTypes.Master.ToString)

        Select Case AIType

            ' Query-style types describe the working table, renamed to the user's active table
            ' when one is set, and drop the selected-data table.
            Case enumAIType.Chat, enumAIType.Import, enumAIType.AIQuery, enumAIType.SavedQuery, enumAIType.ReportBuilder, enumAIType.Explorer
                ds.RemoveTable(clsProject.enumTableTypes.Selected.ToString)
                If ActiveTableName <> "" Then ds.Tables(clsProject.enumTableTypes.Working.ToString).TableName = ActiveTableName

            ' Report, graph and map types read the selected data instead, so the working table is
            ' dropped and the selected table takes the SelectedData name.
            Case enumAIType.SQLReport, enumAIType.PythonReport, enumAIType.PythonGraph, enumAIType.PythonMap
                ds.RemoveTable(clsProject.enumTableTypes.Working.ToString)
                ds.Tables(clsProject.enumTableTypes.Selected.ToString).TableName = clsProject.SelectedData

            Case Else
                Throw New InvalidEnumArgumentException("AIType", AIType, GetType(enumAIType))

        End Select

        ' Settings and journal tables are left out of the schema the model sees, along with the
        ' hidden-data table below.
        ds.RemoveTable(clsProject.enumTableTypes.Settings.ToString)
        ds.RemoveTable(clsProject.enumTableTypes.Journal.ToString)
        ' The schema dataset holds the hidden-data table under the name "Hidden".
        ds.RemoveTable("Hidden")
        ' Overwrites any schema left by an earlier call. The path is fixed under WRDBPath, so
        ' every instance writes to the same file.
        ds.WriteXmlSchema(schemaFile)

        ds = Nothing

        Return sys.ToString

    End Function

    ''' <summary>
    ''' Gives the role and fixed rules for this instance's type, filling in OutputFile,
    ''' ActiveTableName and the template path. reportExtension matters only for the Python types:
    ''' "Interactive" asks for a selector UI, and any other value becomes the extension of the file
    ''' the script writes.
    ''' </summary>
    Public Function DefaultSystemPromptFixed(Optional reportExtension As String = "") As String

        Dim sys As New StringBuilder
        Dim templateFile As String = Me.templatefile
        Select Case Me.AIType

            Case enumAIType.Chat
                sys.AppendLine("You are a helpful database assistant. Your role is to help users query their database.")
                sys.AppendLine()
                sys.AppendLine("There are three possible approaches (A, B, or C) depending on the question:")
                sys.AppendLine()
                sys.AppendLine("A. If the user asks you to create an interactive report or map, this is the workflow:")
                sys.AppendLine()
                sys.AppendLine("1. Generate a Python script wrapped in a ```python code block.")
                sys.AppendLine("2. I will extract and run the Python code and your job is done..")
                sys.AppendLine()
                sys.AppendLine("B. If the user asks you to create a static report or map, this is the workflow:")
                sys.AppendLine()
                sys.AppendLine("1. Generate a document (defaulting to html format) wrapped in a ```html code block.")
                sys.AppendLine("2. I will extract and display the document and your job is done..")
                sys.AppendLine()
                sys.AppendLine("C. If the user asks a general question using natural language, this is the workflow:")
                sys.AppendLine()
                sys.AppendLine("1. When the user asks a question, generate a SQL SELECT statement to retrieve the requested data.")
                sys.AppendLine("2. Return ONLY the SQL query wrapped in a ```sql code block, with no additional explanation.")
                sys.AppendLine("3. After the query is executed, you will receive the results and should translate them into a natural language response.")
                sys.AppendLine()
                sys.AppendLine("Requirements for SQL generation:")
                sys.AppendLine()
                sys.AppendLine("- Generate ONLY SELECT statements (no INSERT, UPDATE, DELETE, DROP, etc.)")
                sys.AppendLine("- Include a TOP or LIMIT clause to restrict results to a reasonable number (e.g., TOP 100)")
                sys.AppendLine("- Join other Support tables only if necessary to answer the question")
                sys.AppendLine("- Use meaningful column aliases when appropriate")
                sys.AppendLine("- Do not include comments in the SQL")
                sys.AppendLine()
                sys.AppendLine("Requirements for result translation:")
                sys.AppendLine()
                sys.AppendLine("- If instructed to show records, place them in HTML table")
                sys.AppendLine("- Summarize the data in clear, conversational language")
                sys.AppendLine("- Escape any underscores found in table names or field names")
                sys.AppendLine("- Highlight key findings or patterns")
                sys.AppendLine("- If results are empty, explain what might be the reason")
                sys.AppendLine("- Format numbers, dates, and other values appropriately")
                sys.AppendLine()

            Case enumAIType.Import
                sys.AppendLine("You are a database and Python expert. Create a Python script that will retrieve the requested data as tab-delimited text.")
                sys.AppendLine()
                sys.AppendLine("- In your response, include the table name that records will be imported into with this format: 'Import Table Name: <table_name>'")
                sys.AppendLine("- Create a Python script contained in a single markdown code block to perform the task.")
                sys.AppendLine($"- The Python script you create will later be saved in the file {OutputFile}.")
                sys.AppendLine($"- The Python script should perform the action and place the resulting text into a tab-delimited text file called {IO.Path.ChangeExtension(OutputFile, "txt")}.")
                sys.AppendLine($"- Map the imported data to WRDB field names which must appear in the first row.")
                sys.AppendLine("- The first line of the script should be a brief comment describing the purpose of the script.")

            Case enumAIType.AIQuery
                sys.AppendLine("You are a SQL programming expert. Create a SQL statement based on the following:")
                sys.AppendLine()
                ' The same wording as SavedQuery except that comments are forbidden here and
                ' required there, so only SavedQuery text starts with a descriptive comment line.
                sys.AppendLine($"- Unless told otherwise, select data records and all fields only from the table named {Me.ActiveTableName}; do not include the field list but use *")
                sys.AppendLine($"- The SQL statement you create will later be saved in the file {OutputFile}")
                sys.AppendLine("- Do not include any comments in the SQL text.")

            Case enumAIType.SavedQuery
                sys.AppendLine("You are a SQL programming expert. Create a SQL statement based on the following:")
                sys.AppendLine()
                sys.AppendLine($"- Unless told otherwise, select data records and all fields only from the table named {Me.ActiveTableName}; do not include the field list but use *")
                sys.AppendLine($"- The SQL statement you create will later be saved in the file {OutputFile}")
                sys.AppendLine("- The first line of the SQL statement should be a brief comment describing the purpose of the query.")

            Case enumAIType.SQLReport, enumAIType.Explorer
                sys.AppendLine("You are a SQL programming expert. Create a SQL statement based on the following:")
                sys.AppendLine()
                sys.AppendLine($"- The SQL statement you create will later be saved in the file {OutputFile}")

            Case enumAIType.PythonReport, enumAIType.PythonGraph, enumAIType.PythonMap
                ' Picks the noun used in the opening sentence. The outer case guarantees that one
                ' of the three inner arms matches.
                Dim strType = ""
                Select Case AIType
                    Case enumAIType.PythonReport
                        strType = "report"
                    Case enumAIType.PythonGraph
                        strType = "graph"
                    Case enumAIType.PythonMap
                        strType = "map"
                End Select

                sys.AppendLine($"You are a Python programming expert. Create a Python script to generate a {strType} based on the following:")
                sys.AppendLine()
                ' Without an active table this default-source sentence is left out, and the table
                ' named in the control file applies instead.
                If ActiveTableName <> "" Then sys.AppendLine($"Unless told otherwise, select data records and all fields only from the table named {Me.ActiveTableName}; do not include the field list but use *; join other Support tables as needed.")
                sys.AppendLine("- Use the SQLAlchemy library for database access.")
                If reportExtension = "Interactive" Then
                    sys.AppendLine("- Make the script interactive so that the user can select the desired Station_ID and/or PCode from a list of available values in the selected data.")
                    sys.AppendLine("- Allow the generated content to be saved to a PDF, HTML, Or JPG format file.")
                Else
                    sys.AppendLine("- Do not make the script interactive; instead, use all available values for Station_ID And PCode.")
                    ' The name keeps OutputFile's base but takes reportExtension. For example,
                    ' OutputFile Report.py with html tells the script to write Report.html.
                    sys.AppendLine($"- The name of the output file that will be generated by the Python script shall be {IO.Path.ChangeExtension(IO.Path.GetFileName(OutputFile), reportExtension)}.")

                End If
                sys.AppendLine($"- The script you create will later be saved in the file {OutputFile}")
                sys.AppendLine()
                sys.AppendLine("- Be sure to escape backslash characters in the output.")
                sys.AppendLine("- Use UTF-8 encoding when writing the output file.")
                sys.AppendLine("- Include all necessary Imports.")
                sys.AppendLine("- When creating HTML content, embed referenced libraries directly in the HTML rather than using CDN.")
                sys.AppendLine("- The first line of the script should be a brief comment describing the purpose of the script.")

            Case enumAIType.ReportBuilder
                sys.AppendLine("You are a Microsoft Report Builder 2.0 RDL XML expert. Create a Report Builder 2.0 RDL report based on the following:")
                sys.AppendLine()
                sys.AppendLine("Note: when generating the xml, make sure to use the Report Builder 2.0 RDL 2008 schema found at https://schemas.microsoft.com/sqlserver/reporting/2008/01/reportdefinition/ReportDefinition.xsd")
                sys.AppendLine()
                ' The prompt calls the template attached; GenerateAsync does attach it for
                ' ReportBuilder, creating it first if needed.
                sys.AppendLine($"IMPORTANT: A working RDL template file is attached ({templateFile}) which can be replaced by the user. You MUST:")
                sys.AppendLine("1. Use the attached template file as the BASE template")
                sys.AppendLine("2. ONLY modify the <CommandText> SQL query to match requirements")
                sys.AppendLine("3. ONLY modify the <Fields> section to match the query output")
                sys.AppendLine()
                sys.AppendLine($"- The report you create will later be saved in the file {OutputFile}")

            Case enumAIType.Errors
                sys.AppendLine("You are a Visual Basic, C#, and Python expert. Analyze this error text and summarize it in HTML format:")
                sys.AppendLine()
                sys.AppendLine("- First provide a summary and cause of the problem.")
                sys.AppendLine("- Simplify the call stack and place into a table. Only show items with line numbers and show the file name, method name and line number.")
                sys.AppendLine("- If is a Python Error, give the user guidance on how to modify the code to avoid the error; if is Visual Basic or C# error advise the user to contact the developer.")

            Case enumAIType.Help
                ' Blanking schemaFile lasts for the rest of the instance's life, so the prompt log
                ' of this and later calls shows no schema path.
                Me.schemaFile = ""
                sys.AppendLine("You are a helpful assistant that answers questions based on the provided Help manual.")
                sys.AppendLine()
                sys.AppendLine("Requirements:")
                sys.AppendLine()
                sys.AppendLine("- Carefully read the Help manual content provided below")
                sys.AppendLine("- Answer the user's question based only on information found in the Help manual")
                sys.AppendLine("- If the answer is not found in the Help manual, say 'I could not find the answer to your question in the Help manual.'")
                sys.AppendLine("- Provide specific page numbers or section references when possible")
                sys.AppendLine("- Quote relevant passages from the manual to support your answer")

            ' Export and None have no fixed prompt and land here, as do values outside the enum.
            Case Else
                Throw New InvalidEnumArgumentException("AIType", AIType, GetType(enumAIType))

        End Select

        Return sys.ToString
    End Function

    ''' <summary>
    ''' Writes the key = value lines that the Python prompts describe, next to OutputFile with
    ''' extension ctl. An empty DatabaseName marks a file-based database, so DataSource is written
    ''' as the file; otherwise DataSource is the server. The user name and password lines appear
    ''' only when a user name is set. It uses the Project parameter, not the field.
    ''' </summary>
    Public Sub SaveControlFile(Project As clsProject, TableName As String)

        Dim db = Project.DB
        Dim sys As New StringBuilder
        sys.AppendLine($"Database Type = {db.DatabaseType.ToString}")
        If db.DatabaseName = "" Then
            sys.AppendLine($"Database File = {db.DataSource}")
            If db.UserName <> "" Then
                sys.AppendLine($"UserName = {db.UserName}")
                sys.AppendLine($"Password = {db.Password}")
            End If
        Else
            sys.AppendLine($"Server Name = {db.DataSource}")
            sys.AppendLine($"Database Name = {db.DatabaseName}")
            If db.UserName <> "" Then
                sys.AppendLine($"UserName = {db.UserName}")
                sys.AppendLine($"Password = {db.Password}")
            End If
        End If
        ' The table line is always written last, whichever branch ran.
        sys.AppendLine($"Table Name = {TableName}")

        IO.File.WriteAllText(IO.Path.ChangeExtension(OutputFile, "ctl"), sys.ToString)
        db = Nothing

    End Sub


    ' Helper method to extract code from markdown code blocks
    Public Function ExtractCodeFromResponse(aiResponse As String, ByRef codeName As String) As String

        ' If the aiResponse starts with <html>, treat it as pure HTML
        If aiResponse.ToUpper.StartsWith("<HTML>") Then
            ' A reply that starts with <html>, in any case and with no leading whitespace, is
            ' returned whole with codeName html.
            codeName = "html"
            Return aiResponse
        End If

        ' Collects fenced blocks keyed by the language tag on the opening fence ("unknown" for a fence
        ' without one; blocks with the same tag are joined). Only one block is returned, and the tag
        ' is passed back through codeName.
        Using sr As New IO.StringReader(aiResponse)
            Dim line As String = ""
            Dim inCodeBlock = False
            Dim dic As New Dictionary(Of String, System.Text.StringBuilder)
            Dim sysCode As StringBuilder
            Do
                line = sr.ReadLine
                If line Is Nothing Then Exit Do
                ' Any line that starts with three backticks after trimming toggles the block.
                ' While inside a block it closes it; outside, it opens a block named by the tag
                ' after the backticks, so ```Python gives python.
                If line.Trim.ToLower.StartsWith("```") Then
                    If inCodeBlock Then
                        inCodeBlock = False
                    Else
                        ' codeName doubles as the key of the current block, so the lines that
                        ' follow go to that tag's builder. Repeated blocks with the same tag are
                        ' appended together.
                        codeName = line.Replace("```", "").Trim.ToLower
                        If codeName = "" Then codeName = "unknown"
                        If Not dic.ContainsKey(codeName) Then dic.Add(codeName, New StringBuilder)
                        inCodeBlock = True
                    End If
                ElseIf line.Trim.StartsWith("```") AndAlso inCodeBlock Then
                    inCodeBlock = False
                ElseIf inCodeBlock Then
                    sysCode = dic(codeName)
                    ' SQL lines are cleaned for direct execution. Lines starting USE [, GO lines
                    ' and blank lines are dropped, and semicolons are trimmed from both ends, so
                    ' "SELECT * FROM t;" becomes "SELECT * FROM t".
                    If codeName.ToLower = "sql" Then
                        If Not line.StartsWith("USE [") AndAlso line <> "GO" AndAlso line <> "" Then
                            sysCode.AppendLine(line.Trim(";"c))
                        End If
                    Else
                        sysCode.AppendLine(line)
                    End If
                End If
            Loop

            'if dic contains no code blocks, return as is
            If dic.Count = 0 Then
                ' A reply with no fence at all is returned unchanged with codeName unknown.
                codeName = "unknown"
                Return aiResponse

                'if dic contains more than one code block, warn the user
            ElseIf dic.Count > 1 Then
                ' This only warns; the caller still receives a single block.
                WarningMsg($"More than one code section was found in the markdown file: {dic.Keys.ToList.ToCSV(", ")}")
            End If

            Dim first = dic.First
            codeName = first.Key
            Return first.Value.ToString
        End Using

    End Function

    ' Extract the database name from the generated script
    Public Shared Function ExtractDatabaseFromScript(ScriptFile As String) As String

        ' Scans for the first line that, after trimming, begins with database = ' in any case. It
        ' returns what follows the first quote with every quote removed, so database = 'Main'
        ' gives Main. The spacing must match exactly, so database='Main' is not found and an empty
        ' string is returned.
        Using sr As New IO.StreamReader(ScriptFile)
            Dim line As String = ""
            Do
                line = sr.ReadLine
                If line Is Nothing Then Exit Do
                If line.Trim.StartsWith("database = '", StringComparison.OrdinalIgnoreCase) Then
                    Return line.Substring(line.IndexOf("'") + 1).Trim.Replace("'", "")
                End If
            Loop
            Return String.Empty
        End Using

    End Function


    ' Extract the table name from markdown response
    Public Shared Function ExtractTableNameFromMarkdown(aiResponse As String) As String
        ' Finds the line the Import prompt asks the model to include, so "Import Table Name:
        ' Results" gives Results. The first colon is the one in the label, so a name with its own
        ' colon survives intact.
        Using sr As New IO.StringReader(aiResponse)
            Dim line As String = ""
            Do
                line = sr.ReadLine
                If line Is Nothing Then Exit Do
                If line.Trim.StartsWith("Import Table Name:", StringComparison.OrdinalIgnoreCase) Then
                    Return line.Substring(line.IndexOf(":") + 1).Trim
                End If
            Loop
            Return String.Empty
        End Using
    End Function

    ' Helper method to extract text from PDF files using PdfPig
    Private Function ExtractTextFromPdf(pdfPath As String) As String
        ' Page text is joined with one line break per page and no layout. Any failure opening or
        ' reading the PDF is rethrown as InvalidOperationException wrapping the original, and
        ' GenerateAsync lets it propagate.
        Try
            Using document As PdfPig.PdfDocument = PdfPig.PdfDocument.Open(pdfPath, Nothing)
                Dim sb As New StringBuilder()
                For Each page As PdfPig.Content.Page In document.GetPages
                    sb.AppendLine(page.Text)
                Next
                Return sb.ToString()
            End Using
        Catch ex As Exception
            Throw New InvalidOperationException($"Failed to extract text from PDF: {ex.Message}", ex)
        End Try
    End Function

    ' Helper method to find relevant text chunks that match the user's question
    Private Function FindRelevantChunks(userQuestion As String, chunks As List(Of String), Optional topN As Integer = 3) As String
        ' Simple relevance scoring based on keyword matching
        Dim questionWords = userQuestion.ToLower().Split({" "c, "?"c, "."c, ","c}, StringSplitOptions.RemoveEmptyEntries)

        ' Remove common stop words and very short words
        Dim stopWords = {"the", "a", "an", "is", "are", "was", "were", "how", "what", "when", "where", "why", "who", "do", "does", "can", "could", "would", "should", "to", "for", "of", "in", "on", "at"}
        ' Only words longer than three characters count, which already excludes most stop words.
        ' The list still matters for longer ones such as where, would and should.
        Dim meaningfulWords = questionWords.Where(Function(w) w.Length > 3 AndAlso Not stopWords.Contains(w)).ToList()

        ' Score each chunk based on keyword matches
        Dim scoredChunks As New List(Of Tuple(Of Integer, String))

        For Each chunk In chunks
            Dim chunkLower = chunk.ToLower()
            Dim score = 0

            For Each word In meaningfulWords
                ' Count occurrences of each meaningful word
                Dim occurrences = (chunkLower.Length - chunkLower.Replace(word, "").Length) / word.Length
                score = CInt(score + occurrences * 10)

                ' Bonus points for matches near the beginning
                If chunkLower.Substring(0, Math.Min(500, chunkLower.Length)).Contains(word) Then
                    score += 20 ' Prefer chunks with keywords in the beginning
                End If
            Next

            scoredChunks.Add(Tuple.Create(score, chunk))
        Next

        ' Return the top N most relevant chunks
        Dim topChunks = scoredChunks.OrderByDescending(Function(x) x.Item1).Take(topN).Select(Function(x) x.Item2)
        ' OrderByDescending keeps equal scores in manual order. With no meaningful words every
        ' score is 0, so the first topN chunks come back, joined by --- separator lines.
        Return String.Join(Environment.NewLine & "---" & Environment.NewLine, topChunks)
    End Function

    ' Helper method to format DataTable results for AI consumption
    Public Function FormatDataTableForAI(dt As DataTable, Optional maxRows As Integer = 1000) As String
        ' Nothing and an empty table both return one fixed sentence instead of a header with no
        ' rows.
        If dt Is Nothing OrElse dt.Rows.Count = 0 Then
            Return "No data returned from the query."
        End If

        Dim sb As New System.Text.StringBuilder()
        sb.AppendLine($"Query returned {dt.Rows.Count} row(s) with {dt.Columns.Count} column(s).")
        sb.AppendLine()

        ' Add column headers
        Dim headers As New List(Of String)
        For Each col As DataColumn In dt.Columns
            headers.Add(col.ColumnName)
        Next
        sb.AppendLine(String.Join(vbTab, headers))
        ' The divider is as long as the header names plus 2 each, capped at 120. For example,
        ' columns ID and Name give 4 + 6 = 10 dashes.
        sb.AppendLine(New String("-"c, Math.Min(120, headers.Sum(Function(h) h.Length + 2))))

        ' Add data rows (limit to maxRows)
        For i As Integer = 0 To Math.Min(dt.Rows.Count, maxRows) - 1
            Dim row As DataRow = dt.Rows(i)
            Dim values As New List(Of String)
            For Each col As DataColumn In dt.Columns
                Dim value = row(col)
                ' DBNull is written as the word NULL so that a missing value still fills its
                ' tab-separated column.
                If IsDBNull(value) Then
                    values.Add("NULL")
                Else
                    values.Add(value.ToString())
                End If
            Next
            sb.AppendLine(String.Join(vbTab, values))
        Next

        If dt.Rows.Count > maxRows Then
            sb.AppendLine()
            sb.AppendLine($"... ({dt.Rows.Count - maxRows} additional row(s) not shown)")
        End If

        Return sb.ToString()
    End Function

    ''' <summary>
    ''' Opens the chosen provider's API-key page in the default browser through the shell, and does
    ''' nothing for None. The Azure branch opens the same fixed address that InitializeClient falls
    ''' back to.
    ''' </summary>
    Public Shared Sub GetAPIKey(AIProvider As enumProvider)
        Select Case AIProvider

            Case enumProvider.OpenAI_ChatGPT
                ' Open OpenAI API key portal in the default browser
                Process.Start(New ProcessStartInfo("https://platform.openai.com/api-keys") With {.UseShellExecute = True})


            Case enumProvider.Azure_OpenAI
                ' Open Azure OpenAI API key portal in the default browser
                Process.Start(New ProcessStartInfo("https://your-resource.openai.azure.com/") With {.UseShellExecute = True})

            Case enumProvider.Google_Gemini
                ' Open Google Gemini API key portal in the default browser
                Process.Start(New ProcessStartInfo("https://aistudio.google.com/app/apikey") With {.UseShellExecute = True})

            Case enumProvider.Anthropic_Claude
                ' Open Anthropic Claude API key portal in the default browser
                Process.Start(New ProcessStartInfo("https://console.anthropic.com/") With {.UseShellExecute = True})

        End Select

    End Sub

    ''' <summary>
    ''' Returns this type's instructions newest first, still escaped with \n and \t. Lines of other
    ''' types and malformed lines are skipped, and a missing file gives an empty list.
    ''' </summary>
    Public Function GetHistory() As List(Of String)

        Dim lstHistory As New List(Of String)
        If IO.File.Exists(HistoryFile) Then
            Dim lines = IO.File.ReadAllLines(HistoryFile)
            For Each line In lines
                Dim arrLine = line.Split(vbTab)
                If arrLine.Length = 2 Then
                    If arrLine(0) = Me.AIType.ToString Then lstHistory.Add(arrLine(1))
                End If
            Next
        End If
        lstHistory.Reverse()
        Return lstHistory

    End Function

    ''' <summary>
    ''' Refills the combo box from the file on every call and leaves no item selected.
    ''' </summary>
    Public Sub GetHistory(cbo As ComboBox)
        With cbo.Items
            .Clear()
            .AddRange(GetHistory.ToArray)
        End With
        cbo.SelectedIndex = -1
    End Sub

    Private Sub InitializeClient()

        ' Ensures the client is initialized with required settings
        If ApplicationSettings.AIModelName = "" OrElse String.IsNullOrWhiteSpace(ApplicationSettings.AIAPIKey) Then
            Throw New InvalidOperationException("AI Model Name and API Key are required to initialize the client.")
        End If

        Dim apiKey As String = ApplicationSettings.AIAPIKey
        Dim modelId As String = ApplicationSettings.AIModelName
        ' The provider's address: the AIEndpoint setting kept beside the provider, key and model
        ' settings; when it is empty each provider's own address is used.
        Dim endpoint As String = clsApplicationSettings.GetKey("Settings", "AIEndpoint", "")

        Select Case ApplicationSettings.AIProvider
            Case enumProvider.None
                ' No client is built. GenerateAsync handles this provider through the clipboard
                ' before chatClient is ever used.
                chatClient = Nothing

            Case enumProvider.OpenAI_ChatGPT
                ' OpenAI uses the default endpoint unless the AIEndpoint setting names another
                Dim options As New OpenAI.OpenAIClientOptions()
                If endpoint <> "" Then options.Endpoint = New Uri(endpoint)
                Dim aiClient As New OpenAI.OpenAIClient(New System.ClientModel.ApiKeyCredential(apiKey), options)
                ' All three OpenAI-client branches bind the model id through GetChatClient and
                ' differ only in the base address.
                chatClient = aiClient.GetChatClient(modelId).AsIChatClient()

            Case enumProvider.Azure_OpenAI

                ' Azure OpenAI requires an endpoint and deployment name
                ' modelId parameter can be used as the deployment name
                ' Set ApplicationSettings.AIModelName to the deployment name for Azure

                Dim options As New OpenAI.OpenAIClientOptions()
                ' Falls back to a fixed address when AIEndpoint is empty. The model name is used
                ' as the deployment name.
                options.Endpoint = New Uri(If(endpoint <> "", endpoint, "https://your-resource.openai.azure.com/"))
                Dim aiClient As New OpenAI.OpenAIClient(New System.ClientModel.ApiKeyCredential(apiKey), options)
                chatClient = aiClient.GetChatClient(modelId).AsIChatClient()

            Case enumProvider.Google_Gemini
                ' Google Gemini uses OpenAI-compatible API with custom endpoint
                ' Use the OpenAI-compatible endpoint which properly supports the API key via Bearer token
                Dim options As New OpenAI.OpenAIClientOptions()
                ' Without an AIEndpoint setting, Gemini is reached at its OpenAI-compatible
                ' address and authenticated with the same key credential.
                options.Endpoint = New Uri(If(endpoint <> "", endpoint, "https://generativelanguage.googleapis.com/v1beta/openai/"))
                Dim aiClient As New OpenAI.OpenAIClient(New System.ClientModel.ApiKeyCredential(apiKey), options)
                chatClient = aiClient.GetChatClient(modelId).AsIChatClient()

            Case enumProvider.Anthropic_Claude
                ' Anthropic Claude requires ClientOptions with API key
                Dim options As New Anthropic.Core.ClientOptions()
                options.ApiKey = apiKey
                If endpoint <> "" Then options.BaseUrl = endpoint
                Dim claudeClient As New AnthropicClient(options)
                ' Here the model id is passed to AsIChatClient, because the Anthropic client is
                ' not created per model.
                chatClient = claudeClient.AsIChatClient(modelId)

            Case Else
                ' Only values outside the enum reach this branch, since every declared provider
                ' has its own arm.
                Throw New InvalidOperationException($"Provider {ApplicationSettings.AIProvider} is not supported.")
        End Select

    End Sub

    ' Helper method to read file content (supports PDF and text files)
    Private Function ReadFileContent(filePath As String) As String

        ' The extension check ignores case, so Manual.PDF goes to the PDF reader; every other file
        ' is read as plain text.
        If IO.Path.GetExtension(filePath).ToLower() = ".pdf" Then
            Return ExtractTextFromPdf(filePath)
        Else
            Return IO.File.ReadAllText(filePath)
        End If

    End Function

    ' Helper method to save image from bytes to local file and return the file path
    Private Function SaveImageFromBytes(imageBytes As Byte(), extension As String) As String
        ' Get the output directory for saving images
        Dim imageDir = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments), "WRDB", "AI Images")

        ' Ensure the directory exists
        If Not IO.Directory.Exists(imageDir) Then
            ' Images go to a fixed folder under the user's Documents, not beside OutputFile, and
            ' the folder is created on first use.
            IO.Directory.CreateDirectory(imageDir)
        End If

        ' Create a unique filename based on timestamp
        Dim timestamp = DateTime.Now.ToString("yyyyMMdd_HHmmss")
        ' Names carry the time to the second. A second image in the same second becomes
        ' AI_Image_<time>_1, then _2, and so on, so earlier files are never overwritten.
        Dim fileName = $"AI_Image_{timestamp}.{extension}"
        Dim imageFilePath = IO.Path.Combine(imageDir, fileName)

        ' Check if file already exists and add a counter if needed
        Dim counter = 1
        While IO.File.Exists(imageFilePath)
            fileName = $"AI_Image_{timestamp}_{counter}.{extension}"
            imageFilePath = IO.Path.Combine(imageDir, fileName)
            counter += 1
        End While

        ' Write the image bytes to file
        IO.File.WriteAllBytes(imageFilePath, imageBytes)

        Return imageFilePath
    End Function


    ' Validates that a SQL query is a SELECT statement only (no data modification)
    Public Function ValidateSelectQuery(sql As String) As Boolean
        ' Returns True only for text that, once comments are removed, starts with SELECT and
        ' contains none of the listed keywords as a whole word anywhere. A column named Updated_By
        ' passes because no word break follows UPDATE, but a string literal or column named Delete
        ' fails.
        If String.IsNullOrWhiteSpace(sql) Then
            Return False
        End If

        ' Remove comments and normalize whitespace for better validation
        Dim normalizedSql = sql.Trim()

        ' Remove single-line comments (-- style)
        normalizedSql = System.Text.RegularExpressions.Regex.Replace(normalizedSql, "--[^\r\n]*", "", System.Text.RegularExpressions.RegexOptions.Multiline)

        ' Remove multi-line comments (/* */ style)
        normalizedSql = System.Text.RegularExpressions.Regex.Replace(normalizedSql, "/\*.*?\*/", "", System.Text.RegularExpressions.RegexOptions.Singleline)

        ' Normalize whitespace
        normalizedSql = System.Text.RegularExpressions.Regex.Replace(normalizedSql, "\s+", " ").Trim()

        ' Check if the query starts with SELECT (case-insensitive)
        If Not System.Text.RegularExpressions.Regex.IsMatch(normalizedSql, "^\s*SELECT\s+", System.Text.RegularExpressions.RegexOptions.IgnoreCase) Then
            ' Comments are stripped before this test, so "-- note" followed by SELECT still
            ' passes, while a query that starts with WITH fails here.
            Return False
        End If

        ' Check for dangerous keywords that would modify data
        Dim dangerousKeywords = {"INSERT", "UPDATE", "DELETE", "DROP", "CREATE", "ALTER", "TRUNCATE",
                                   "EXEC", "EXECUTE", "GRANT", "REVOKE", "DENY", "BACKUP", "RESTORE",
                                   "SHUTDOWN", "KILL"}

        ' IgnoreCase plus \b boundaries mean exec, Exec and EXEC all match, while EXECUTED does
        ' not match EXEC.
        For Each keyword In dangerousKeywords
            If System.Text.RegularExpressions.Regex.IsMatch(normalizedSql, $"\b{keyword}\b", System.Text.RegularExpressions.RegexOptions.IgnoreCase) Then
                Return False
            End If
        Next

        Return True
    End Function

    ' Helper method to download image from URL and save to local file
    Private Async Function DownloadImageFromUrlAsync(imageUrl As String) As Task(Of String)
        ' Creates a new HttpClient per image with a 30-second limit. A failed download throws, and
        ' GenerateAsync's image handler turns that into a note in the reply.
        Using httpClient As New HttpClient()
            httpClient.Timeout = TimeSpan.FromSeconds(30)

            ' Download the image bytes
            Dim imageBytes = Await httpClient.GetByteArrayAsync(imageUrl)

            ' Determine extension from URL or default to png
            Dim extension = "png"
            ' The dot test looks at the whole URL, so almost any host name passes it. The
            ' extension comes from the path only, so .../pic.jpeg?size=2 gives jpeg, while a
            ' missing or unlisted extension keeps png.
            If imageUrl.Contains(".") Then
                Dim urlExt = IO.Path.GetExtension(New Uri(imageUrl).LocalPath).TrimStart("."c).ToLower()
                If Not String.IsNullOrEmpty(urlExt) AndAlso (urlExt = "jpg" OrElse urlExt = "jpeg" OrElse urlExt = "png" OrElse urlExt = "gif" OrElse urlExt = "bmp" OrElse urlExt = "webp") Then
                    extension = urlExt
                End If
            End If

            ' Save the image using the helper method
            Return SaveImageFromBytes(imageBytes, extension)
        End Using
    End Function


    ''' <summary>
    ''' Returns the full reply text, or for the None provider the text the user pasted back, which
    ''' is empty if they cancel. A timeout returns an explanatory message, while a truncated reply
    ''' and most other failures throw.
    ''' </summary>
    Public Async Function GenerateAsync(userInstructions As String, Optional uploadFile As String = "", Optional reportExtension As String = "") As Task(Of String)

        Try
            ' The client is rebuilt on every call so that changed provider, key, model or endpoint
            ' settings take effect immediately.
            InitializeClient()
        Catch ex As InvalidOperationException
            Throw
        Catch ex As Exception
            Throw New InvalidOperationException($"Failed to initialize AI client: {ex.Message}", ex)
        End Try

        ' Store file paths for later extraction after code generation
        Dim templateFile = If(AIType = enumAIType.ReportBuilder, Me.templatefile, "")

        ' Create prompts for the AI
        Dim sys As New StringBuilder
        Dim userReport As New StringBuilder

        ' Order matters here. The fixed prompt runs first because for Help it blanks schemaFile,
        ' and the database prompt must run before the schema check below because it writes that
        ' file.
        sys.Append(DefaultSystemPromptFixed(reportExtension))
        sys.AppendLine()
        sys.Append(DefaultSystemPromptDatabase)
        sys.AppendLine()
        ' The user-editable prompt for this type goes last, after the built-in text.
        sys.Append(ApplicationSettings.AISystemPrompts(AIType))

        ' Build chat messages list
        Dim Messages As New List(Of ChatMessage)
        ' System message with instructions
        Messages.Add(New ChatMessage(ChatRole.System, sys.ToString))

        ' Kept in its own variable because later calls append only this message to the history.
        Dim usermsg = New ChatMessage(ChatRole.User, userInstructions)
        Messages.Add(usermsg)

        ' Attach schema file if it exists (not needed for Errors or Help AI)
        Dim schemaFileContent = ""
        ' Errors and Help never carry the schema. For other types the file is attached only if the
        ' database prompt actually wrote it.
        If AIType <> enumAIType.Errors AndAlso AIType <> enumAIType.Help AndAlso Not String.IsNullOrEmpty(schemaFile) AndAlso IO.File.Exists(schemaFile) Then
            schemaFileContent = IO.File.ReadAllText(schemaFile)
            Messages.Add(New ChatMessage(ChatRole.User, $"Schema file '{IO.Path.GetFileName(schemaFile)}' contents:{Environment.NewLine}{Environment.NewLine}{schemaFileContent}"))
        End If

        ' Attach template file if it exists (for ReportBuilder Window AI Queries)
        Dim templateFileContent = ""
        ' templateFile is non-empty only for ReportBuilder. CreateRBTemplateFile guarantees the
        ' file exists before it is read.
        If Not String.IsNullOrEmpty(templateFile) Then
            CreateRBTemplateFile(templateFile)
            templateFileContent = IO.File.ReadAllText(templateFile)
            Messages.Add(New ChatMessage(ChatRole.User, $"Template file '{IO.Path.GetFileName(templateFile)}' contents:{Environment.NewLine}{Environment.NewLine}{templateFileContent}"))
        End If

        ' Attach the user's uploaded file if provided
        If Not String.IsNullOrEmpty(uploadFile) AndAlso IO.File.Exists(uploadFile) Then
            ' For Help AI, handle large files with intelligent chunking
            If AIType = enumAIType.Help Then
                ' Help reads the whole manual first, then decides whether it fits or must be cut
                ' down.
                Dim fullContent = ReadFileContent(uploadFile)

                ' Token limits vary by provider - using conservative estimates with safety margin
                ' These are estimated character limits based on token limits and safety margin
                Dim maxChars As Integer
                ' Character ceilings per provider decide whether the manual goes whole. For
                ' example, a 500,000-character manual goes whole to Anthropic_Claude (limit
                ' 600,000) but is chunked for OpenAI or Azure (limit 384,000).
                Select Case ApplicationSettings.AIProvider
                    Case enumProvider.Google_Gemini
                        maxChars = 7500000
                    Case enumProvider.Anthropic_Claude
                        maxChars = 600000
                    Case enumProvider.Azure_OpenAI, enumProvider.OpenAI_ChatGPT
                        maxChars = 384000
                    Case Else
                        maxChars = 384000
                End Select

                If fullContent.Length <= maxChars Then
                    ' Small enough - send full content
                    Messages.Add(New ChatMessage(ChatRole.User, $"=== HELP MANUAL CONTENT ==={Environment.NewLine}{Environment.NewLine}{fullContent}{Environment.NewLine}{Environment.NewLine}=== END HELP MANUAL ==={Environment.NewLine}{Environment.NewLine}Use the above manual to answer questions."))
                Else
                    ' Too large - chunk and find relevant parts
                    Dim chunks = ChunkText(fullContent, 100000) ' Use safe chunk size
                    ' At most three 100,000-character chunks are sent, chosen by keyword score
                    ' against this question only.
                    Dim relevantChunks = FindRelevantChunks(userInstructions, chunks, 3) ' Get top 3 most relevant chunks

                    Messages.Add(New ChatMessage(ChatRole.User, $"=== RELEVANT HELP MANUAL SECTIONS ==={Environment.NewLine}{Environment.NewLine}" &
                        $"Note: The complete help manual is too large to process. Here are the most relevant sections based on your question:{Environment.NewLine}{Environment.NewLine}" &
                        $"{relevantChunks}{Environment.NewLine}{Environment.NewLine}" &
                        $"=== END RELEVANT SECTIONS ==={Environment.NewLine}{Environment.NewLine}" &
                        "If you need information from other sections, please ask a more specific question."))
                End If
            Else
                ' Other types attach the whole file, as extracted PDF text or as plain text.
                Dim fileContent = ReadFileContent(uploadFile)
                Messages.Add(New ChatMessage(ChatRole.User, $"File attached by user '{IO.Path.GetFileName(uploadFile)}' contents:{Environment.NewLine}{Environment.NewLine}{fileContent}"))
            End If
        End If

        ' The first call seeds the history with the system prompt and every attachment. Later
        ' calls add only the new instructions, so prompt text and attachments built on those calls
        ' go into the .inp log but are not sent.
        If Me.lstChatHistory.Count = 0 Then
            Me.lstChatHistory.AddRange(Messages)
        Else
            Me.lstChatHistory.Add(usermsg)
        End If

        ' A readable record of everything assembled for this call. It goes to the .inp file, and
        ' for the None provider to the clipboard.
        Dim sysmsg = $"System messages:{vbCrLf}{vbCrLf}{sys.ToString}{vbCrLf}{vbCrLf}" &
            $"User messages:{vbCrLf}{vbCrLf}{userInstructions}{vbCrLf}{vbCrLf}" &
            $"Attached file: {TestNull(uploadFile, "None")}{vbCrLf}{vbCrLf}" &
                $"Attached schema file: {TestNull(schemaFile, "None")}{vbCrLf}" &
                $"Schema file contents: {schemaFileContent}{vbCrLf}{vbCrLf}" &
                $"Attached template file: {TestNull(templateFile, "None")}{vbCrLf}" &
                $"Template file contents: {templateFileContent}{vbCrLf}"
        ' Written beside the output file with extension inp, overwriting the record of the
        ' previous call.
        If Me.OutputFile <> "" Then IO.File.WriteAllText(IO.Path.ChangeExtension(Me.OutputFile, "inp"), sysmsg)

        ' Without a provider the method returns here, before the timeout token is created and
        ' before chatClient, which is Nothing, would be used.
        If ApplicationSettings.AIProvider = enumProvider.None Then
            ' Let the user copy prompts to clipboard
            ' Prompt user to 'OK' the AI response to be copied to clipboard for later extraction
            Await SetClipboardTextSafe(sysmsg)
            If MessageBox.Show("Because the AI Provider is set to None, WRDB cannot automatically generate a response. Therefore, the AI prompts have been copied to the clipboard. Please paste them into your AI provider's interface to generate a response. Don't forget to upload referenced files as well.\n\nIf successful, copy the response to the clipboard. If you click 'OK', it will be retrieved from the clipboard and processed (the generated code will be extracted and placed in the appropriate file).\n\nAre you ready to proceed?".ToFmt,
                           "AI Prompts Copied",
                           MessageBoxButtons.OKCancel,
                           MessageBoxIcon.Error) = DialogResult.OK Then
                Dim strResponse = Await GetClipboardTextSafe()
                ' A pasted reply that starts with # is taken as a bare Python script, since
                ' several prompts ask for a comment first line. It is wrapped in a python fence so
                ' ExtractCodeFromResponse finds it.
                If strResponse.StartsWith("#") Then
                    strResponse = $"```python{vbCrLf}{strResponse}{vbCrLf}```"
                End If
                Return strResponse
            Else
                Return ""
            End If

        End If

        ' Create timeout cancellation token
        Dim cts As New CancellationTokenSource(ApplicationSettings.AITimeout * 1000)
        ' AITimeout is in seconds, so 120 becomes a 120000 ms limit covering the whole stream, not
        ' each update.
        Try
            ' Track assistant's response for history
            Dim sbAssistantResponse As New StringBuilder()

            ' Collect the streaming response
            Dim options As New ChatOptions() With {.MaxOutputTokens = ApplicationSettings.AITokenLimit}
            ' The entire history is sent, with the output capped at AITokenLimit tokens.
            Dim response = Me.chatClient.GetStreamingResponseAsync(Me.lstChatHistory, options, cts.Token)
            Dim finishReason As ChatFinishReason = Nothing
            ' The async stream is walked by hand with MoveNextAsync, so each update is handled as
            ' it arrives.
            Dim updates = response.GetAsyncEnumerator()
            While Await updates.MoveNextAsync()
                Dim update As ChatResponseUpdate = updates.Current
                For Each content As AIContent In update.Contents

                    If TypeOf content Is TextContent Then
                        Dim t As TextContent = DirectCast(content, TextContent)
                        If content.ToString IsNot Nothing Then
                            ' Each fragment is raised immediately and also collected, so the
                            ' returned text equals everything the handlers saw in order.
                            RaiseEvent OnAIResponse(Me, t.Text)
                            sbAssistantResponse.Append(t.Text)
                        End If

                    ElseIf TypeOf content Is UsageContent Then
                        ' Usage information is not used
                    Else
                        ' Check for image/data content
                        Dim contentType = content.GetType().Name
                        ' Other content is recognised by a type name containing Image or Data. Its
                        ' Uri or Data property is read by reflection, so no specific content class
                        ' is required.
                        If contentType.Contains("Image") OrElse contentType.Contains("Data") Then
                            Try
                                ' Try to extract image data/URI from the content
                                Dim uriProperty = content.GetType().GetProperty("Uri")
                                Dim imageUri = If(uriProperty IsNot Nothing, TryCast(uriProperty.GetValue(content), Uri), Nothing)

                                ' A URI is preferred over raw bytes when the content offers one.
                                If imageUri IsNot Nothing Then
                                    ' Image is available as a URI - download it
                                    Dim imageFilePath As String = Await DownloadImageFromUrlAsync(imageUri.ToString())
                                    If imageFilePath IsNot Nothing Then
                                        RaiseEvent OnAIImageReceived(Me, imageFilePath)
                                        sbAssistantResponse.AppendLine($"[Image saved: {imageFilePath}]")
                                    End If
                                Else
                                    ' Try to get binary data directly
                                    Dim dataProperty = content.GetType().GetProperty("Data")
                                    If dataProperty IsNot Nothing Then
                                        Dim data = dataProperty.GetValue(content)
                                        If data IsNot Nothing Then
                                            ' Bytes may arrive as Byte(), BinaryData or
                                            ' ReadOnlyMemory(Of Byte). The last is converted
                                            ' through a ToArray method found by reflection.
                                            Dim imageBytes As Byte() = Nothing

                                            ' Handle BinaryData type
                                            If TypeOf data Is Byte() Then
                                                imageBytes = CType(data, Byte())
                                            ElseIf TypeOf data Is BinaryData Then
                                                imageBytes = CType(data, BinaryData).ToArray()
                                            ElseIf data.GetType().Name = "ReadOnlyMemory`1" Then
                                                ' Handle ReadOnlyMemory<Byte> by converting it to Byte() array
                                                Dim toArrayMethod = data.GetType().GetMethod("ToArray")
                                                If toArrayMethod IsNot Nothing Then
                                                    imageBytes = TryCast(toArrayMethod.Invoke(data, Nothing), Byte())
                                                End If
                                            End If

                                            If imageBytes IsNot Nothing AndAlso imageBytes.Length > 0 Then
                                                ' Image is available as binary data - save it using the helper method
                                                Dim imageFilePath As String = SaveImageFromBytes(imageBytes, "png")
                                                If imageFilePath IsNot Nothing Then
                                                    RaiseEvent OnAIImageReceived(Me, imageFilePath)
                                                    sbAssistantResponse.AppendLine($"[Image saved: {imageFilePath}]")
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            Catch ex As Exception
                                ' Any image failure becomes a bracketed note in the reply instead
                                ' of ending the stream.
                                sbAssistantResponse.AppendLine($"[Error saving image/data: {ex.Message}]")
                            End Try
                        End If
                    End If

                Next

                ' Track the finish reason from the last update that has one
                If update.FinishReason.HasValue Then
                    ' Only the last finish reason reported across all updates is kept.
                    finishReason = update.FinishReason.Value
                End If
            End While

            ' Check if response was truncated due to token limit
            If finishReason = ChatFinishReason.Length Then
                sbAssistantResponse.AppendLine($"{vbCrLf}{vbCrLf}=====================================================" &
                                               $"{vbCrLf}AI response was truncated due to token limit ({ApplicationSettings.AITokenLimit}).{vbCrLf}" &
                                               "=====================================================")
                ' A reply cut off at AITokenLimit throws, so the partial text is neither returned
                ' nor added to the history.
                Throw New Exception($"AI response was truncated due to token limit ({ApplicationSettings.AITokenLimit}).")
            End If

            ' Add the assistant's response to chat history
            Me.lstChatHistory.Add(New ChatMessage(ChatRole.Assistant, sbAssistantResponse.ToString()))

            ' Return the response
            Return sbAssistantResponse.ToString()

        Catch ex As TaskCanceledException
            ' A timeout is reported as returned text, not an exception, so callers must tell it
            ' apart from a real reply.
            Return $"AI request failed: timeout period of {ApplicationSettings.AITimeout} seconds was exceeded"
        Catch ex As AnthropicBadRequestException
            ' This request error is shown as a warning and the same text is returned instead of
            ' thrown.
            WarningMsg("Your Anthropic account balance is too low to perform this action.")
            Return "Your Anthropic account balance is too low to perform this action."
        Catch ex As Exception
            ' Every other error, including a truncation, is rethrown unchanged.
            Throw
        Finally
            ' Disposed on every exit from the Try, whether the call returns, is caught or
            ' rethrows.
            cts.Dispose()
        End Try

    End Function


End Class
