' Builds the advanced query's SQL from a fixed set of per-field text boxes. Criteria ties each box
' to its column, its assistant kind and its assist button. BuildSQL walks that table to join the
' non-ALL boxes into one WHERE clause. btnAssist_Click finds its row by the clicked button, opens
' frmQueryAssist for that field and writes the returned criterion back into the box. Load restores
' the saved box values and turns blanks into ALL, and FormClosed saves them again for the next
' Load.
Imports WRDB.Controls
Imports WRDB.Data
Imports WRDB.Data.modCommon
Imports WRDB.Data.modSettings

''' <summary>The advanced query form's remaining members and events: the SQL built from its boxes, the assist buttons, load and close.</summary>
Partial Public Class frmQuery

    ''' <summary>Table the query is built for (the active browser's).</summary>
    Friend Property FullTableName As String
        Get
            Return MyFullTableName
        End Get
        Set(value As String)
            MyFullTableName = value
        End Set
    End Property

    ''' <summary>The form is a browser's filter: Execute only returns OK with the criteria.</summary>
    Friend Property IsBrowserFilter As Boolean

    ''' <summary>
    ''' Chains to the parameterless constructor, then keeps the progress reporter, which
    ''' btnAssist_Click passes on to every query assistant it opens.
    ''' </summary>
    Friend Sub New(prog As IProgress(Of clsProgress))
        Me.New()
        Me.Prog = prog
    End Sub

    ''' <summary>The boxes of the form with the field each one restricts.</summary>
    Private Function Criteria() As (Box As TextBox, Field As String, Assist As frmQueryAssist.enumAssist, Button As Button)()
        ' A new array is built on each call, and its order is the order of the AND terms in the
        ' WHERE clause. Every button in btnAssist_Click's Handles list must have a row here, or
        ' the First call there throws InvalidOperationException.
        Return {(txtStationID, "Station_ID", frmQueryAssist.enumAssist.StationID, btnStationID), (txtDateTime, "Date_Time", frmQueryAssist.enumAssist.DateTimeValue, btnDateTime),
                (txtPCode, "PCode", frmQueryAssist.enumAssist.PCode, btnPCode), (txtCCode, "CCode", frmQueryAssist.enumAssist.CCode, btnCCode),
                (txtResult, "Result", frmQueryAssist.enumAssist.RealValue, btnResult), (txtLEWPct, "LEW_Pct", frmQueryAssist.enumAssist.RealValue, btnLEWPct),
                (txtDepthM, "Depth_M", frmQueryAssist.enumAssist.RealValue, btnDepthM), (txtRCode, "RCode", frmQueryAssist.enumAssist.RCode, btnRCode),
                (txtQCode, "QCode", frmQueryAssist.enumAssist.QCode, btnQCode), (txtLCode, "LCode", frmQueryAssist.enumAssist.Validate, btnLCode),
                (txtSCode, "SCode", frmQueryAssist.enumAssist.Validate, btnSCode), (txtValidated, "Validated", frmQueryAssist.enumAssist.StringValue, btnValidated),
                (txtTrackID, "Track_ID", frmQueryAssist.enumAssist.RealValue, btnTrackID), (txtOwner, "Owner", frmQueryAssist.enumAssist.StringValue, btnOwner),
                (txtCreateUpdate, "Create_Update", frmQueryAssist.enumAssist.DateTimeValue, btnCreateUpdate), (txtAgency, "Agency", frmQueryAssist.enumAssist.Agency, btnAgency),
                (txtPQual, "PQual", frmQueryAssist.enumAssist.StringValue, btnPQual), (txtUnits, "Units", frmQueryAssist.enumAssist.Validate, btnUnits),
                (txtSampleID, "Sample_ID", frmQueryAssist.enumAssist.StringValue, btnSampleID), (txtSampleType, "Sample_Type", frmQueryAssist.enumAssist.Validate, btnSampleType),
                (txtTestType, "Test_Type", frmQueryAssist.enumAssist.Validate, btnTestType), (txtComment, "Comment", frmQueryAssist.enumAssist.StringValue, btnComment),
                (txtAttachType, "Blob_Type", frmQueryAssist.enumAssist.StringValue, btnAttachType)}
    End Function

    ''' <summary>The WHERE clause of the boxes that are not ALL (a bare date or number means equality), as the select query of the chosen option.</summary>
    Friend Function BuildSQL() As String
        Dim Where As New List(Of String)
        For Each c In Criteria()
            Dim s As String = c.Box.Text.Trim
            ' An empty box or ALL, in any letter case, puts no restriction on that field.
            If s = "" OrElse s.Equals("ALL", StringComparison.OrdinalIgnoreCase) Then Continue For
            ' A bare date such as "3/5/2021" becomes "= " plus the project database's date
            ' literal. Text that already starts with an operator fails IsDate and is used as
            ' typed.
            If c.Assist = frmQueryAssist.enumAssist.DateTimeValue AndAlso IsDate(s) Then
                s = "= " & ActiveProject.DB.SQLDateTime(CDate(s))
            ElseIf c.Assist = frmQueryAssist.enumAssist.RealValue AndAlso IsNumeric(s) Then
                ' Val reads the number, and the invariant culture always writes "." as the decimal
                ' point: "2.50" becomes "= 2.5".
                s = "= " & Val(s).ToString(Globalization.CultureInfo.InvariantCulture)
            ElseIf s.StartsWith("(IN (") Then
                ' more than 1000 listed values, in IN groups joined by OR (ParseString): each group names the field
                s = s.Substring(1, s.Length - 2).Replace(") OR IN (", $") OR Dta.{c.Field} IN (")
            End If
            ' Any criterion holding OR, including the assistant's "... OR Dta.X IS NULL", is
            ' bracketed so the AND between fields cannot split it.
            Where.Add(If(s.ToUpper.Contains(" OR "), $"(Dta.{c.Field} {s})", $"Dta.{c.Field} {s}"))
        Next
        ' With every box at ALL there is no WHERE, so all rows are selected.
        Dim sWhere As String = If(Where.Count = 0, "", " WHERE " & String.Join(" AND ", Where))
        ' A browser filter gets a plain select on its own table under the alias Dta, which every
        ' term above names.
        If IsBrowserFilter Then Return $"SELECT * FROM {MyFullTableName} Dta{sWhere}"
        ' Otherwise the chosen query option and the WHERE clause go to the main form, which builds
        ' the final select.
        Return MainForm.SelectBuildQuery(cboOption.SelectedIndex, sWhere)
    End Function

    Private Function fixLikeWildcards(ByVal s As String) As String
        'Convert from DOS-like wildcards to SQL wildcards
        s = s.Replace("..", "%")
        s = s.Replace("*", "%")
        s = s.Replace("@", "_")
        s = s.Replace("?", "_")
        Return s
    End Function

    Private Sub frmQuery_Load(sender As Object, e As EventArgs) Handles Me.Load
        GetWindowPos("WRDB6", Me, ApplicationSettings.SingleScreen)
        ' The table defaults to the active one only when the caller has set none.
        If String.IsNullOrEmpty(MyFullTableName) Then MyFullTableName = ActiveTableName()
        GetControlValues("WRDB6", Me)
        ' No saved option leaves the combo at -1, so the first option is taken.
        If cboOption.SelectedIndex = -1 Then cboOption.SelectedIndex = 0
        chkAutoClose.Checked = ApplicationSettings.QueryCloseOnExecute
        ' Enter runs Execute only while auto-close is checked.
        AcceptButton = If(chkAutoClose.Checked, btnExecute, Nothing)
        ' the boxes saved belong to another project: start again from ALL
        If Project.Name <> ApplicationSettings.GetKey(4, "") Then SelectAll()
        For Each c In Criteria()
            ' Boxes left blank show ALL, which BuildSQL skips just as it skips an empty box.
            If c.Box.Text.Trim = "" Then c.Box.Text = "ALL"
            ResizeTextbox(c.Box)
        Next
        AdjustControlImagesDpiScale(Me)
    End Sub

    Private Sub frmQuery_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' The close is cancelled whenever Cancellation.IsOKtoCancel returns False.
        e.Cancel = Not Cancellation.IsOKtoCancel
    End Sub

    Private Sub frmQuery_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' Saving the control values here is what GetControlValues restores at the next Load.
        SetControlValues("WRDB6", Me)
        SaveWindowPos("WRDB6", Me)
    End Sub

    Private Sub btnShowSQL_Click(sender As Object, e As EventArgs) Handles btnShowSQL.Click
        ' Shows exactly what BuildSQL returns for the current boxes, run through FormatSQL for
        ' display.
        MessageBox.Show(FormatSQL(BuildSQL(), True).ToFmt(), "SQL String", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub chkAutoClose_Click(sender As Object, e As EventArgs) Handles chkAutoClose.Click
        ' The setting and AcceptButton are kept in step, as in Load.
        ApplicationSettings.QueryCloseOnExecute = chkAutoClose.Checked
        AcceptButton = If(chkAutoClose.Checked, btnExecute, Nothing)
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Close()
    End Sub

    Private Sub btnHelp_Click(sender As Object, e As EventArgs) Handles btnHelp.Click
        ShowHelp(modHelp.enumHelpManuals.WRDB, modHelp.enumHelpTopics.SelectData)
    End Sub

    Private Sub ContextMenuStrip1_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles ContextMenuStrip1.ItemClicked
        Try
            ' One menu is shared by the text boxes, so SourceControl identifies the box that
            ' opened it.
            Dim currentTextBox As TextBox = CType(sender, ContextMenuStrip).SourceControl
            With currentTextBox
                If e.ClickedItem Is mnuCut Then
                    My.Computer.Clipboard.SetText(.SelectedText)
                    ' Cut copies the selection to the clipboard, then removes that same range from
                    ' the box.
                    .Text = .Text.Remove(.SelectionStart, .SelectionLength)
                ElseIf e.ClickedItem Is mnuCopy Then
                    My.Computer.Clipboard.SetText(.SelectedText)
                ElseIf e.ClickedItem Is mnuPaste Then
                    ' Paste goes through FixPasteString rather than inserting the clipboard text
                    ' directly.
                    FixPasteString(currentTextBox)
                ElseIf e.ClickedItem Is mnuDelete Then
                    .Text = .Text.Remove(.SelectionStart, .SelectionLength)
                ElseIf e.ClickedItem Is mnuSelectAll Then
                    .SelectAll()
                End If
            End With
        Catch ex As Exception
            ' Any exception here, such as one from the clipboard, is reported through frmError
            ' instead of leaving the menu event.
            frmError.ErrorMsg("", ex, Nothing)
        End Try
    End Sub

    ''' <summary>An assist button opens the query assistant for its field and puts the criterion built there into its box.</summary>
    Private Sub btnAssist_Click(sender As Object, e As EventArgs) Handles _
        btnStationID.Click, btnDateTime.Click, btnPCode.Click, btnCCode.Click, btnResult.Click, btnPQual.Click,
        btnAgency.Click, btnAttachType.Click, btnComment.Click, btnCreateUpdate.Click, btnDepthM.Click, btnLCode.Click,
        btnLEWPct.Click, btnOwner.Click, btnQCode.Click, btnRCode.Click, btnSCode.Click, btnSampleID.Click,
        btnSampleType.Click, btnTestType.Click, btnTrackID.Click, btnUnits.Click, btnValidated.Click

        ' The clicked button selects its row, so one handler serves every field.
        Dim c = Criteria().First(Function(x) x.Button Is sender)
        Using f As New frmQueryAssist(MyFullTableName, c.Field, c.Assist, Prog)
            ' Only OK with a non-empty criterion replaces the box, so Cancel keeps the previous
            ' text.
            If f.ShowDialog(Me) = DialogResult.OK AndAlso f.QueryString <> "" Then
                c.Box.Text = f.QueryString
                ' The box is resized after its text changes, as Load does for every box.
                ResizeTextbox(c.Box)
            End If
        End Using
    End Sub

End Class
