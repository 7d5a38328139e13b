' Lets the user describe a query in words, has the AI assistant write the SQL, and then runs it.
' Load builds the assistant from FullTableName and the output path, and fills the history list.
' Generate saves the instructions to history, waits for the response, pulls the code out of it,
' shows it, writes it to OutputFile and reports whether it passes ValidateSelectQuery. Each edit
' of txtSQL checks the query again and turns Execute on or off. Execute sends the query, made into
' one line, to MainForm.SelectDataAsync together with the chosen option index.
Imports WRDB.Data
Imports WRDB.Controls
Imports WRDB.Controls.frmError

''' <summary>
''' AI SQL query (Select › AI SQL Query): the AI provider writes a SELECT on the active browser's
''' table from the instructions given; the query is then executed as in frmSQLQuery.
''' </summary>
Public Class frmAIQuery

    Public Sub New(ByVal progress As IProgress(Of clsProgress))
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        Prog = progress
    End Sub

    ''' <summary>
    ''' Created in Load, so the handlers depend on Load having run; TextChanged checks for Nothing
    ''' because the text can change before then.
    ''' </summary>
    Private aiAssistant As clsAIAssistant = Nothing
    ''' <summary>
    ''' Kept for the life of the form; each Execute click wraps it in a new
    ''' CancellationTokenSourceEx.
    ''' </summary>
    Private Cancellation As clsCancellation = New clsCancellation
    Private OutputFile As String = ""
    Private Prog As IProgress(Of clsProgress) = Nothing

    ''' <summary>The browser's table as the database names it; the AI is told to query it.</summary>
    Friend Property FullTableName As String = ""

    Private Sub frmAIQuery_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        GetWindowPos("WRDB6", Me, ApplicationSettings.SingleScreen)
        OutputFile = IO.Path.Combine(Project.PrivateDir(clsAIAssistant.enumAIType.AIQuery), "AIQuery.sql")
        ' FullTableName must be set before the form is shown, because it is read here only once.
        aiAssistant = New clsAIAssistant(clsAIAssistant.enumAIType.AIQuery, Project, FullTableName, OutputFile)
        aiAssistant.GetHistory(cboHistory)
        lblNote.Text = $"Will query data in selected browser table: {FullTableName}."
        If cboHistory.Items.Count = 0 Then txtInstructions.Text = "Select all records with a Station ID of B1 and PCode of TEMP."
        cboOption.SelectedIndex = 0
        ' Execute stays off until txtSQL holds text that ValidateSelectQuery accepts;
        ' txtSQL_TextChanged switches it back on.
        btnExecute.Enabled = False
    End Sub

    Private Sub frmAIQuery_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        SaveWindowPos("WRDB6", Me)
    End Sub

    Private Sub cboHistory_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboHistory.SelectionChangeCommitted
        ' History entries store line breaks and tabs as the two-character escapes \n and \t, which
        ' are turned back into real characters here.
        txtInstructions.Text = cboHistory.Text.Replace("\n", Environment.NewLine).Replace("\t", vbTab)
        cboHistory.SelectedIndex = -1
    End Sub

    Private Async Sub btnGenerate_Click(sender As Object, e As EventArgs) Handles btnGenerate.Click
        'Handles['btnGenerate.click] Ask the AI provider for the query
        If txtInstructions.Text.Trim = "" Then Exit Sub
        Try
            btnGenerate.Enabled = False
            UseWaitCursor = True
            lblStatus.Text = $"Generating using {ApplicationSettings.AIProvider}..."
            ' History is updated before the request, so the instructions are kept even if the
            ' request fails.
            aiAssistant.AddHistory(txtInstructions.Text)
            aiAssistant.GetHistory(cboHistory)
            Dim response As String = Await aiAssistant.GenerateAsync(txtInstructions.Text)
            ' Exit Sub still runs Finally, so the cursor and the button are restored.
            If response = "" Then
                lblStatus.Text = "The AI did not return a response."
                Exit Sub
            End If
            Dim codeName As String = ""
            Dim sql As String = aiAssistant.ExtractCodeFromResponse(response, codeName).Trim
            ' CRLF is first turned into LF and then every LF into CRLF, so "a\nb\r\nc" becomes
            ' "a\r\nb\r\nc" for the TextBox; setting the text also re-checks btnExecute.
            txtSQL.Text = sql.Replace(vbCrLf, vbLf).Replace(vbLf, vbCrLf)
            ' The file is written even when the query fails validation.
            IO.File.WriteAllText(OutputFile, sql)
            If aiAssistant.ValidateSelectQuery(sql) Then
                lblStatus.Text = "Query generated; check it and click Execute."
            Else
                lblStatus.Text = "The response is not a valid SELECT statement."
            End If
        Catch ex As Exception
            ErrorMsg(, ex)
        Finally
            UseWaitCursor = False
            btnGenerate.Enabled = True
        End Try
    End Sub

    Private Sub txtSQL_TextChanged(sender As Object, e As EventArgs) Handles txtSQL.TextChanged
        btnExecute.Enabled = aiAssistant IsNot Nothing AndAlso aiAssistant.ValidateSelectQuery(txtSQL.Text)
    End Sub

    Private Async Sub btnExecute_Click(sender As Object, e As EventArgs) Handles btnExecute.Click
        'Handles['btnExecute.click] Execute query and close form
        Try
            Using CanTok As New CancellationTokenSourceEx(Cancellation)
                btnExecute.Enabled = False
                ' Line breaks become spaces, so the query goes out as one line; when the call
                ' returns False the form stays open and Finally turns Execute back on.
                If Not Await MainForm.SelectDataAsync(txtSQL.Text.Replace(vbCrLf, " "), cboOption.SelectedIndex, False, Prog, CanTok.Token) Then Exit Sub
                lblStatus.Text = "Query executed."
                ' Otherwise the form stays open for more queries.
                If ApplicationSettings.QueryCloseOnExecute Then Me.Close()
            End Using
        Catch ex As Exception
            ErrorMsg(, ex)
        Finally
            btnExecute.Enabled = True
        End Try
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

End Class
