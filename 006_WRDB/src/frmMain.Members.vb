Imports WRDB.Controls
Imports WRDB.Data
Imports WRDB.Data.modCommon

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Tables are copied or compared between two projects only when both use the same WRDB schema
    ''' version; otherwise the user is told and False returned.
    ''' </summary>
    Friend Function IsSameSchema(Project1 As clsProject, Project2 As clsProject) As Boolean
        If Project1.SchemaVersion = Project2.SchemaVersion Then Return True
        WarningMsg($"Project {Project1.Name} uses schema {Project1.SchemaVersion.ToFmt} but project {Project2.Name} uses schema {Project2.SchemaVersion.ToFmt}; tables can only be transferred between projects having the same schema.", "", Nothing, False, "WRDB Warning")
        Return False
    End Function

    ''' <summary>
    ''' Before records are changed, deleted or exported: warns when the active browser shows the
    ''' records of all owners, not only the user's own.
    ''' </summary>
    Friend Sub ShowAllRecordsWarning()
        If ActiveBrowser Is Nothing OrElse Not ActiveBrowser.ShowAllOwnerRecords Then Exit Sub
        frmInfoMsg.ShowInfoMsg("Show All Records", "The browser is displaying the records of all owners, not just your own; the operation will apply to every displayed record.")
    End Sub

    ''' <summary>
    ''' Called when counting a table's records took ten seconds or more: offers to count records only
    ''' for queries from now on (the DisplayRecordCount option).
    ''' </summary>
    Friend Sub CheckRecordCountWarning(Project As clsProject)
        If ApplicationSettings.DisplayRecordCount <> clsApplicationSettings.enumDisplayRecordCount.Always Then Exit Sub
        If MessageBox.Show($"Counting the records of this table in Project {Project.Name} took a long time. Do you want WRDB to count records only for query results from now on? (You can change this in the Preferences' Application Options.)",
                           "Record Count", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            ApplicationSettings.DisplayRecordCount = clsApplicationSettings.enumDisplayRecordCount.Queries_Only
            ApplicationSettings.SaveSettings()
        End If
    End Sub

    ''' <summary>
    ''' Statistics of screened result rows (Result, IsExceedance, MinCrit, MaxCrit as filled by
    ''' SumCharDataCompiler): count of results having criteria, count of exceedances, lowest minimum
    ''' and highest maximum criterion, standard deviation and mean of the results. Rows whose Result
    ''' is the Double.MinValue sentinel (no applicable criteria) are left out.
    ''' </summary>
    Friend Sub CalcCritStats(Rows() As DataRow, ByRef N As Integer, ByRef NExceed As Integer, ByRef MinCrit As Double, ByRef MaxCrit As Double, ByRef StdDev As Double, ByRef Mean As Double)
        Dim Values As New List(Of Double)
        N = 0 : NExceed = 0 : MinCrit = 0 : MaxCrit = 0 : StdDev = 0 : Mean = 0
        Dim HasMin As Boolean = False, HasMax As Boolean = False
        For Each r As DataRow In Rows
            Dim Result As Double = TestNull(r("Result"), Double.MinValue)
            If Result = Double.MinValue Then Continue For
            Values.Add(Result)
            If TestNull(r("IsExceedance"), 0) = 1 Then NExceed += 1
            If Not IsDBNull(r("MinCrit")) Then MinCrit = If(HasMin, Math.Min(MinCrit, CDbl(r("MinCrit"))), CDbl(r("MinCrit"))) : HasMin = True
            If Not IsDBNull(r("MaxCrit")) Then MaxCrit = If(HasMax, Math.Max(MaxCrit, CDbl(r("MaxCrit"))), CDbl(r("MaxCrit"))) : HasMax = True
        Next
        N = Values.Count
        If N = 0 Then Exit Sub
        Mean = Values.Average
        Dim m As Double = Mean
        If N > 1 Then StdDev = Math.Sqrt(Values.Sum(Function(v) (v - m) ^ 2) / (N - 1))
    End Sub

    ''' <summary>
    ''' Asks the name of a new saved item and returns its file in the user's folder for that kind of
    ''' item (e.g. Saved Python Graphs\Name.py); "" when cancelled or an existing file is not to be
    ''' replaced.
    ''' </summary>
    Friend Function SavedItemActionPrompt(AIType As clsAIAssistant.enumAIType, Prompt As String, dlgTitle As String, Suffix As String) As String
        Dim ItemName As String = InputBox(Prompt, dlgTitle).Trim
        If ItemName = "" Then Return ""
        Dim ItemFile As String = IO.Path.Combine(Project.PrivateDir(AIType), IO.Path.ChangeExtension(ItemName, Suffix))
        If IO.File.Exists(ItemFile) AndAlso MessageBox.Show($"{ItemFile} already exists; do you want to replace it?", dlgTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.Yes Then Return ""
        Return ItemFile
    End Function

    ''' <summary>Asks the WRDB schema version of a project whose tables are about to be created; Unknown when cancelled.</summary>
    Friend Function SelectSchemaVersion() As clsProject.enumSchemaVersion
        Select Case frmSelectOption.SelectOption(Me, "Select Schema Version", "Select the WRDB schema version for the tables of this Project.", "",
                                                 clsProject.enumSchemaVersion.WRDB_8.ToFmt, clsProject.enumSchemaVersion.WRDB_6_Extended.ToFmt, clsProject.enumSchemaVersion.WRDB_6.ToFmt, clsProject.enumSchemaVersion.WRDB_5.ToFmt)
            Case frmSelectOption.enumResult.Button1 : Return clsProject.enumSchemaVersion.WRDB_8
            Case frmSelectOption.enumResult.Button2 : Return clsProject.enumSchemaVersion.WRDB_6_Extended
            Case frmSelectOption.enumResult.Button3 : Return clsProject.enumSchemaVersion.WRDB_6
            Case frmSelectOption.enumResult.Button4 : Return clsProject.enumSchemaVersion.WRDB_5
            Case Else : Return clsProject.enumSchemaVersion.Unknown
        End Select
    End Function

End Class
