' UI tests that open the scheduled import form, the scheduled archive form and the progress form
' on the UI thread through RunOnUiThread. The import and archive tests first store settings (a
' saved connection section with the NumConnections key, or extra projects in the connections ini
' file). They then check that the form's controls show those settings, change some of them, and
' press OK. Afterwards the import test reloads the connection outside the form, and the archive
' test reopens the form, to check what OK saved. The progress test checks that its Cancel button
' reaches the shared cts token.
Imports System.IO
Imports Xunit
Imports WRDB.Data
Imports WRDB.Tasks

Namespace Tasks

    Public Class FormTests

        <Fact>
        Public Sub ImportForm_ShowsTheSavedConnectionsAndSavesThemBack()
            Using ws As New TasksWorkspace
                ' Sets 30-minute resampling and a 15-minute import interval, which the form must
                ' show as resample index 1 and "15".
                Dim imp As New clsImportHydrolynx("Creek") With {.WRDBProjectName = TasksWorkspace.ProjectName, .WRDBTable = "Data1",
                    .ImportFolder = ws.Folder, .Resample = True, .ResampleInterval = 30, .ImportTimeOption = clsImport.enumImportTimeOption.Interval, .ImportInterval = 15}
                ' Saves to section Connection_0 and sets NumConnections to 1, so the form has
                ' exactly this connection to show.
                imp.Save("Connection_0")
                SetKey(enumTaskKey.NumConnections, 1)

                RunOnUiThread(Async Function()
                                  Using frm As New frmImportScheduled
                                      frm.Show()
                                      Assert.Equal("Creek", frm.cboConnectionName.Text)
                                      Assert.Equal("(Hydrolynx)", frm.lblConnectionType.Text)
                                      Assert.Equal(TasksWorkspace.ProjectName, frm.cboProjectDest.Text)
                                      Assert.Equal(ws.Folder, frm.txtFolderHydrolynx.Text)
                                      ' Index 1 stands for the saved 30 minutes here, and index 2
                                      ' reloads below as 60, so a change to the combo's items
                                      ' changes both asserts.
                                      Assert.Equal(1, frm.cboResampleHydrolynx.SelectedIndex)
                                      Assert.Equal("15", frm.txtTime.Text)
                                      ' The resampling choice reaches the connection.
                                      frm.cboResampleHydrolynx.SelectedIndex = 2
                                      frm.chkResampleHydrolynx.Checked = False
                                      frm.btnOK.PerformClick()
                                  End Using
                                  Await Task.Yield()
                              End Function)

                ' GetImport builds the class that matches the saved section (here
                ' clsImportHydrolynx), with Nothing in place of an ini file, as when the
                ' connection was saved without one; Load then fills its fields.
                Dim imp2 As clsImportHydrolynx = clsImport.GetImport("Connection_0", Nothing)
                Assert.True(imp2.Load("Connection_0"))
                Assert.Equal(60, imp2.ResampleInterval)
                Assert.False(imp2.Resample)
                Assert.Equal(15, imp2.ImportInterval)
            End Using
        End Sub

        <Fact>
        Public Sub ArchiveForm_CountsTheTickedProjectsAndReadsBackThoseItSaved()
            Using ws As New TasksWorkspace
                ' Adds two SQLite projects beside the workspace project, so the list holds three;
                ' ResetProjectList drops the cached list so the form sees the new ones.
                Dim ini As New clsIniFile(clsConnections.GetIniFileName, True)
                For Each p In {"Second", "Third"}
                    ini.SetKeyText(p, "DatabaseType", clsDB.enumDBType.SQLite.ToString, "alwayscreate")
                Next
                ini.Save("")
                clsConnections.ResetProjectList()
                RunOnUiThread(Async Function()
                                  ' The first pass opens with no saved list and OK saves only the
                                  ' workspace project as checked, so the second pass must open at
                                  ' 1/3.
                                  For Each Saved In {False, True}
                                      Using frm As New frmArchiveScheduled
                                          frm.Show()
                                          Dim i = frm.lstProjects.Items.IndexOf(TasksWorkspace.ProjectName)
                                          ' no list saved: every project is checked; saved: the checked project, with the default folder
                                          Assert.True(frm.lstProjects.GetItemChecked(i))
                                          Assert.Equal(If(Saved, "(1/3)", "(3/3)"), frm.lblProjectsChecked.Text)
                                          If Not Saved Then
                                              ' the count follows Select None, Select All and each tick
                                              frm.btnProjectsNone.PerformClick()
                                              Assert.Equal("(0/3)", frm.lblProjectsChecked.Text)
                                              frm.btnProjectsAll.PerformClick()
                                              Assert.Equal("(3/3)", frm.lblProjectsChecked.Text)
                                              ' With three items, (i + 1) Mod 3 and (i + 2) Mod 3
                                              ' are the two other items; for example i = 2 unticks
                                              ' items 0 and 1, leaving 1/3.
                                              frm.lstProjects.SetItemChecked((i + 1) Mod 3, False)
                                              frm.lstProjects.SetItemChecked((i + 2) Mod 3, False)
                                              Assert.Equal("(1/3)", frm.lblProjectsChecked.Text)
                                          End If
                                          frm.lstProjects.SelectedIndex = i
                                          Assert.Equal("", frm.txtOverride.Text)
                                          ' Max Number can be read (Mono drew an AutoSize NumericUpDown 4 pixels high)
                                          Assert.True(frm.udMax.Height >= frm.txtTime.Height)
                                          frm.btnOK.PerformClick()
                                      End Using
                                  Next
                                  Await Task.Yield()
                              End Function)
            End Using
        End Sub

        <Fact>
        Public Sub ProgressForm_CancelDuringAMarqueeStepCancelsTheRunningJob()
            RunOnUiThread(Async Function()
                              ' A new source each run, so a cancel left over from earlier code
                              ' cannot make the assertion pass; the form's Cancel button acts on
                              ' this shared cts.
                              cts = New Threading.CancellationTokenSource
                              Using frm As New WRDB.Tasks.frmProgress
                                  Try
                                      frm.Show()
                                      ' Puts the form into the marquee step named by the test;
                                      ' Cancel must still cancel cts while it runs.
                                      frm.Progress("Connecting to Aquarius...", -1, 100, True)
                                      frm.btnCancel.PerformClick()
                                      Assert.True(cts.IsCancellationRequested)
                                  Finally
                                      ' the form's Load turns Mono's cross-thread check on for every thread
                                      Control.CheckForIllegalCrossThreadCalls = False
                                  End Try
                              End Using
                              Await Task.Yield()
                          End Function)
        End Sub

    End Class

End Namespace
