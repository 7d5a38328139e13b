' Handles the main form's Select menu and toolbar, and the checks run before a command acts on the
' current selection. mnuSelect_Click routes each click by the sender's Name to one of three
' places: a query form, SelectAll, SelectDataAsync or SelectDisplay, or a saved-item action.
' ConfirmSelectionAsync reads the stored prior SQL, selected count and run time from
' ApplicationSettings. It then checks that the active table has records and a non-empty selection,
' and either reports counts on the status bar or asks the user to continue, bypass, or reselect.
' ReselectDataAsync reruns the stored prior SQL after filling its data-field placeholders, and
' ClearPriorQueryAsync drops the view and table named by clsProject.SelectedView. Once
' ConfirmSelectionBypass is set here, later calls skip the confirmation prompt.
Imports WRDB.Data
Imports WRDB.Data.modSettings.enumKey
Imports WRDB.Download
Imports WRDB.Controls


Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Code "

    ''' <summary>
    ''' The view is dropped first, and because AndAlso short-circuits, the same-named table is only
    ''' dropped if that returned True; the result is True only when both drops succeed.
    ''' </summary>
    Private Async Function ClearPriorQueryAsync(prog As IProgress(Of clsProgress), ct As Threading.CancellationToken) As Task(Of Boolean)
        Return Await Project.DB.DropViewAsync(clsProject.SelectedView) AndAlso Await Project.DB.DropTableAsync(clsProject.SelectedView)
    End Function

    ''' <summary>
    ''' Returns True when the caller may go on with the current selection and False when the command
    ''' should stop. A non-empty IsSelectionCurrent result first shows frmConfirmSelection; unless
    ''' that dialog returns False, the record-count checks run next. The final prompt is skipped
    ''' under expert mode, after that dialog, or once the session bypass is set.
    ''' </summary>
    Friend Async Function ConfirmSelectionAsync() As Task(Of Boolean)
        Dim SelInfo As String
        Dim bypass As Boolean
        Dim sql As String
        Dim SQLShort As String
        Dim results As DialogResult

        With Project

            bypass = False
            ' The fallback text keeps sql non-empty when no prior query was stored, so the prompt
            ' below still has something to show.
            sql = FormatSQL(ApplicationSettings.GetKey(PriorSelectSQL, "No Prior SQL String!"), True).ToFmt
            SelInfo = IsSelectionCurrent("")
            If SelInfo <> "" Then

                Dim frm As New frmConfirmSelection

                'Assume that when confirming a selection, a record or group of records is being selected from an SQL query.
                If Not Project.DB.GetViewList.Contains(clsProject.SelectedData) Then frm.btnSelectPrev.Enabled = False
                frm.StartPosition = FormStartPosition.CenterParent
                frm.lblInfo.Text = SelInfo

                Dim fieldsName As String = ApplicationSettings.GetKey(Data_Fields_Name, "")
                ' Builds a one-line summary: literal \n markers become spaces and double spaces
                ' are halved in a single pass, so longer runs of spaces can remain.
                SQLShort = sql.Replace("\n", " ").Replace("  ", " ")
                ' An empty setting is skipped because String.Replace throws on an empty search
                ' string.
                If Not String.IsNullOrEmpty(fieldsName) Then SQLShort = SQLShort.Replace(fieldsName, ActiveTableName)
                Dim DataPos As Integer = SQLShort.IndexOf("Dta.")
                Dim FromPos As Integer = SQLShort.IndexOf(" FROM")
                ' Collapses the column list: in "SELECT Dta.A, Dta.B FROM T" the text from the
                ' first "Dta." up to " FROM" becomes "[Fields]", giving "SELECT [Fields] FROM T";
                ' nothing changes if either marker is missing.
                If DataPos <> -1 AndAlso FromPos <> -1 Then
                    SQLShort = SQLShort.Substring(0, DataPos) & "[Fields]" & SQLShort.Substring(FromPos)
                End If
                ' The result is kept before Dispose, so the form is released before the Select
                ' Case runs.
                results = frm.ShowDialogEx(Me)
                frm.Dispose()

                ' OK reselects everything and then goes on to the count checks; Retry only swaps
                ' the shortened SQL into sql; Yes opens the advanced query through the menu item
                ' and stops; Cancel stops.
                Select Case results

                    Case DialogResult.OK

                        Await SelectAll(True)

                    Case DialogResult.Retry

                        sql = SQLShort

                    Case DialogResult.Yes

                        Call mnuSelectAdv.PerformClick()
                        Return False

                    Case DialogResult.Cancel

                        Return False

                End Select

                frm = Nothing

                ' Reaching here counts as already confirmed, so the later prompt is skipped and
                ' only the status line is written.
                bypass = True

            End If

            ' A zero total stops the command; a total of -1 is handled below by leaving the total
            ' out of the messages.
            Dim expected = Await Project.GetTrackingRecordCountAsync(ActiveTableName)
            If expected = 0 Then

                WarningMsg($"No records exist in the table ({ActiveTableName}), so the command has been cancelled.", "", Nothing, False, "WRDB Warning")
                Return False

            End If
            ' The count is stored as text; a value of -1 leaves the selected figure out of every
            ' message.
            Dim actual = CInt(ApplicationSettings.GetKey(ActiveTableSelectCount, "0"))
            If actual = 0 Then

                WarningMsg($"No records were selected from the table ({ActiveTableName}), so the command has been cancelled.", "", Nothing, False, "WRDB Warning")
                Return False

            End If
            Dim selDateTime As Date = MyCDate(ApplicationSettings.GetKey(PriorSelectDateTime, "1/1/1900"))
            ' For 250 selected of 1000 this gives 25; it is only shown when expected is not -1.
            Dim pct As Double = actual * 100.0 / expected

            'Prompts user to confirm selection. If already confirmed, don't return a message.
            If ApplicationSettings.ExpertMode Or bypass Or ConfirmSelectionBypass Then

                ' With actual 250 and expected 1000 the status reads "250 of 1,000 records
                ' selected (25%)".
                If actual <> -1 Then

                    If expected = -1 Then
                        WriteStatus($"{actual:N0} records selected", 5)
                    Else
                        WriteStatus($"{actual:N0} of {expected:N0} records selected ({actual * 100.0 / (expected):0}%)", 5)
                    End If

                End If
                Return True

            End If

            ' The SQL is cut to 1000 characters plus an ellipsis so the prompt
            ' stays readable.
            If sql.Length > 1000 Then sql = sql.Substring(0, 1000) & "..."

            ' Four message forms: the total is left out when expected is -1 or the SQL contains "
            ' UNION ", and the selected count is left out when actual is -1.
            Dim msg As String
            If expected = -1 Or sql.ToUpper.Contains(" UNION ") Then
                'No additional criteria applied or the selected SQL is a UNION query usually associated with 
                'data and map displays, so simply show the date and time the query was run.

                If actual = -1 Then

                    msg = $"Date-time when Query Run: {selDateTime.ToString(MyDateTimeFormat)}\nSQL Selection Statement:\n{sql}"

                Else

                    msg = $"Date-time when Query Run: {selDateTime.ToString(MyDateTimeFormat)}\nRecords Selected: {actual:N0}\nSQL Selection Statement:\n{sql}"

                End If

            Else

                If actual = -1 Then

                    msg = $"Date-time when Query Run: {selDateTime.ToString(MyDateTimeFormat)}\nTotal Records: {expected:N0}\nSQL Selection Statement:\n{sql}"

                Else

                    msg = $"Date-time when Query Run: {selDateTime.ToString(MyDateTimeFormat)}\nRecords Selected: {actual:N0} of {expected:N0} ({pct:N0}%)\nSQL Selection Statement:\n\n{sql}"

                End If

            End If

            ' Button1 to Button3 match the three option strings in order; any result other than
            ' these and Cancel still returns True.
            Select Case frmSelectOption.SelectOption(Me, "Confirm Selection", msg.ToFmt, "", New String() _
                {"Continue operation using these query results.",
                "Continue but bypass this prompt for remainer of session.",
                "Reselect data using Advanced Query form and then continue."})

                Case frmSelectOption.enumResult.Button1

                    Return True

                Case frmSelectOption.enumResult.Button2

                    'Don't show data options again during this session.
                    ConfirmSelectionBypass = True
                    Return True
                Case frmSelectOption.enumResult.Button3

                    'Call the advanced query form.

                    Dim frm As New frmQuery(prog)
                    ' The query form is shown modally with its Close button relabelled Cancel, so
                    ' the command proceeds only if it closes with another result.
                    frm.FullTableName = Project.FullTableName(ActiveTableName)
                    frm.btnClose.Text = "Cancel"
                    If frm.ShowDialogEx(Me) <> DialogResult.Cancel Then

                        frm.Close()
                        frm.Dispose()

                        Return True

                    End If

                    frm.Dispose()
                    Return False

                Case frmSelectOption.enumResult.Cancel
                    Return False

                Case Else
                    Return True

            End Select

        End With

    End Function
#End Region
#Region " Events "

    ''' <summary>
    ''' One handler serves all selection items; each Case lists both the menu and toolbar Names of a
    ''' command. mnuSelectAI has no toolbar twin, while tbSelectAI shares the AI query form with
    ''' mnuSelectAIQuery.
    ''' </summary>
    Private Async Sub mnuSelect_Click(sender As Object, e As EventArgs) Handles tbSelectAll.Click, tbSelectSQL.Click, tbSelectRng.Click, tbSelectAllTbl.Click, tbSelectDisplay.Click, tbSelectAI.Click, tbSelectAdv.Click, mnuSelectSQL.Click, mnuSelectRng.Click, mnuSelectDisplay.Click, mnuSelectCreate.Click, mnuSelectAllTbl.Click, mnuSelectAll.Click, mnuSelectEdit.Click, mnuSelectDelete.Click, mnuSelectAI.Click, mnuSelectAdv.Click, mnuSelectAIQuery.Click

        Try

            ' The token source is built from the form's Cancellation and disposed when the chosen
            ' command returns; only the all-table selection is given its token.
            Using CancelSource As New CancellationTokenSourceEx(Cancellation)

                Select Case CType(sender, ToolStripItem).Name

                    Case mnuSelectAdv.Name, tbSelectAdv.Name

                        ' The query forms get the full name of the active table and prog, are
                        ' opened with ShowEx and are not awaited.
                        Call (New frmQuery(prog) With {.FullTableName = Project.FullTableName(ActiveTableName)}).ShowEx(Me)

                    Case mnuSelectAll.Name, tbSelectAll.Name

                        Await SelectAll(False)

                    Case mnuSelectAllTbl.Name, tbSelectAllTbl.Name

                        ' Selects every record of the active table by building the SelectAllCreate
                        ' query and running it with the token.
                        Await SelectDataAsync(SelectBuildQuery(clsApplicationSettings.enumSelectOption.SelectAllCreate, ""), clsApplicationSettings.enumSelectOption.SelectAllCreate, False, prog, CancelSource.Token)

                    Case mnuSelectDisplay.Name, tbSelectDisplay.Name

                        Await SelectDisplay()

                    Case mnuSelectRng.Name, tbSelectRng.Name

                        Call (New frmRanges(prog) With {.FullTableName = Project.FullTableName(ActiveTableName)}).ShowEx(Me)

                    Case mnuSelectSQL.Name, tbSelectSQL.Name

                        Call (New frmSQLQuery(prog) With {.FullTableName = Project.FullTableName(ActiveTableName)}).ShowEx(Me)

                    Case mnuSelectAIQuery.Name, tbSelectAI.Name

                        Call (New frmAIQuery(prog) With {.FullTableName = Project.FullTableName(ActiveTableName)}).ShowEx(Me)

                    Case mnuSelectAI.Name

                        SavedItemAction(enumSavedAction.AI, enumSavedItems.Select)

                    Case mnuSelectCreate.Name

                        SavedItemAction(enumSavedAction.Create, enumSavedItems.Select)

                    Case mnuSelectDelete.Name

                        SavedItemAction(enumSavedAction.Delete, enumSavedItems.Select)

                    Case mnuSelectEdit.Name

                        SavedItemAction(enumSavedAction.Edit, enumSavedItems.Select)

                End Select

            End Using

        Catch ex As Exception

            ' Each Await sits inside the Try, so exceptions from the awaited selections are caught
            ' here instead of escaping the Async Sub.
            frmError.ErrorMsg("", ex, Nothing)

        End Try

    End Sub

    ''' <summary>
    ''' Reruns the stored prior SQL and returns SelectDataAsync's result, or False when no SQL was
    ''' stored.
    ''' </summary>
    Friend Async Function ReselectDataAsync() As Task(Of Boolean)
        Using cts As New CancellationTokenSourceEx(Cancellation)
            Dim sql As String = FormatSQL(ApplicationSettings.GetKey(PriorSelectSQL, ""), True)

            'IMPORTANT: Get the prior sql string and run it.
            If sql = "" Then

                Return False

            Else

                ' Placeholders are filled from Project.DataFields: "<Data_Fields>" with the empty
                ' key, then "<Data_Fields_1>" to "<Data_Fields_9>" with keys "1" to "9"; the plain
                ' tag cannot match the numbered ones because of its closing bracket, so the order
                ' does not matter.
                sql = sql.Replace("<Data_Fields>", Project.DataFields("")).ToFmt

                For i As Integer = 1 To 9

                    sql = sql.Replace($"<Data_Fields_{i}>", Project.DataFields(CStr(i))).ToFmt

                Next
                ' The query runs as SelectActiveCreate with the local token, which stays valid
                ' until the Using block ends after the await.
                Return Await SelectDataAsync(sql, clsApplicationSettings.enumSelectOption.SelectActiveCreate, True, prog, cts.Token)

            End If

        End Using

    End Function

#End Region

End Class
