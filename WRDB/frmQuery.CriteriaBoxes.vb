' Turns what users type into the query form's criteria boxes into SQL criterion fragments and
' sends the finished query on to the main form. The Validated handlers rewrite each box by kind:
' blank or ALL becomes ALL, string boxes become = '…', LIKE '…' or IN (…) lists, and logical boxes
' become = True or = False. Enter, MouseUp and Leave share the LastFocused field so that the first
' mouse click into a box selects all of its text. The execute, GIS and save buttons all build
' their query with BuildSQL and hand it to MainForm.
Imports WRDB.Controls
Imports WRDB.Data
Imports WRDB.Data.modCommon
Imports WRDB.Data.modSettings

Partial Public Class frmQuery
    Inherits System.Windows.Forms.Form

    ' ----------------------------------------------------------------------------
    Private Sub frmQuery_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' Passes the same key string that btnExecute_Click later gives SetControlValues, together
        ' with the single-screen setting.
        GetWindowPos("WRDB6", Me, ApplicationSettings.SingleScreen)
    End Sub

    ' ----------------------------------------------------------------------------
    Private Sub ParseString(ByRef txt As TextBox)
        Dim X As Integer
        Dim Splitter As Integer
        Dim StrArray() As String
        Dim Criterion As String = ""

        ' Runs before any test below, so the % and _ check further down sees the text after
        ' fixLikeWildcards has rewritten it.
        txt.Text = fixLikeWildcards(txt.Text)

        ' Blank input and any casing of ALL become the literal ALL. Text that already starts with
        ' =, IN (, (IN ( or LIKE, or contains IS NULL, is left exactly as typed.
        If (txt.Text.Trim() = "" Or txt.Text.ToUpper.Trim = "ALL") Then
            txt.Text = "ALL"
        ElseIf txt.Text.StartsWith("=") _
        Or txt.Text.StartsWith("IN (") _
        Or txt.Text.StartsWith("(IN (") _
        Or txt.Text.StartsWith("LIKE ") _
        Or txt.Text.ToUpper.Contains("IS NULL") Then

            ' if its an expression don't parse it
        Else
            ' Uppercases the whole text before splitting, so every generated value is uppercase;
            ' single quotes are doubled below. For example, abc, d'e becomes IN ('ABC', 'D''E').
            StrArray = txt.Text.ToUpper.Split(",")

            If StrArray.Length = 1 Then
                ' The wildcard test looks at the unsplit text, so o'ne% becomes LIKE 'O''NE%'. A
                ' lone value is not trimmed, unlike the list items.
                If txt.Text.Contains("%") Or txt.Text.Contains("_") Then
                    txt.Text = "LIKE '" & StrArray(0).Replace("'", "''") & "'"
                Else
                    txt.Text = "= '" & StrArray(0).Replace("'", "''") & "'"
                End If
            Else
                ' Long lists are cut into IN groups of at most 1000 values each, which are joined
                ' with OR.
                Splitter = 1000
                ' The outer parentheses are added only when there are more than 1000 values, so
                ' exactly 1000 values still make one plain IN (…).
                If StrArray.Length > Splitter Then Criterion = "("
                Criterion &= "IN ("

                For X = 0 To StrArray.Length - 1
                    ' X - 1 > 0 keeps the break from firing at X = 0. With 2500 values, breaks
                    ' fall at X = 1000 and 2000, giving (IN (…) OR IN (…) OR IN (…)).
                    If (X - 1 > 0 AndAlso X Mod Splitter = 0) Then
                        Criterion &= ") OR IN ("
                    End If
                    ' No comma is written right after an opening parenthesis, so each group starts
                    ' with its first quoted value.
                    Criterion &= IIf(Criterion.EndsWith("("), "'", ", '") & StrArray(X).Trim.Replace("'", "''") & "'"
                Next X

                Criterion &= ")"
                If StrArray.Length > Splitter Then Criterion &= ")"
                ' The box gets the list once: under Mono a text box lays its whole text out again on
                ' each change, which took minutes for a few hundred values.
                txt.Text = Criterion
            End If

        End If
    End Sub

    ' ----------------------------------------------------------------------------
    Private Sub ResizeTextbox(ByVal txt As TextBox)
        ' Graphics from CreateGraphics are released at the end of the method.
        Dim g = txt.CreateGraphics
        ' Text wider than the box switches it to wrapped multiline with a vertical scroll bar.
        If g.MeasureString(txt.Text, txt.Font).Width > txt.Width Then
            txt.WordWrap = True
            txt.Multiline = True
            txt.ScrollBars = ScrollBars.Vertical
            ' The height is the wrapped height of at most the first 1000 characters at the box
            ' width, plus 10%, capped at 100 pixels. Measuring only part of the text keeps the
            ' cost down for very long IN lists.
            txt.Height = Math.Min(100, g.MeasureString(txt.Text.Substring(0, Math.Min(txt.Text.Length, 1000)), txt.Font, txt.Width, New StringFormat(CType(0, StringFormatFlags))).Height * 1.1)
        Else
            txt.WordWrap = False
            txt.Multiline = False
            txt.ScrollBars = ScrollBars.None
            ' Returns the box to a fixed single-line height once its text fits again.
            txt.Height = 24
        End If
        g.Dispose()
    End Sub

    ' ----------------------------------------------------------------------------
    Private Sub SelectAll() Handles btnSelectAll.Click
        Dim txt As TextBox
        ' Choose is 1-based, so the loop bound must match the 23 boxes listed. Adding a box means
        ' changing both the bound and the list.
        For X As Integer = 1 To 23
            txt = Choose(X, txtStationID, txtDateTime, txtPCode, txtCCode, txtResult, txtLEWPct, txtDepthM, txtRCode, txtQCode, txtLCode, txtSCode, txtValidated, txtTrackID, txtOwner, txtCreateUpdate, txtAgency, txtPQual, txtUnits, txtSampleID, txtSampleType, txtTestType, txtComment, txtAttachType)

            txt.Text = "ALL"
            ResizeTextbox(txt)
        Next

        ' Also returns the select option to its first entry.
        cboOption.SelectedIndex = 0
    End Sub

    ' ----------------------------------------------------------------------------
    Private Sub txtDate_Validated(sender As Object, e As EventArgs) Handles txtDateTime.Validated, txtCreateUpdate.Validated
        Dim txt As TextBox
        txt = CType(sender, TextBox)
        ' Valid dates, and non-date text that is neither blank nor ALL, are left exactly as typed.
        If Not IsDate(txt.Text) Then
            If txt.Text.Trim = "" Or txt.Text.Trim.ToUpper = "ALL" Then
                txt.Text = "ALL"
            End If
        End If

        ' Clears only the local reference; the text box itself is unaffected.
        txt = Nothing
    End Sub

    ' ----------------------------------------------------------------------------
    Private Sub txtLogical_Validated(sender As Object, e As EventArgs) Handles txtValidated.Validated
        Dim txt As TextBox
        txt = CType(sender, TextBox)

        ' Blank is tested first, so an empty box becomes ALL rather than falling through to the
        ' Val checks.
        If txt.Text.Trim = "" Or txt.Text.Trim.ToUpper = "ALL" Then
            txt.Text = "ALL"
        ElseIf txt.Text.Replace("=", "").Trim.ToUpper.StartsWith("T") Or Val(txt.Text) = 1 Then
            txt.Text = "= True"
        ElseIf txt.Text.Replace("=", "").Trim.ToUpper.StartsWith("F") Or Val(txt.Text) = 0 Then
            txt.Text = "= False"
        End If

        txt = Nothing
    End Sub

    ' ----------------------------------------------------------------------------
    Private Sub txtNumber_Validated(sender As Object, e As EventArgs) Handles txtResult.Validated, txtLEWPct.Validated, txtDepthM.Validated, txtTrackID.Validated
        Dim txt As TextBox
        txt = CType(sender, TextBox)
        ' The result depends on the current culture, which fits the decimal separator substitution
        ' in txt_KeyPress.
        If Not IsNumeric(txt.Text) Then
            If (txt.Text.Trim() = "" Or txt.Text.Trim.ToUpper = "ALL") Then
                txt.Text = "ALL"
            End If
        End If

        txt = Nothing
    End Sub

    ' ----------------------------------------------------------------------------
    Private Sub txtString_Validated(sender As Object, e As EventArgs) Handles _
        txtStationID.Validated, txtCCode.Validated, txtPCode.Validated, txtRCode.Validated, txtQCode.Validated,
        txtLCode.Validated, txtSCode.Validated, txtOwner.Validated, txtAgency.Validated, txtTestType.Validated,
        txtAttachType.Validated, txtSampleType.Validated, txtSampleID.Validated, txtComment.Validated, txtUnits.Validated

        Dim txt = CType(sender, TextBox)
        ' The box is resized after parsing, so its size matches the rewritten criterion rather
        ' than the raw input.
        ParseString(txt)
        ResizeTextbox(txt)
    End Sub

    ' ----------------------------------------------------------------------------
    Private Sub txt_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
        txtStationID.Enter, txtCCode.Enter, txtPCode.Enter, txtRCode.Enter, txtQCode.Enter,
        txtLCode.Enter, txtSCode.Enter, txtValidated.Enter, txtOwner.Enter, txtAgency.Enter,
        txtAttachType.Enter, txtSampleType.Enter, txtSampleID.Enter, txtComment.Enter, txtUnits.Enter,
        txtResult.Enter, txtDepthM.Enter, txtLEWPct.Enter, txtTestType.Enter, txtDateTime.Enter,
        txtCreateUpdate.Enter, txtTrackID.Enter
        'The enter event will just save the control that currently has the focus.  Because the code is in
        'the enter event of each control and this event happens first when a control gets the focus, the code later
        'will be able to use the LastFocused variable to check and see if the text of the control was selected before
        'the mouse was clicked.
        If System.Windows.Forms.Control.MouseButtons = 0 Then LastFocused = sender
    End Sub

    ' ----------------------------------------------------------------------------
    Private Sub txt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles _
        txtStationID.KeyDown, txtCCode.KeyDown, txtPCode.KeyDown, txtRCode.KeyDown, txtQCode.KeyDown,
        txtLCode.KeyDown, txtSCode.KeyDown, txtValidated.KeyDown, txtOwner.KeyDown, txtAgency.KeyDown,
        txtAttachType.KeyDown, txtSampleType.KeyDown, txtSampleID.KeyDown, txtComment.KeyDown, txtUnits.KeyDown,
        txtResult.KeyDown, txtDepthM.KeyDown, txtLEWPct.KeyDown, txtTestType.KeyDown, txtDateTime.KeyDown,
        txtCreateUpdate.KeyDown, txtTrackID.KeyDown

        ' VB's = binds tighter than And, so both comparisons are Boolean before they are combined.
        If e.Control And e.KeyCode = Keys.V Then    ' This is to correctly handle the Ctrl+V input.  This event happens before the KeyPress event
            FixPasteString(sender)
            e.Handled = True
            ' The clipboard no longer holds the pasted text afterwards.
            My.Computer.Clipboard.Clear()
        End If
    End Sub

    ' ----------------------------------------------------------------------------
    Private Sub txt_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtResult.KeyPress, txtLEWPct.KeyPress, txtDepthM.KeyPress
        ' Only the Result, LEW% and depth boxes swap a typed period for the culture's decimal
        ' separator. Under a comma-decimal culture, typing 1.5 yields 1,5.
        If e.KeyChar = "." Then e.KeyChar = System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator()
    End Sub

    ' ----------------------------------------------------------------------------
    Private Sub txt_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
        txtStationID.Leave, txtCCode.Leave, txtPCode.Leave, txtRCode.Leave, txtQCode.Leave,
        txtLCode.Leave, txtSCode.Leave, txtValidated.Leave, txtOwner.Leave, txtAgency.Leave,
        txtAttachType.Leave, txtSampleType.Leave, txtSampleID.Leave, txtComment.Leave, txtUnits.Leave,
        txtResult.Leave, txtDepthM.Leave, txtLEWPct.Leave, txtTestType.Leave, txtDateTime.Leave,
        txtCreateUpdate.Leave, txtTrackID.Leave

        ' Clearing this makes the next click into any box count as a fresh entry.
        LastFocused = Nothing
    End Sub

    ' ----------------------------------------------------------------------------
    Private Sub txt_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles _
        txtStationID.MouseUp, txtCCode.MouseUp, txtPCode.MouseUp, txtRCode.MouseUp, txtQCode.MouseUp,
        txtLCode.MouseUp, txtSCode.MouseUp, txtValidated.MouseUp, txtOwner.MouseUp, txtAgency.MouseUp,
        txtAttachType.MouseUp, txtSampleType.MouseUp, txtSampleID.MouseUp, txtComment.MouseUp, txtUnits.MouseUp,
        txtResult.MouseUp, txtDepthM.MouseUp, txtLEWPct.MouseUp, txtTestType.MouseUp, txtDateTime.MouseUp,
        txtCreateUpdate.MouseUp, txtTrackID.MouseUp

        ' This code will select all the text in a textbox when the users clicks in it.  If the selection length
        ' is >0 then the user has selected an area of the text to work with so don't select all.
        With CType(sender, TextBox)
            ' The first mouse-up after focus arrives selects all. Because LastFocused is then set
            ' to this box, later clicks place the caret normally.
            If LastFocused IsNot sender Then
                If .SelectionLength = 0 Then .SelectAll()
            End If
        End With

        LastFocused = sender
    End Sub

    ' ----------------------------------------------------------------------------
    Private Sub txtRowLimit_TextChanged(sender As Object, e As EventArgs) Handles txtRowLimit.TextChanged
        ' Blank or non-numeric text gives Val 0, so it resets to 1000. Setting Text raises this
        ' event again, but Val("1000") is positive, so it stops there.
        If Val(txtRowLimit.Text) <= 0 Then txtRowLimit.Text = "1000"
    End Sub

    ' ----------------------------------------------------------------------------
    Private Sub chkRowLimit_CheckedChanged(sender As Object, e As EventArgs) Handles chkRowLimit.CheckedChanged
        ' The limit box is editable only while the row limit is ticked.
        txtRowLimit.Enabled = chkRowLimit.Checked
    End Sub

    ' ----------------------------------------------------------------------------
    Private Sub chkMore_CheckedChanged(sender As Object, e As EventArgs) Handles chkMore.CheckedChanged
        tblMore.Visible = chkMore.Checked
    End Sub

    ' ----------------------------------------------------------------------------
    Private Async Sub btnExecute_Click(sender As Object, e As EventArgs) Handles btnExecute.Click
        ' In browser-filter mode no query is run here; the caller reads the criteria after the
        ' dialog closes with OK.
        If IsBrowserFilter Then
            DialogResult = DialogResult.OK
            Close()
        Else
            ' The box values are stored in the settings before BuildSQL runs.
            SetControlValues("WRDB6", Me) ' moves the current textbox values into the settings

            Using CTS = New CancellationTokenSourceEx(Cancellation)
                ' Disabled while the selection runs, so the query cannot be started twice at once.
                btnExecute.Enabled = False

                ' and select the data
                Await MainForm.SelectDataAsync(BuildSQL(), CType(cboOption.SelectedIndex, clsApplicationSettings.enumSelectOption), False, Prog, CTS.Token)

                btnExecute.Enabled = True
            End Using
        End If

        ' Checked on both paths, after the selection has finished on the query path.
        If ApplicationSettings.QueryCloseOnExecute Then
            DialogResult = DialogResult.OK
            Close()
        End If
    End Sub

    ' ----------------------------------------------------------------------------
    Private Async Sub btnGIS_Click(sender As Object, e As EventArgs) Handles btnGIS.Click
        Try
            ' Starts empty, so cancelling the GIS dialog leaves the station box unchanged.
            Dim List As New List(Of String)

            ' GIS data is checked and awaited before the map form opens.
            Await modWRDB.MainForm.CheckGisData(Prog)

            Using GisForm = New Gis.frmGIS(ActiveProject, ActiveTableName, clsProject.SelectedData, Gis.frmGIS.enumMode.View, modWRDB.MainWRDB.WRDBStationTypes, TestNull(Project.GisBasemapStations, Project.GISBasemap), clsApplicationSettings.enumGisOutputOption.Pnts)
                If GisForm.ShowDialog(Me) = DialogResult.OK Then
                    List = GisForm.SelectedStations
                End If
            End Using

            If List.Count > 0 Then
                ' This doesn't work with multi-val lists
                Dim Stations = ""
                For Each item As String In List
                    Stations &= IIf(Stations = "", "", ", ") & String.Format("'{0}'", item)
                Next
                ' Two stations A and B give IN ('A', 'B'). ParseString leaves this as typed
                ' because it starts with IN (.
                txtStationID.Text = String.Format("IN ({0})", Stations)
            End If
        Catch ex As Exception
            ' Any failure while opening the map or building the list is shown through the error
            ' form instead of being raised.
            frmError.ErrorMsg("", ex, Nothing)
        End Try
    End Sub

    ' ----------------------------------------------------------------------------
    Private Async Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        ' The query spans several tables when it selects from all open browsers.
        Await modWRDB.MainForm.SaveQueryAsync(BuildSQL, cboOption.SelectedIndex = clsApplicationSettings.enumSelectOption.SelectAllCreate)
    End Sub

End Class
