#Region "Imports Statements"
Imports System.IO
Imports WRDB.Data
Imports WRDB.Download
Imports WRDB.Controls

#End Region

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    Private Async Function SelectDisplay() As Task(Of Boolean)

        ' Return to the primary database view.
        For Each frmEach As KeyValuePair(Of String, Form) In WRDBForms
            If TypeOf frmEach.Value Is frmBrowser AndAlso CType(frmEach.Value, frmBrowser).TableType = clsProject.enumTableTypes.Selected Then
                With CType(frmEach.Value, frmBrowser)
                    .Activate()
                    Await .FillGridAsync()
                End With
                Return True
            End If
        Next frmEach

        ' No Primary Browser open? Open one.
        If ActiveBrowser Is Nothing Then
            ' Without an active browser there are no settings to copy into a new primary browser.
            Return False
        End If
        Call (New frmBrowser("", clsProject.enumTableTypes.Selected, Project, Me.prog, "") With {.MdiParent = Me, .ShowAllOwnerRecords = ActiveBrowser.ShowAllOwnerRecords}).ShowEx(Nothing)
        Return True

    End Function  ' SelectDisplay

    Friend Async Function SelectSavedAsync(SavedName As String, prog As IProgress(Of clsProgress)) As Task(Of Boolean)

        ' Get the selected SQL statement.
        Dim cs As New CancellationTokenSourceEx(Me.Cancellation)
        Try
            Dim strSQL As String = ""
            ' Handle both private and shared saved query directories.
            For intDir As Integer = 1 To 2
                ' Private folder is tried first, then shared, so a private query shadows a shared
                ' one of the same name. A null folder falls back to WRDBPath().
                Dim strFolder As Object = TestNull(Choose(intDir, Project.PrivateDir(clsAIAssistant.enumAIType.SavedQuery), Project.SharedDir(clsAIAssistant.enumAIType.SavedQuery)), WRDBPath())
                Dim strFile As String = $"{strFolder}\{SavedName}.sql"
                If My.Computer.FileSystem.FileExists(strFile) Then
                    Dim reader As New StreamReader(strFile, System.Text.Encoding.UTF8)
                    strSQL = reader.ReadToEnd()
                    reader.Close()
                    reader.Dispose()

                    ' See if we need to replace the table name.
                    Dim intTable As Integer
                    Dim p As New clsSQLParser(strSQL)
                    If p.NumUnions = 1 Then
                        If Not p.ParseSelect(0) OrElse p.Table = "" Then
                            WarningMsg("Unable to substitute current table name. This query is too complex to use as a Saved Query.", strSQL, Nothing, False, "WRDB Warning")
                            Return False
                        End If
                        ' A leading "|" marks an explicitly named table. The pipe is stripped and
                        ' the name bracketed instead of using the browser's table.
                        If CBool(p.Table.StartsWith("|")) Then
                            ' User has specified a specific field table.
                            strSQL = strSQL.Replace(p.Table, Project.DB.AddBrackets(p.Table.Replace("|", "")))
                        Else
                            ' User has not specified any table.  Replace with current browser's table.
                            strSQL = strSQL.Replace(p.Table, Project.DB.AddBrackets(ActiveBrowser.FullTableName))
                        End If
                    Else
                        ' Each UNION part is parsed and substituted separately. Any unparsable
                        ' part aborts the whole query.
                        For intTable = 0 To p.NumUnions - 1
                            If Not p.ParseSelect(intTable) OrElse p.Table = "" Then
                                WarningMsg("Unable to parse current table name. This query is too complex to use as a Saved Query.", strSQL, Nothing, False, "WRDB Warning")
                                Return False
                            End If
                            If CBool(p.Table.StartsWith("|")) Then
                                ' User has specified a specific field table.
                                strSQL = strSQL.Replace(p.Table, Project.DB.AddBrackets(p.Table.Replace("|", "")))
                            Else
                                ' User has not specified any table.  Replace with current browser's table.
                                strSQL = strSQL.Replace(p.Table, Project.DB.AddBrackets(ActiveBrowser.FullTableName))
                            End If
                        Next intTable
                    End If
                    p = Nothing

                    ' Prompt for any input.
                    Dim Prompt As String = GetSQLPrompt(strSQL)
                    Dim Results As String
                    ' Keep asking until no "{...}" prompt remains. Each answer replaces every
                    ' occurrence of that prompt, so a repeated prompt is asked only once.
                    Do While Prompt <> ""
                        ' VB strings have no escapes, so the literal "\n" is swapped for vbCrLf
                        ' here.
                        Results = InputBox(String.Format("This saved query is prompting you for input.\n\n{0}:", Prompt).Replace("\n", vbCrLf), "Saved Query Prompt")
                        If Results = "" Then
                            ' Pressing <Escape> or an empty string cancels the prompt.
                            Return False
                        End If
                        strSQL = strSQL.Replace("{" & Prompt & "}", Results)
                        Prompt = GetSQLPrompt(strSQL)
                    Loop

                    ' Run the saved query.
                    If Not Await SelectDataAsync(strSQL, clsApplicationSettings.enumSelectOption.SelectActiveCreate, False, prog, cs.Token) Then Return False
                    ' Stop after the first folder that has the file.
                    Exit For

                End If
            Next intDir
            ' Also reached when neither folder has the file, so True does not mean a query ran.
            prog.Report(Nothing)
            Return True
        Finally
            ' Disposes the token source on every exit, including the early Return False paths.
            cs?.Dispose()
        End Try

    End Function  ' SelectSavedAsync

    Private Async Sub tbSaved_SelectedIndexChanged(sender As Object, e As EventArgs) Handles tbSelectSaved.SelectedIndexChanged, tbRptSaved.SelectedIndexChanged, tbSavedRBRpt.SelectedIndexChanged

        ' Handle SelectSaved and ShowSavedReport toolbars when selected from the dropdown.
        With CType(sender, ToolStripComboBox)
            ' Entries starting with "-" are header lines, not selectable items.
            If .SelectedIndex = -1 Or .Text.StartsWith("-") Then
                ' Result of backspacing to a header line. Clear the current selection.
                .SelectedIndex = -1
                Exit Sub
            End If
            Select Case .Name
                Case tbSelectSaved.Name
                    ' Run a Saved Query.
                    If mnuSelect.Available Then Await SelectSavedAsync(.Text, prog)
                Case tbRptSaved.Name
                    ' Show the selected Saved Report.
                    If mnuRptSaved.Available Then Await ShowSavedReport(.Text)
                Case tbSavedRBRpt.Name
                    ' Show the selected canned report.
                    If mnuRptRB.Available Then Await ShowRBReport(.Text)
            End Select
            ' Clearing the selection lets the same item be picked again. The re-raised event exits
            ' at the -1 test above.
            .SelectedIndex = -1
        End With

    End Sub  ' tbSaved_SelectedIndexChanged


    Private Async Sub mnuRptAvail_Click(sender As Object, e As EventArgs) Handles mnuRptAvail.Click
        Dim frmRpt As frmReportAvail
        If Await ConfirmSelectionAsync() Then
            frmRpt = New frmReportAvail
            frmRpt.ShowDialogEx(Me)
            ' The dialog form is disposed once it closes.
            frmRpt.Dispose()
        End If
    End Sub  ' mnuRptAvail_Click

End Class  ' frmMain
