' Handles create, assistant, edit and delete requests for saved queries, SQL and Python reports,
' graphs, maps, imports, exports, macros and database views through one asynchronous entry point
' on the main form. For Create and AI, the code picks a prompt, dialog title, assistant type and
' file suffix for each item type and may ask for a name. It then either opens the assistant or
' writes a starter file and hands it to an editor, and returns. An Execute request is refused with
' an exception, while Edit and Delete fill a selection list from the private and, when logged in,
' shared item folders, or from the database's prefixed views. List entries are written as "Name:
' comment", with "* " in front for shared items, and that text is parsed back into a file path or
' view name after the dialog closes.
Imports System.ComponentModel
Imports System.IO
Imports WRDB.Controls
Imports WRDB.Data
Imports WRDB.Download

Partial Public Class frmMain

#Region " Custom Procedures "

  ''' <summary>
  ''' ItemAction chooses the branch and ItemType the kind of item. Create and AI requests finish
  ''' inside the first Select Case, so only Edit and Delete reach the listing code further down. An
  ''' item type with no case in either setup Select throws InvalidEnumArgumentException before the
  ''' name prompt or the selection list is shown.
  ''' </summary>
  Friend Async Sub SavedItemAction(ByVal ItemAction As enumSavedAction, ByVal ItemType As enumSavedItems)
    Select Case ItemAction
      ' Create and AI share the setup below: an optional selection check, then the per-type prompt
      ' text and suffix, then a name prompt, then the action itself.
      Case enumSavedAction.AI, enumSavedAction.Create
        ' Stays empty for any request that asks for no name. Otherwise it holds the value returned
        ' by the name prompt, which later lines pass straight to File.CreateText, File.Exists and
        ' ReadAllText as a path.
        Dim SavedItemName As String = String.Empty
        Dim Prompt As String = ""
        Dim dlgTitle = ""
        ' Starts at zero only as a placeholder; every Case in the next Select either assigns it or
        ' throws, so the zero never reaches the prompt or the assistant.
        Dim AIType As clsAIAssistant.enumAIType = 0
        Dim Suffix As String = ""
        Select Case ItemType
          ' SQL reports, Python reports, graphs and maps must pass ConfirmSelectionAsync first. A
          ' False result returns before any name prompt, dialog or file write, and other types
          ' skip this check.
          Case enumSavedItems.Report_SQL, enumSavedItems.Report_Py, enumSavedItems.Graph, enumSavedItems.Map
            If Not Await ConfirmSelectionAsync() Then Return
        End Select
        ' Maps each item type to the text of the name prompt, the dialog title, the assistant type
        ' and the file suffix passed to SavedItemActionPrompt. Select and View both use SavedQuery
        ' with the sql suffix, and Import shares the py suffix with the three Python item types.
        Select Case ItemType
          Case enumSavedItems.Import
            Prompt = "Enter the desired import name:"
            dlgTitle = "Create Saved Import"
            AIType = clsAIAssistant.enumAIType.Import
            Suffix = "py"
          Case enumSavedItems.Select
            Prompt = "Enter the desired SQL query name:"
            dlgTitle = "Create Saved SQL Query"
            AIType = clsAIAssistant.enumAIType.SavedQuery
            Suffix = "sql"
          Case enumSavedItems.Report_SQL
            Prompt = "Enter the desired SQL report name:"
            dlgTitle = "Create Saved SQL Report"
            AIType = clsAIAssistant.enumAIType.SQLReport
            Suffix = "rpt"
          Case enumSavedItems.Report_RB
            Prompt = "Enter the desired Report Builder report name:"
            dlgTitle = "Create Report Builder Report"
            AIType = clsAIAssistant.enumAIType.ReportBuilder
            Suffix = "rdl"
          Case enumSavedItems.Report_Py
            Prompt = "Enter the desired Python report name:"
            dlgTitle = "Create Saved Python Report"
            AIType = clsAIAssistant.enumAIType.PythonReport
            Suffix = "py"
          Case enumSavedItems.Graph
            Prompt = "Enter the desired Python graph name:"
            dlgTitle = "Create Saved Python Graph"
            AIType = clsAIAssistant.enumAIType.PythonGraph
            Suffix = "py"
          Case enumSavedItems.Map
            Prompt = "Enter the desired Python map name:"
            dlgTitle = "Create Saved Python Map"
            AIType = clsAIAssistant.enumAIType.PythonMap
            Suffix = "py"
          Case enumSavedItems.Export
            Prompt = "Enter the desired export name:"
            dlgTitle = "Create Saved Export"
            AIType = clsAIAssistant.enumAIType.Export
            Suffix = "exp"
          Case enumSavedItems.View
            ' a view is a saved SELECT of the project's tables
            Prompt = "Enter the desired database view name:"
            dlgTitle = "Create Saved View"
            AIType = clsAIAssistant.enumAIType.SavedQuery
            Suffix = "sql"
          Case Else
            ' Macro and any other unlisted type end here with InvalidEnumArgumentException. None
            ' of the four types checked above reach this case, so no dialog has been shown yet.
            Throw New InvalidEnumArgumentException
        End Select
        '
        Select Case ItemAction
          Case enumSavedAction.AI
            ' The assistant path asks for a name for every item type; an empty answer is taken as
            ' a cancel and the method returns with nothing created.
            SavedItemName = SavedItemActionPrompt(AIType, Prompt, dlgTitle, Suffix)
            If SavedItemName = "" Then Return
          Case enumSavedAction.Create
            ' For Create, only Report_RB, Report_Py, Graph and Map ask for a name, because their
            ' branches below write a new file at the returned path. Select, Import, Report_SQL,
            ' Export and View have empty cases here, so SavedItemName stays empty for them.
            Select Case ItemType
              Case enumSavedItems.Select
                'Nothing needed, will just bring up the query edit form
              Case enumSavedItems.Import
              ' A Case with no statements does not fall through in Visual Basic, so Report_SQL
              ' asks for nothing; only the Report_RB case below runs the prompt.
              Case enumSavedItems.Report_SQL
              Case enumSavedItems.Report_RB
                SavedItemName = SavedItemActionPrompt(AIType, Prompt, dlgTitle, Suffix)
                If SavedItemName = "" Then Return
              Case enumSavedItems.Report_Py
                SavedItemName = SavedItemActionPrompt(AIType, Prompt, dlgTitle, Suffix)
                If SavedItemName = "" Then Return
              Case enumSavedItems.Graph
                SavedItemName = SavedItemActionPrompt(AIType, Prompt, dlgTitle, Suffix)
                If SavedItemName = "" Then Return
              Case enumSavedItems.Map
                SavedItemName = SavedItemActionPrompt(AIType, Prompt, dlgTitle, Suffix)
                If SavedItemName = "" Then Return
              Case enumSavedItems.Export
              Case enumSavedItems.View
                'Nothing needed, will just bring up the view create form
              Case Else
                'Nothing needed for other ItemTypes
            End Select
        End Select
        '
        Select Case ItemAction
          Case enumSavedAction.AI
            ' The assistant form gets the chosen name and type, and nothing more happens here
            ' after it closes. A saved export is a SQL query of the selected data, written as a SQL report is.
            Using uScript As New frmAIAssistant(SavedItemName, If(AIType = clsAIAssistant.enumAIType.Export, clsAIAssistant.enumAIType.SQLReport, AIType))
              uScript.ShowDialogEx(Me)
            End Using
            ' a saved view's SELECT, once written, is saved in the database as the view (replacing one of that name)
            If ItemType = enumSavedItems.View AndAlso File.Exists(SavedItemName) Then
              ' The view takes its database name from the file: for a chosen path ending in
              ' Totals.sql it becomes DataPrefix followed by Totals. This is the same prefix the
              ' Edit and Delete listing later filters on and strips.
              Dim ViewName As String = clsProject.DataPrefix & Path.GetFileNameWithoutExtension(SavedItemName)
              ' Dropping first lets CREATE VIEW succeed when the name is already taken. Both calls
              ' are awaited, so the drop is finished before the create runs.
              Await Project.DB.DropViewAsync(ViewName)
              ' AddBrackets quotes the view name, while the file's whole text is placed after AS
              ' unchanged, so the file has to hold a single SELECT statement.
              Await Project.DB.ExecuteNonQueryAsync($"CREATE VIEW {Project.DB.AddBrackets(ViewName)} AS {File.ReadAllText(SavedItemName)}")
            End If
            Return
          Case enumSavedAction.Create
            Select Case ItemType
              Case enumSavedItems.Select
                ' Create for a saved query opens no editor here: it saves the last query text
                ' stored in the application settings, and returns without doing anything when that
                ' setting is missing or empty.
                Dim SQLString As String = ApplicationSettings.GetKey(enumKey.LastQuerySQL, "")
                If SQLString = "" Then Return
                ' The second argument is True when the text contains UNION; String.Contains is
                ' case-sensitive, so a query written with lower-case union passes False.
                Await SaveQueryAsync(SQLString, SQLString.Contains("UNION"))
              Case enumSavedItems.Report_SQL
                ' A blank SQL report form is shown as a dialog, and the Using block disposes it
                ' once it closes.
                Using uRpt As New frmSQLReport
                  uRpt.ShowDialogEx(Me)
                End Using
              Case enumSavedItems.Report_RB
                ' The explanation is shown first. Then a minimal report definition is written to
                ' SavedItemName and handed to StartProcess with no arguments, which the message
                ' expects to open it in the program associated with .rdl files.
                frmInfoMsg.ShowInfoMsg("Create Report Builder Report", "To create a new Report Builder report, you must first create an empty .rdl file in the Saved RB Reports directory. " &
                                                    "Assuming you have Report Builder 2.0 installed on your computer (available from https://www.microsoft.com/en-us/download/details.aspx?id=24085) and have associated the .rdl extension with that program, then you can create the report using the Microsoft application. " &
                                                    "Once the report is ready, you can execute it from within WRDB.\n\n" &
                                                    "When run from WRDB, reports created from any Working or Master table will be automatically revised to instead operate on your most recent set of selected data records.")
                ' File.CreateText creates or overwrites the file at SavedItemName, so an existing
                ' report of the chosen name is replaced by the empty template.
                Using RdlReportStream As StreamWriter = File.CreateText(SavedItemName)
                  ' The template holds only a title textbox, a data-region placeholder and a
                  ' footer showing =Globals!ExecutionTime, on a 6 inch wide body with 1 inch
                  ' margins; the vbCrLf joins only make the file readable.
                  RdlReportStream.WriteLine("<?xml version=""1.0"" encoding=""utf-8""?>" & vbCrLf &
                    "<Report xmlns:rd=""http: //schemas.microsoft.com/SQLServer/reporting/reportdesigner"" xmlns=""http://schemas.microsoft.com/sqlserver/reporting/2008/01/reportdefinition"">" & vbCrLf &
                    "  <Body>" & vbCrLf &
                    "    <ReportItems>" & vbCrLf &
                    "      <rd:DataRegionPlaceholder Name=""DataRegionPlaceholder"">" & vbCrLf &
                    "        <rd:Top>0.6in</rd:Top>" & vbCrLf &
                    "        <rd:Height>1.5in</rd:Height>" & vbCrLf &
                    "        <rd:Width>5.5in</rd:Width>" & vbCrLf &
                    "        <rd:Style />" & vbCrLf &
                    "      </rd:DataRegionPlaceholder>" & vbCrLf &
                    "      <Textbox Name=""ReportTitle"">" & vbCrLf &
                    "        <CanGrow>true</CanGrow>" & vbCrLf &
                    "        <KeepTogether>true</KeepTogether>" & vbCrLf &
                    "        <Paragraphs>" & vbCrLf &
                    "          <Paragraph>" & vbCrLf &
                    "            <TextRuns>" & vbCrLf &
                    "              <TextRun>" & vbCrLf &
                    "                <Value />" & vbCrLf &
                    "                <Style>" & vbCrLf &
                    "                  <FontFamily>Verdana</FontFamily>" & vbCrLf &
                    "                  <FontSize>20pt</FontSize>" & vbCrLf &
                    "                </Style>" & vbCrLf &
                    "              </TextRun>" & vbCrLf &
                    "            </TextRuns>" & vbCrLf &
                    "            <Style />" & vbCrLf &
                    "          </Paragraph>" & vbCrLf &
                    "        </Paragraphs>" & vbCrLf &
                    "        <rd:WatermarkTextbox>Title</rd:WatermarkTextbox>" & vbCrLf &
                    "        <rd:DefaultName>ReportTitle</rd:DefaultName>" & vbCrLf &
                    "        <Height>0.4in</Height>" & vbCrLf &
                    "        <Width>5.5in</Width>" & vbCrLf &
                    "        <ZIndex>1</ZIndex>" & vbCrLf &
                    "        <Style>" & vbCrLf &
                    "          <Border>" & vbCrLf &
                    "            <Style>None</Style>" & vbCrLf &
                    "          </Border>" & vbCrLf &
                    "          <PaddingLeft>2pt</PaddingLeft>" & vbCrLf &
                    "          <PaddingRight>2pt</PaddingRight>" & vbCrLf &
                    "          <PaddingTop>2pt</PaddingTop>" & vbCrLf &
                    "          <PaddingBottom>2pt</PaddingBottom>" & vbCrLf &
                    "        </Style>" & vbCrLf &
                    "      </Textbox>" & vbCrLf &
                    "    </ReportItems>" & vbCrLf &
                    "    <Height>2.25in</Height>" & vbCrLf &
                    "    <Style>" & vbCrLf &
                    "      <Border>" & vbCrLf &
                    "        <Style>None</Style>" & vbCrLf &
                    "      </Border>" & vbCrLf &
                    "    </Style>" & vbCrLf &
                    "  </Body>" & vbCrLf &
                    "  <Width>6in</Width>" & vbCrLf &
                    "  <Page>" & vbCrLf &
                    "    <PageFooter>" & vbCrLf &
                    "      <Height>0.45in</Height>" & vbCrLf &
                    "      <PrintOnFirstPage>true</PrintOnFirstPage>" & vbCrLf &
                    "      <PrintOnLastPage>true</PrintOnLastPage>" & vbCrLf &
                    "      <ReportItems>" & vbCrLf &
                    "        <Textbox Name=""ExecutionTime"">" & vbCrLf &
                    "          <CanGrow>true</CanGrow>" & vbCrLf &
                    "          <KeepTogether>true</KeepTogether>" & vbCrLf &
                    "          <Paragraphs>" & vbCrLf &
                    "            <Paragraph>" & vbCrLf &
                    "              <TextRuns>" & vbCrLf &
                    "                <TextRun>" & vbCrLf &
                    "                  <Value>=Globals!ExecutionTime</Value>" & vbCrLf &
                    "                  <Style />" & vbCrLf &
                    "                </TextRun>" & vbCrLf &
                    "              </TextRuns>" & vbCrLf &
                    "              <Style>" & vbCrLf &
                    "                <TextAlign>Right</TextAlign>" & vbCrLf &
                    "              </Style>" & vbCrLf &
                    "            </Paragraph>" & vbCrLf &
                    "          </Paragraphs>" & vbCrLf &
                    "          <rd:DefaultName>ExecutionTime</rd:DefaultName>" & vbCrLf &
                    "          <Top>0.2in</Top>" & vbCrLf &
                    "          <Left>4in</Left>" & vbCrLf &
                    "          <Height>0.25in</Height>" & vbCrLf &
                    "          <Width>2in</Width>" & vbCrLf &
                    "          <Style>" & vbCrLf &
                    "            <Border>" & vbCrLf &
                    "              <Style>None</Style>" & vbCrLf &
                    "            </Border>" & vbCrLf &
                    "            <PaddingLeft>2pt</PaddingLeft>" & vbCrLf &
                    "            <PaddingRight>2pt</PaddingRight>" & vbCrLf &
                    "            <PaddingTop>2pt</PaddingTop>" & vbCrLf &
                    "            <PaddingBottom>2pt</PaddingBottom>" & vbCrLf &
                    "          </Style>" & vbCrLf &
                    "        </Textbox>" & vbCrLf &
                    "      </ReportItems>" & vbCrLf &
                    "      <Style>" & vbCrLf &
                    "        <Border>" & vbCrLf &
                    "          <Style>None</Style>" & vbCrLf &
                    "        </Border>" & vbCrLf &
                    "      </Style>" & vbCrLf &
                    "    </PageFooter>" & vbCrLf &
                    "    <LeftMargin>1in</LeftMargin>" & vbCrLf &
                    "    <RightMargin>1in</RightMargin>" & vbCrLf &
                    "    <TopMargin>1in</TopMargin>" & vbCrLf &
                    "    <BottomMargin>1in</BottomMargin>" & vbCrLf &
                    "    <Style />" & vbCrLf &
                    "  </Page>" & vbCrLf &
                    "  <rd:ReportID>3f1efdb2-4636-496f-8256-f8968f388eea</rd:ReportID>" & vbCrLf &
                    "  <rd:ReportUnitType>Inch</rd:ReportUnitType>" & vbCrLf &
                    "</Report>")
                  StartProcess(SavedItemName, Nothing)
                End Using
              Case enumSavedItems.Report_Py, enumSavedItems.Graph, enumSavedItems.Map
                ' Python reports, graphs and maps all get the same starter script, and the message
                ' explains where output files go before the script is written and opened.
                frmInfoMsg.ShowInfoMsg($"Create Python Report/Graph/Map Manually",
                        "To create a Python report, graph, or map manually, specify the desired name of the item, a template will be created for you in the appropriate directory, and opened using a text editor. " &
                        "Once the item is complete, you can execute it from within WRDB.\n\n" &
                        "Your reports can be written to automatically produce an output file (text, html, png, pdf, etc.). This is done using w=open('outfile.txt',mode='w') and print(df, file=w). " &
                        "All newly created files placed in the Python output folder are automatically displayed by WRDB using the programs associated with the file extensions (e.g., Acrobat Reader for PDF files).")
                ' As with the .rdl file, CreateText replaces any existing script of the same name.
                Using PythonReportStream As StreamWriter = File.CreateText(SavedItemName)
                  ' String.Format fills {0} with the creation time and {1} with the script's base
                  ' name, and the doubled braces in {{OUTPUT_FILE}} come out single so the Python
                  ' f-string keeps its placeholder. For a name ending Nitrate.py, the script reads
                  ' Selected Data.txt beside itself and writes Nitrate.txt there, a companion file
                  ' that Delete later removes with it. The \t in the read_csv line is written
                  ' literally, since Visual Basic strings have no escapes, and Python reads it as
                  ' a tab.
                  PythonReportStream.WriteLine(String.Format("#" & vbCrLf &
                    "# WRDB Python Report" & vbCrLf &
                    "#" & vbCrLf &
                    "# This report was created by WRDB on {0}" & vbCrLf &
                    "# " & vbCrLf &
                    "# Read a tab-delimited CSV into pandas And export the full DataFrame as text." & vbCrLf &
                    "#" & vbCrLf &
                    "# Prerequisite: python -m pip install pandas (run this from command line or terminal if not already installed)" & vbCrLf &
                    vbCrLf &
                    "from pathlib import Path" & vbCrLf &
                    vbCrLf &
                    "import pandas as pd" & vbCrLf &
                    vbCrLf &
                    "SCRIPT_FOLDER = Path(__file__).resolve().parent" & vbCrLf &
                    "INPUT_FILE = SCRIPT_FOLDER / ""Selected Data.txt""  # automatically created by WRDB" & vbCrLf &
                    "OUTPUT_FILE = SCRIPT_FOLDER / ""{1}.txt""" & vbCrLf &
                    vbCrLf &
                    "def main() -> None:" & vbCrLf &
                    "    # sep=""\t"" explicitly tells pandas that the file is tab delimited." & vbCrLf &
                    "    dataframe = pd.read_csv(INPUT_FILE, sep=""\t"")" & vbCrLf &
                    vbCrLf &
                    "    # to_string() retains all rows and columns in a readable text representation." & vbCrLf &
                    "    OUTPUT_FILE.write_text(dataframe.to_string(index=False), encoding=""utf-8"")" & vbCrLf &
                    "    print(f""Wrote DataFrame to {{OUTPUT_FILE}}"")" & vbCrLf &
                    vbCrLf &
                    "if __name__ == ""__main__"":" & vbCrLf &
                    "    main()" & vbCrLf, Now.ToString("MM/dd/yyyy HH:mm:ss"), IO.Path.GetFileNameWithoutExtension(SavedItemName)))
                  ' The path is wrapped in quotes so a folder or name with spaces reaches Notepad
                  ' as one argument.
                  StartProcess("Notepad.exe", $"""{SavedItemName}""")
                End Using
              Case enumSavedItems.View
                ' Creating a view is handed to the same handler the mnuViewCreate menu item uses,
                ' with that item passed as the sender.
                mnuViewCreate_Click(mnuViewCreate, EventArgs.Empty)
              Case enumSavedItems.Export
                Using uExport As New frmSQLReport
                  ' An export reuses the SQL report form: only the captions change here, with the
                  ' title's Report becoming Export and the run button relabelled.
                  uExport.Text = uExport.Text.Replace("Report", "Export")
                  uExport.btnView.Text = "Export"
                  uExport.ShowDialogEx(Me)
                End Using
            End Select
            ' Every Create branch ends here, so Create never reaches the Edit/Delete listing
            ' below.
            Return
        End Select
        Return
      Case enumSavedAction.Execute
        ' Running a saved item is not handled by this method; an Execute request throws
        ' ArgumentException.
        Throw New ArgumentException
    End Select
    '
    'If we reach this point, we are looking to edit or delete a saved item
    Dim Suffix1 As String = ""
    ' Suffix2 and Suffix3 are never assigned in this method, so they stay empty, and the personal
    ' listing repeats the Suffix1 pattern in their places.
    Dim Suffix2 As String = ""
    Dim Suffix3 As String = ""
    ' ItemCat only labels the selection dialog's title. ItemDir is the private folder for the type
    ' and ItemDir2 the shared one, both taken from Project for the matching assistant type.
    Dim ItemCat As String = ""
    Dim ItemDir As String = ""
    Dim ItemDir2 As String = ""
    'Determine the main Suffix for each report
    Select Case ItemType
      Case enumSavedItems.Select
        Suffix1 = "sql"
        ItemCat = "Queries"
        ItemDir = Project.PrivateDir(clsAIAssistant.enumAIType.SavedQuery)
        ItemDir2 = Project.SharedDir(clsAIAssistant.enumAIType.SavedQuery)
      Case enumSavedItems.Report_SQL
        Suffix1 = "rpt"
        ItemCat = "Reports"
        ItemDir = Project.PrivateDir(clsAIAssistant.enumAIType.SQLReport)
        ItemDir2 = Project.SharedDir(clsAIAssistant.enumAIType.SQLReport)
      Case enumSavedItems.Export
        Suffix1 = "exp"
        ItemCat = "Exports"
        ItemDir = Project.PrivateDir(clsAIAssistant.enumAIType.Export)
        ItemDir2 = Project.SharedDir(clsAIAssistant.enumAIType.Export)
      Case enumSavedItems.Report_RB
        Suffix1 = "rdl"
        ItemCat = "Report Builder Reports"
        ItemDir = Project.PrivateDir(clsAIAssistant.enumAIType.ReportBuilder)
        ItemDir2 = Project.SharedDir(clsAIAssistant.enumAIType.ReportBuilder)
      Case enumSavedItems.Report_Py
        Suffix1 = "py"
        ItemCat = "Python Reports"
        ItemDir = Project.PrivateDir(clsAIAssistant.enumAIType.PythonReport)
        ItemDir2 = Project.SharedDir(clsAIAssistant.enumAIType.PythonReport)
      Case enumSavedItems.Graph
        Suffix1 = "py"
        ItemCat = "Graphs"
        ItemDir = Project.PrivateDir(clsAIAssistant.enumAIType.PythonGraph)
        ItemDir2 = Project.SharedDir(clsAIAssistant.enumAIType.PythonGraph)
      Case enumSavedItems.Map
        Suffix1 = "py"
        ItemCat = "Maps"
        ItemDir = Project.PrivateDir(clsAIAssistant.enumAIType.PythonMap)
        ItemDir2 = Project.SharedDir(clsAIAssistant.enumAIType.PythonMap)
      Case enumSavedItems.Import
        Suffix1 = "py"
        ItemCat = "Imports"
        ItemDir = Project.PrivateDir(clsAIAssistant.enumAIType.Import)
        ItemDir2 = Project.SharedDir(clsAIAssistant.enumAIType.Import)
      Case enumSavedItems.Macro
        Suffix1 = "macro"
        ItemCat = "Macros"
        ' Macros have a single folder, WRDBPath, used as both private and shared. The shared
        ' listing below is therefore skipped for them, because it requires the two folders to
        ' differ.
        ItemDir2 = WRDBPath()
        ItemDir = WRDBPath()
      Case enumSavedItems.View
        ' Views live in the database rather than in files, so no suffix or folder is set and the
        ' listing reads them from the database instead.
        ItemCat = "View"
      Case Else
        Throw New InvalidEnumArgumentException
    End Select
    '
    Using uSelect As New Controls.frmSelect(True)
      ' An enum value interpolates as its name, so Edit on Report_SQL gives the title "Select
      ' Saved Reports To Edit".
      uSelect.Text = $"Select Saved {ItemCat} To {ItemAction}"
      Select Case ItemType
        Case enumSavedItems.View
          For Each ItemName As String In Await Project.DB.GetViewListAsync
            ' Only views whose names start with DataPrefix, compared case-insensitively, are
            ' listed. The prefix is cut off and the rest passed through Proper, and any comment
            ' found in the view's definition is appended after a colon, which costs one more
            ' database call per listed view.
            If ItemName.StartsWith(clsProject.DataPrefix, StringComparison.OrdinalIgnoreCase) Then
              Dim Comment As String = SQLGetComment(Await Project.DB.GetViewDefinitionAsync(ItemName))
              uSelect.lstItems.Items.Add($"{Proper(ItemName.Substring(clsProject.DataPrefix.Length))}{IIf(Comment <> "", $": {Comment}", "")}")  'Comment can be null
            End If
          Next
        Case Else 'List the saved reports
          ' IsPython selects the comment reader for each entry's description: PythonGetComment for
          ' the four Python-based types, SQLGetComment for the rest, macros included.
          Dim IsPython As Boolean = False
          Select Case ItemType  'These will use the python comment for their tooltip
            Case enumSavedItems.Import, enumSavedItems.Report_Py, enumSavedItems.Graph, enumSavedItems.Map
              IsPython = True
          End Select
          'Add personal scripts
          For Each ItemFile As String In My.Computer.FileSystem.GetFiles(TestNull(ItemDir, WRDBPath),
          FileIO.SearchOption.SearchTopLevelOnly, {
          $"{IIf(Suffix1 <> "", $"*.{Suffix1}", "")}",
          $"{IIf(Suffix2 <> "", $"*.{Suffix2}", $"*.{Suffix1}")}",
          $"{IIf(Suffix3 <> "", $"*.{Suffix3}", $"*.{Suffix1}")}"})
            ' Each personal file is listed by its base name. IIf evaluates both of its arguments,
            ' so both comment readers run on every file even though only one result is kept.
            Dim uName As String = Path.GetFileNameWithoutExtension(ItemFile)
            Dim Comment As Object = IIf(IsPython, PythonGetComment(ItemFile), SQLGetComment(ItemFile))
            ' Names written wholly in lower case are passed through Proper for display, while
            ' mixed-case names are shown as they are. The path rebuilt from this text still finds
            ' the file because Windows file names match without regard to case.
            If uName = uName.ToLower Then uName = Proper(uName)
            uSelect.lstItems.Items.Add($"{uName}{IIf(Comment <> "", $":  {Comment}", "")}")
          Next
          'Add shared scripts (shown with a '*' in front)
          If Project.IsLoggedIn AndAlso ItemDir2 <> ItemDir Then
            ' Shared items are listed only when Project.IsLoggedIn is true and the shared folder
            ' differs from the private one. The shared folder is created first because GetFiles
            ' throws on a missing directory.
            CreateDirectoryIfNotExists(ItemDir2)
            For Each ItemFile As String In My.Computer.FileSystem.GetFiles(TestNull(ItemDir2, WRDBPath),
                FileIO.SearchOption.SearchTopLevelOnly, {$"*.{Suffix1}", $"*.{Suffix2}", $"*.{Suffix3}"})
              ' The "* " prefix marks an entry as shared; after the dialog, that prefix is what
              ' sends the path lookup to ItemDir2 instead of ItemDir.
              Dim uName As String = "* " & Path.GetFileNameWithoutExtension(ItemFile)
              Dim Comment As Object = IIf(IsPython, PythonGetComment(ItemFile), SQLGetComment(ItemFile))
              If uName = uName.ToLower Then uName = Proper(uName)
              uSelect.lstItems.Items.Add($"{uName}{IIf(Comment <> "", $": {Comment}", "")}")  'Comment can be null
            Next
          End If
      End Select
      '
      'Set delete button visibility
      uSelect.btnSelectAll.Visible = (ItemAction = enumSavedAction.Delete)
      '
      uSelect.lstItems.Sorted = True
      ' Cancelling the list ends the request with nothing changed.
      If uSelect.ShowDialogEx(Me) = DialogResult.Cancel Then Return
      ' Edit needs exactly one pick. Delete may take several, or none, in which case its loop
      ' below does nothing.
      If ItemAction <> enumSavedAction.Delete AndAlso uSelect.lstItems.SelectedItems.Count <> 1 Then Return
      '
      Dim SelectedItem As String = uSelect.lstItems.Text.Split(":")(0)
      Dim SelectedPath As String = ""
      If SelectedItem.StartsWith("* ") Then
        SelectedPath = ItemDir2
      Else
        SelectedPath = ItemDir
      End If
      '
      'Edit the report selected by the user
      Select Case ItemAction
        Case enumSavedAction.Edit
          Select Case ItemType
            Case enumSavedItems.Select
              frmInfoMsg.ShowInfoMsg($"Edit Saved SQL Queries", $"If selecting from a single table, WRDB automatically replaces table names in your query with the currently active table unless you surround the table name with the 'pipe' character:\n\nSELECT * FROM |Reference_Table|\n\nNote that you can add prompts to your saved query strings so that when they are run you can specify desired input. Prompts must be surrounded by brackets, {{}}. For example, you can modify your SQL string to look like this:\n\nSELECT * FROM WorkTable WHERE Station_ID='{{Enter Station ID}}'\n\nWhen this saved query is run, you will be prompted to 'Enter Station ID:' and that response will be used in the query.\n\nYou can add or edit a comment in the first line of the SQL files so it will act like a description and appear as a tooltip on the menu and be added to the names when editing or deleting. A SQL comment looks like this:\n\n/* This is a sample description */\nSELECT * FROM Tablename, etc...{IIf(Project.IsLoggedIn, $"\n\nNote that queries like '*' were found in the shared folder and can only be edited by a Supervisor.", "")}")  'by default notepad assumes it is a text file
              ' Every file-based edit rebuilds its path the same way: folder chosen from the "* "
              ' prefix, prefix removed, and Suffix1 put on as the extension.
              StartProcess("Notepad.exe", IO.Path.Combine(SelectedPath, IO.Path.ChangeExtension(SelectedItem.Replace("* ", ""), Suffix1)))
            Case enumSavedItems.Import, enumSavedItems.Report_Py, enumSavedItems.Graph, enumSavedItems.Map 'Gets python version
              ' Python items are opened for editing only when PythonVersion returns a non-empty
              ' value; an empty result ends the request before the message or editor appears.
              Dim Python As String = Await PythonVersion()
              If Python = "" Then Return
              frmInfoMsg.ShowInfoMsg($"Edit Saved Python Scripts",
                      "Your reports can be written to automatically produce an output file (text, html, png, pdf, etc.). This is done using w=open('outfile.txt',mode='w') and print(df, file=w). " &
                      "All newly created files placed in the Python Reports folder are automatically displayed by WRDB using the programs associated with the file extensions (e.g., Acrobat Reader for PDF files).")
              StartProcess("Notepad.exe", $"""{IO.Path.Combine(SelectedPath, IO.Path.ChangeExtension(SelectedItem.Replace("* ", ""), Suffix1))}""")
            Case enumSavedItems.View
              frmInfoMsg.ShowInfoMsg($"Edit Saved Views", "This will extract the selected view from the database, place it in a temporary file, and display it in a text editor. Once you have finished editing the view definition, just close the editor and save the file to its original name. Then WRDB will overwrite the old view with the new one. Note that a SQL syntax error will prevent the view from being recreated, so only experienced users should edit views.")
              ' Editing a view goes through a temporary .sql file: the current definition is
              ' written out, edited, and run back against the database. The stored definition is
              ' itself executed to restore the view on failure, so it has to be a complete
              ' statement that recreates the view.
              Dim TempFile As String = CreateTempFile("View", ".sql")
              Dim sdef As String = Await Project.DB.GetViewDefinitionAsync($"{clsProject.DataPrefix}{SelectedItem}")
              My.Computer.FileSystem.WriteAllText(TempFile, sdef, False)
              ' Starts True only so the loop runs. Each pass sets it False on success or when the
              ' file was not saved, and keeps it True only when the user chooses to retry after an
              ' error.
              Dim EditComplete As Boolean = True
              Do
                ' The write time is taken before the editor opens on every pass, so each pass
                ' needs a fresh save to count as an edit.
                Dim OldWriteTime As Date = My.Computer.FileSystem.GetFileInfo(TempFile).LastWriteTime
                Dim EditProcess As New Process With {.StartInfo = New ProcessStartInfo("Notepad.exe", TempFile) With {.UseShellExecute = True}}
                ' WaitForExit holds this method until Notepad closes, so the file is read only
                ' after editing has ended.
                EditProcess.Start() : EditProcess.WaitForExit()
                '
                If My.Computer.FileSystem.GetFileInfo(TempFile).LastWriteTime <= OldWriteTime Then
                  ' An unchanged write time means the editor closed without saving; the loop ends
                  ' with the current view left in place, since nothing has been dropped on this
                  ' pass.
                  EditComplete = False
                  Exit Do
                End If
                '
                'Recreate the view
                Project.DB.DropView($"{clsProject.DataPrefix}{SelectedItem}")
                ' The view was dropped just above, so from here until the new script runs, no view
                ' of that name exists in the database.
                Dim ViewScript As String = My.Computer.FileSystem.ReadAllText(TempFile)
                Try
                  ' A result of -2 from ExecuteNonQueryAsync is turned into the stored
                  ' LastException, so that failure takes the same Catch path as a thrown error.
                  If Await Project.DB.ExecuteNonQueryAsync(ViewScript) = -2 Then Throw Project.DB.LastException
                  ' A successful run ends the loop with the edited view in place.
                  EditComplete = False
                Catch ex As Exception
                  Project.DB.ExecuteNonQuery(sdef) 'the original view is made again, so it is kept if the edit is abandoned
                  ' OK sets EditComplete True, and the loop reopens the temporary file, which
                  ' still holds the user's failed text, so it can be corrected. Cancel leaves the
                  ' restored original view.
                  EditComplete = WarningMsg($"An error occurred when trying to create the edited view; click OK to edit it again or Cancel to abort:\n\n{ex.Message}", "", Nothing, False, "WRDB Warning") = DialogResult.OK
                End Try
                '
              Loop While EditComplete
              '
            Case enumSavedItems.Report_SQL, enumSavedItems.Export 'By default notepad assumes these are text files
              ' SQL reports and exports share one help message and open the same way as saved
              ' queries.
              frmInfoMsg.ShowInfoMsg($"Edit Saved SQL Reports/Exports", $"WRDB automatically reports on data you have already selected.\n\nNote that you can add prompts to your saved report query strings so that when they are run you can specify desired input. Prompts must be surrounded by brackets, {{}}. For example, you can modify your SQL string to look like this:\n\nSELECT * FROM WorkTable WHERE Station_ID='{{Enter Station ID}}'\n\nWhen this saved query is run, you will be prompted to 'Enter Station ID:' and that response will be used in the query.")
              StartProcess("Notepad.exe", IO.Path.Combine(SelectedPath, IO.Path.ChangeExtension(SelectedItem.Replace("* ", ""), Suffix1)))
            Case enumSavedItems.Macro
              frmInfoMsg.ShowInfoMsg($"Edit Saved Macros", "Edit the macro commands using a text editor. It is probably easier to just delete and record the macro again.")
              StartProcess("Notepad.exe", IO.Path.Combine(SelectedPath, IO.Path.ChangeExtension(SelectedItem.Replace("* ", ""), Suffix1)))
            Case enumSavedItems.Report_RB
              frmInfoMsg.ShowInfoMsg("Edit Report Builder Reports", "To edit the selected Report Builder report, you must have Report Builder 2.0 installed on your computer (available from https://www.microsoft.com/en-us/download/details.aspx?id=24085) and have associated the .rdl extension with that program. " &
                                                     "Once the report is ready, you can execute it from within WRDB.\n\n" &
                                                     "When run from WRDB, reports created from any Working or Master table will be automatically revised to instead operate on your most recent set of selected data records.")
              ' The .rdl file itself is handed to StartProcess, so it opens in whatever program
              ' the message above asks the user to associate with that extension.
              StartProcess(IO.Path.Combine(SelectedPath, IO.Path.ChangeExtension(SelectedItem.Replace("* ", ""), Suffix1)), Nothing)
            Case Else
              Throw New ArgumentException
          End Select
        Case enumSavedAction.Delete
          For Each ListItem As Object In uSelect.lstItems.SelectedItems  'For-each needed to process all selected entries
            Dim SelectedViewName As String = ListItem
            ' Each picked entry is cut at its first colon, as with the single selection above; for
            ' views the result is the listed name without the prefix.
            SelectedViewName = SelectedViewName.Split(":")(0)
            If ItemType = enumSavedItems.View Then
              ' Views are dropped by DataPrefix plus the listed name, bracketed for the database,
              ' with no further question before the drop.
              Project.DB.DropView(Project.DB.AddBrackets($"{clsProject.DataPrefix}{SelectedViewName}"))
            Else
              ' Files are looked up in the shared or private folder by the "* " prefix, and the
              ' prefix is removed before the search pattern is built.
              Dim ItemPath As String = If(SelectedViewName.StartsWith("* "), ItemDir2, ItemDir)
              ' A Python item's pattern matches every file with its base name: deleting "Nitrate"
              ' removes Nitrate.py and also the Nitrate.txt, .out and .err written beside it. Other
              ' items (macros among the WRDB folder's own files) delete only their own file.
              For Each f In My.Computer.FileSystem.GetFiles(ItemPath,
                FileIO.SearchOption.SearchTopLevelOnly,
                {$"{SelectedViewName.Replace("* ", "")}.{IIf(Suffix1 = "py", "*", Suffix1)}"})
                DeleteFileIfExists(f)
              Next
            End If
          Next
        ' Any action other than Edit and Delete closes the list and returns without acting on the
        ' pick.
        Case Else  'Nothing more needed
      End Select
    End Using
  End Sub

#End Region

End Class
