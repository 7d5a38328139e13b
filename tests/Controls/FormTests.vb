' Drives the WRDB.Controls dialogs through their real modal calls. RunSta gives each test its own
' STA thread and carries any failure back to the test thread. ActOn starts a WinForms timer before
' the blocking call, and the timer fires inside the dialog's own message loop, finds the form and
' clicks its controls as a user would. The DGVEditor tests instead show a form without blocking
' and call the editor or its context menu directly, with a timer answering any prompts those calls
' open.
Imports System.Threading
Imports Xunit
Imports WRDB.Controls

''' <summary>
''' Dialogs of WRDB.Controls under Xvfb: each runs on an STA thread, and a timer acts as the user inside the modal loop.
''' </summary>
Public Class FormTests

    ''' <summary>
    ''' Blocks until action ends; an exception on the new thread is caught and rethrown here, so a
    ''' failed assertion inside fails the test instead of being lost on another thread.
    ''' </summary>
    Private Shared Sub RunSta(action As Action)
        Dim err As Exception = Nothing
        Dim t As New Thread(Sub()
                                Try
                                    action()
                                Catch ex As Exception
                                    err = ex
                                End Try
                            End Sub)
        t.SetApartmentState(ApartmentState.STA)
        t.Start()
        t.Join()
        ' The wrapper keeps the original exception, with its stack, as the inner exception.
        If err IsNot Nothing Then Throw New Exception(err.Message, err)
    End Sub

    ''' <summary>
    ''' Calls act with the first open form of type T (once), from a timer running in the dialog's modal loop.
    ''' </summary>
    Private Shared Function ActOn(Of T As Form)(act As Action(Of T)) As System.Windows.Forms.Timer
        ' The timer belongs to the calling STA thread, so it only ticks while that thread pumps
        ' messages, that is, inside the modal loop of the dialog opened next.
        Dim tmr As New System.Windows.Forms.Timer With {.Interval = 200}
        AddHandler tmr.Tick, Sub()
                                 Dim f As T = Application.OpenForms.OfType(Of T).FirstOrDefault
                                 ' The timer can tick before the form exists or is shown; it keeps
                                 ' polling until the form is visible.
                                 If f Is Nothing OrElse Not f.Visible Then Exit Sub
                                 ' Stopping before act means act runs once, even if it opens
                                 ' another modal loop where the timer could tick again.
                                 tmr.Stop()
                                 act(f)
                             End Sub
        tmr.Start()
        Return tmr
    End Function

    Private Shared Function Find(Of T As Control)(f As Form, name As String) As T
        ' Searches nested containers too; a missing name throws on the empty array, which fails
        ' the test.
        Return CType(f.Controls.Find(name, True)(0), T)
    End Function

    <Fact>
    Public Sub SelectOption_ReturnsTheClickedButton_AndRemembersItWhenAsked()
        RunSta(Sub()
                   ' A unique caption keeps any choice remembered under an earlier caption from
                   ' skipping the dialog.
                   Dim caption As String = "Pick " & Guid.NewGuid.ToString("N")
                   ' Must be set up before SelectOption, which does not return until the dialog
                   ' closes.
                   ActOn(Of frmSelectOption)(Sub(f) Find(Of Button)(f, "btn2").PerformClick())
                   Assert.Equal(frmSelectOption.enumResult.Button2, frmSelectOption.SelectOption(Nothing, caption, "Which one?", "", "First", "Second", "Third"))

                   ActOn(Of frmSelectOption)(Sub(f)
                                                 Find(Of CheckBox)(f, "chkIgnore").Checked = True
                                                 Find(Of Button)(f, "btn1").PerformClick()
                                             End Sub)
                   ' With the checkbox ticked, the first button gives Option1 rather than Button1;
                   ' the next call with the same caption then returns Button1 without showing a
                   ' dialog.
                   Assert.Equal(frmSelectOption.enumResult.Option1, frmSelectOption.SelectOption(Nothing, caption, "Which one?", "Always", "First", "Second"))
                   ' Remembered for this caption: no dialog this time.
                   Assert.Equal(frmSelectOption.enumResult.Button1, frmSelectOption.SelectOption(Nothing, caption, "Which one?", "Always", "First", "Second"))

                   ActOn(Of frmSelectOption)(Sub(f) Find(Of Button)(f, "btnCancel").PerformClick())
                   ' A different caption has nothing remembered, so the dialog opens and Cancel is
                   ' returned.
                   Assert.Equal(frmSelectOption.enumResult.Cancel, frmSelectOption.SelectOption(Nothing, "Other " & caption, "Which one?", , "First"))
               End Sub)
    End Sub

    <Fact>
    Public Sub ErrorMsg_ShowsTheExceptionAndLogsIt()
        RunSta(Sub()
                   Dim shown As String = Nothing
                   ActOn(Of frmError)(Sub(f)
                                          ' The text is read before the click that closes the
                                          ' form.
                                          shown = Find(Of TextBox)(f, "txtErrorMsg").Text
                                          Find(Of Button)(f, "btnClose").PerformClick()
                                      End Sub)
                   Dim marker As String = "boom " & Guid.NewGuid.ToString("N")
                   frmError.ErrorMsg("While testing", New InvalidOperationException(marker), Nothing)
                   Assert.Contains("While testing", shown)
                   Assert.Contains(marker, shown)
                   ' ErrorMsg is also expected to append the message to Error.log in the user's
                   ' application data folder.
                   Dim log As String = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.CurrentUserApplicationData, "Error.log")
                   Assert.Contains(marker, IO.File.ReadAllText(log))
               End Sub)
    End Sub

    <Fact>
    Public Sub ShowInfoMsg_AMessageTallerThanTheScreenAtEveryWidth_IsShown()
        RunSta(Sub()
                   Dim shown As Boolean = False
                   ActOn(Of frmInfoMsg)(Sub(f)
                                            shown = True
                                            f.Close()
                                        End Sub)
                   ' One short line per row, many more rows than three quarters of the screen can hold.
                   Dim msg As String = String.Join("\n", Enumerable.Range(1, 300).Select(Function(i) $"Line {i}"))
                   ' In Visual Basic "\n" is the two characters backslash and n, not a line break;
                   ' msg joins 300 short items with it.
                   frmInfoMsg.ShowInfoMsg("Long " & Guid.NewGuid.ToString("N"), msg)
                   ' True only if the form became visible and the timer reached it, so a dialog
                   ' that failed to open fails here.
                   Assert.True(shown)
               End Sub)
    End Sub

    <Fact>
    Public Sub DGVEditor_SeriesFillsTheColumn_AndUndoRestoresIt_AndFindNextGoesOnInTheNextColumn()
        RunSta(Sub()
                   Using f As New Form With {.Width = 400, .Height = 300}
                       ' Without the new-row placeholder, values() and the selection see only the
                       ' real rows.
                       Dim dgv As New DataGridView With {.Dock = DockStyle.Fill, .AllowUserToAddRows = False}
                       f.Controls.Add(dgv)
                       dgv.Columns.Add("Value", "Value")
                       For Each v In {"2020-01-01 00:00", "a", "b", "c"}
                           dgv.Rows.Add(v)
                       Next
                       f.Show()
                       Dim ed As New DGVEditor(dgv)
                       ' The Create Series and Find prompts are answered in turn; any other dialog (an error, a message) is closed.
                       Dim answers As New Queue(Of String)({"24", "1", "7", "6"})
                       Dim tmr As New System.Windows.Forms.Timer With {.Interval = 200, .Enabled = True}
                       AddHandler tmr.Tick, Sub()
                                                ' ToList takes a snapshot because setting
                                                ' DialogResult closes a form and changes OpenForms;
                                                ' forms already given a result are skipped.
                                                For Each d In Application.OpenForms.Cast(Of Form).Where(Function(x) x IsNot f AndAlso x.Visible AndAlso x.DialogResult = DialogResult.None).ToList
                                                    ' Only plain Form prompts get an answer; a dialog of
                                                    ' a derived type, such as an error box, is just
                                                    ' closed with OK.
                                                    If d.GetType Is GetType(Form) AndAlso answers.Count > 0 Then d.Controls.OfType(Of TextBox).Single.Text = answers.Dequeue
                                                    d.DialogResult = DialogResult.OK
                                                Next
                                            End Sub
                       ' An empty cell holds DBNull, which CStr cannot convert, so it is read as
                       ' "".
                       Dim values = Function() dgv.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(If(TypeOf r.Cells(0).Value Is DBNull, "", r.Cells(0).Value))).ToArray
                       ' The menu's ItemClicked is raised as a click on an item does (PerformClick does not raise it under Mono).
                       Dim menu = Sub(item As String) GetType(ToolStrip).GetMethod("OnItemClicked", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(dgv.ContextMenuStrip, {New ToolStripItemClickedEventArgs(dgv.ContextMenuStrip.Items(item))})
                       Dim series = Sub() menu("Series")
                       ' The whole column is selected so the series fills all four cells from the
                       ' first one.
                       dgv.ClearSelection()
                       For r = 0 To 3
                           dgv(0, r).Selected = True
                       Next
                       series()
                       ' Traced: from 2020-01-01 00:00, three steps of 24 hours reach 2020-01-04
                       ' in the fourth row.
                       Assert.Equal(New Date(2020, 1, 4), CDate(values()(3)))
                       ' One Undo restores every cell the series changed, including the three that
                       ' held text.
                       ed.Undo()
                       Assert.Equal({"2020-01-01 00:00", "a", "b", "c"}, values())
                       ' A single number, up to 7 in steps of 1: the grid grows by two rows.
                       dgv.Rows.Clear()
                       dgv.Rows.Add("5")
                       dgv(0, 0).Selected = True
                       ' From 5 up to 7 in steps of 1 needs 5, 6, 7, so two rows are added.
                       series()
                       Assert.Equal({"5", "6", "7"}, values())
                       ' Find 6 stops at the second row; Find Next goes on to the second column, from its top.
                       dgv.Columns.Add("Note", "Note")
                       ' Column 0 holds 6 in row 1 and column 1 holds 6 in row 0.
                       dgv(1, 0).Value = "6"
                       menu("Find")
                       menu("FindNext")
                       ' CurrentCellAddress is (column, row): Find Next, started after row 1 of
                       ' column 0, went on to column 1 from its top.
                       Assert.Equal(New Point(1, 0), dgv.CurrentCellAddress)
                       ' Disposed first, so the timer cannot act on any dialog raised while the
                       ' form closes.
                       tmr.Dispose()
                       f.Close()
                   End Using
               End Sub)
    End Sub

    <Fact>
    Public Sub DGVEditor_ColoursValuesOutsideTheLimitsAndRanges()
        RunSta(Sub()
                   Using f As New Form With {.Width = 400, .Height = 300}
                       Dim dgv As New DataGridView With {.Dock = DockStyle.Fill}
                       f.Controls.Add(dgv)
                       dgv.Columns.Add("Value", "Value")
                       dgv.Columns.Add("Count", "Count")
                       dgv.Columns.Add("Depth", "Depth")
                       dgv.Rows.Add(5)
                       f.Show()
                       Dim ed As New DGVEditor(dgv)
                       ' Double, nulls not allowed, hard limits 0 to 100, recommended range 10 to
                       ' 50, as the messages below show.
                       ed.SetColumnValidation(0, GetType(Double), False, 0.0, 100.0, 10.0, 50.0)
                       ed.SetColumnValidation(1, GetType(Integer), True)
                       ed.SetColumnValidation(2, GetType(Double), True)
                       Dim check = Function(c As Integer, r As Integer, v As Object) As String
                                       dgv(c, r).Value = v
                                       ' Reading FormattedValue makes the grid format the cell;
                                       ' the value is unused, and the tooltip is read after it.
                                       Dim fv As Object = dgv(c, r).FormattedValue
                                       Return dgv(c, r).ToolTipText
                                   End Function
                       Assert.Equal("", check(0, 0, 20.0))
                       ' Text that is not a number gets its own message, separate from the range
                       ' messages.
                       Assert.Equal("You must enter a valid number.", check(0, 1, "abc"))
                       Assert.StartsWith("This is outside the allowable range of values: 0 to 100", check(0, 2, 150.0))
                       ' 60 is inside the hard limits, so only the recommended-range message
                       ' applies.
                       Assert.StartsWith("This is outside the recommended range of values: 10 to 50", check(0, 3, 60.0))
                       ' 2.5 parses as a number but fails the integer column.
                       Assert.Equal("You must enter a valid integer.", check(1, 0, "2.5"))
                       Assert.Equal("", check(1, 1, "7"))
                       ' Where nulls are allowed, an empty cell and one cleared by Delete pass.
                       Assert.Equal("", check(2, 0, Nothing))
                       Assert.Equal("", check(2, 1, DBNull.Value))
                       ' Column 1 was also set to allow nulls, so DBNull passes there as well.
                       Assert.Equal("", check(1, 2, DBNull.Value))
                       f.Close()
                   End Using
               End Sub)
    End Sub

End Class
