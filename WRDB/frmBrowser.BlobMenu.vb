' Manages the attachments stored in the browser grid: the binary data in each row's Blob column,
' with its kind in Blob_Type. The attachment menu can display, import from a file, paste time
' series from the clipboard, save to disk, remove, or show the properties of the current row's
' attachment. A single click handler branches on which menu item raised it, and every branch reads
' the current row of dgBrowser. Byte arrays go through clsBlob's LoadBlob, SaveBlob and
' GetBlobTimeSeries, with files staged under clsProject.TempPathRoot. The menu's Opening handler
' enables items from Blob_Type and the grid's ReadOnly state, while the other handlers keep
' PageCache and the database in step after grid context-menu actions and import dropped files.
Imports System.IO
Imports System.IO.Compression
Imports WRDB.Controls
Imports WRDB.Data

Partial Public Class frmBrowser
	Inherits System.Windows.Forms.Form

#Region "Data Edits"

    ''' <summary>
    ''' Blob_Type, its enum and Date_Time are read from the current row once, before branching, so
    ''' every branch works from the same snapshot.
    ''' </summary>
    Private Sub mnuBlob_Click(sender As Object, e As EventArgs) Handles mnuBlobDisplay.Click, mnuBlobImportFile.Click, mnuBlobImportTimeSeries.Click, mnuBlobPasteTimeSeries.Click, mnuBlobSaveAs.Click, mnuBlobRemove.Click, mnuBlobProperties.Click

        With dgBrowser
            ' TestNull turns a null Blob_Type into "", and clsBlob.BlobType maps that string to
            ' the enum that selects time-series or plain-file handling.
            Dim Val As String = TestNull(.Item("Blob_Type", .CurrentRow.Index).Value, "")
            Dim tempBlobType As clsBlob.enumBlobType = clsBlob.BlobType(Val)
            ' A null Date_Time becomes DateTime.MinValue, which the paste branch treats as "no
            ' date entered"; the time-series branches use this value as the series start time.
            Dim t As DateTime = TestNull(.CurrentRow.Cells("Date_Time").Value, DateTime.MinValue)

            ' When the current row is the grid's new-row placeholder, the end-edit button is
            ' clicked and editing re-enabled before any branch writes to cells.
            If .CurrentRow.Index = .NewRowIndex Then
                btnEndEdit.PerformClick()
                AllowEditing = True
            End If

            If sender Is mnuBlobDisplay Then

                'Display selected Blob based on Blob_Type

                Dim FilePath As String = ""

                ' If the type is set but no data is present, the type is cleared, so the Opening
                ' handler disables Display, Save As, Remove and Properties for this row next time.
                If IsDBNull(.CurrentRow.Cells("Blob").Value) Then
                    .CurrentRow.Cells("Blob_Type").Value = DBNull.Value
                    WarningMsg("Binary data not found in record; Blob_Type has been reset to Null.")
                    Exit Sub
                End If

                'save blob to disk and set file extension
                Dim Extension As String = ""
                ' Time-series kinds are written out as .tsf files, and any other kind uses
                ' Blob_Type itself as the extension, so a "PDF" attachment becomes a .PDF file.
                Select Case tempBlobType
                    Case clsBlob.enumBlobType.TimeSeriesOffset, clsBlob.enumBlobType.TimeSeriesDates, clsBlob.enumBlobType.ValueSeries
                        Extension = "tsf"
                    Case Else
                        Extension = Val
                End Select

                If IsDBNull(.CurrentRow.Cells("Blob").Value) Then
                    WarningMsg("The value in the BLOB field was unexpectedly null.")
                    Exit Sub
                End If

                ' Blob_Type becomes part of a file name, so characters that are invalid in file
                ' names are rejected before a path is built from it.
                If Extension.IndexOfAny(Path.GetInvalidFileNameChars()) >= 0 Then
                    WarningMsg(String.Format("The attachment type ({0}) is not a valid file extension.", Extension))
                    Exit Sub
                End If

                Dim DataBlob() As Byte = .CurrentRow.Cells("Blob").Value
                ' The temp name depends on the row index: row 3 with type PDF gives BLOB_3.PDF,
                ' and displaying the same row again reuses that name.
                FilePath = Path.Combine(clsProject.TempPathRoot, String.Format("BLOB_{0}.{1}", .CurrentRow.Index, Extension))
                clsBlob.SaveBlob(tempBlobType, FilePath, DataBlob, t)

                'send path to default app for extension
                Try
                    ' The file opens in the application associated with its extension; if that
                    ' fails, .tsf files (compared case-insensitively) fall back to Notepad, and
                    ' other types only produce a warning.
                    StartProcess(FilePath, Nothing)
                Catch ex As Exception
                    If String.Equals(Path.GetExtension(FilePath), ".TSF", StringComparison.InvariantCultureIgnoreCase) Then
                        Process.Start("notepad.exe", FilePath)
                    Else
                        WarningMsg(String.Format("Your computer has no application associated with this file type ({0}).", Extension))
                    End If
                End Try

            ElseIf sender Is mnuBlobImportFile Then

                'import Blob from disk

                Dim FilePath As String = ""
                Dim recCount As Integer = 0
                Dim avgValue As Double = 0.0#

                Dim dlg As New OpenFileDialog()
                dlg.CheckFileExists = True
                dlg.Filter = "All Files (*.*)|*.*"
                ' The last directory used is kept as a setting under WRDB6, the form name and
                ' "Directory"; it is written back only after a successful import.
                dlg.InitialDirectory = GetSetting("WRDB6", Name, "Directory", "")
                dlg.Multiselect = False
                dlg.Title = "Attach File"
                If dlg.ShowDialog(Me) = DialogResult.OK Then
                    FilePath = dlg.FileName
                    dlg.Dispose()
                    dlg = Nothing

                    Try
                        'set blob type from file extension
                        Select Case Path.GetExtension(FilePath).Replace(".", "").ToUpper
                            Case "TSF", "TSB"
                                tempBlobType = clsBlob.enumBlobType.TimeSeriesDates
                            Case Else
                                tempBlobType = clsBlob.enumBlobType.File
                        End Select

                        ' Blob_Type holds the upper-case extension without its dot, and the
                        ' Display and Save As branches later reuse it as the file extension.
                        .CurrentRow.Cells("Blob_Type").Value = Path.GetExtension(FilePath).Replace(".", "").ToUpper()


                        ' recCount and avgValue are read after the call to fill the Result cell
                        ' and the record-count message.
                        Dim tmp() As Byte = clsBlob.LoadBlob(tempBlobType, FilePath, t, recCount, avgValue)
                        .CurrentRow.Cells("Blob").Value = tmp
                        ' Only time-series imports overwrite Result with the average value; plain
                        ' files leave Result unchanged.
                        If Not tempBlobType = clsBlob.enumBlobType.File Then
                            .CurrentRow.Cells("Result").Value = avgValue
                            WarningMsg(String.Format("A total of {0:N0} time series records were added to this record.", recCount))
                        End If

                    Catch ex As Exception
                        ' Errors propagate unchanged, so a failed import skips saving the
                        ' directory setting.
                        Throw
                    End Try

                    SaveSetting("WRDB6", Name, "Directory", Path.GetDirectoryName(FilePath))
                End If

            ElseIf sender Is mnuBlobPasteTimeSeries Then

                'paste tab-delimeted time series
                Dim BadPaste As String = "You must place time series data in the clipboard formatted in multiple rows of two tab- or comma-separated columns comprised of date-time and result values or a single column or result values (you will be prompted to specify the time step)."
                ' DateTime.MinValue.Date equals DateTime.MinValue, so a row whose Date_Time was
                ' null cannot receive pasted data.
                If t = DateTime.MinValue.Date Then
                    WarningMsg("You must enter a valid date-time before you can import time series data.")

                ElseIf My.Computer.Clipboard.ContainsText Then
                    Dim st As String = My.Computer.Clipboard.GetText
                    Dim TempPath As String = Path.Combine(clsProject.TempPathRoot, "Clipboard.tsf")

                    Try
                        Dim c As Integer = 0
                        Dim avgValue As Double = Double.NaN

                        ' Text containing no tab and no comma is treated as a single column of
                        ' values, with the time step entered by the user.
                        If Not (st.Contains(vbTab) Or st.Contains(",")) Then

                            'if no tabs or commas appear in the clipboard, then we probably have a single column of values
                            Dim TimeStep As String = InputBox("The clipboard appears to contain a single column of result values; please enter the desired constant time step in seconds:", "Paste Time Series")
                            ' A blank or non-numeric step exits before any file or cell is
                            ' written.
                            If TimeStep = "" Or Not IsNumeric(TimeStep) Then Exit Sub

                            'warning: decimal symbol is locale specific.
                            TimeStep = TimeStep.Replace(",", ".")

                            ' The temp file gets a Date_Time/Result header, then one row per
                            ' numeric line; with a step of 3600, the value at line index 2 is
                            ' stamped two hours after Date_Time.
                            Using tw As New StreamWriter(TempPath)
                            tw.WriteLine("Date_Time" & vbTab & "Result")

                            ' CRLF pairs are collapsed to CR so that splitting on CR yields
                            ' exactly one piece per line.
                            st = st.Replace(vbCrLf, vbCr)
                            Dim strs() As String = st.Split(vbCr)

                            ' Every element is visited. For text ending in a line break, the last
                            ' element is the empty piece after it: "1\r\n2\r\n" splits into "1",
                            ' "2", "" and writes two rows.
                            For i As Integer = 0 To strs.Length - 1
                                ' Non-numeric pieces, such as a header or the empty piece after a
                                ' trailing break, are skipped, but their index still advances the
                                ' time.
                                If IsNumeric(strs(i)) Then tw.WriteLine(String.Format("{0:yyyy-MM-dd HH:mm:ss}" & vbTab & "{1}", t.AddSeconds(TimeStep * i), strs(i)))
                            Next
                            End Using
                            'set blob type to import from clipboard
                            tempBlobType = clsBlob.enumBlobType.TimeSeriesOffset
                            ' The series is loaded into the Blob cell of the current cell's row,
                            ' and the current cell then takes the type name from clsBlob.BlobName.
                            .Item("Blob", .CurrentCell.RowIndex).Value = clsBlob.LoadBlob(tempBlobType, TempPath, t, c, avgValue)
                            .CurrentCell.Value = clsBlob.BlobName(tempBlobType)
                        Else
                            'otherwise we expect the input to be a two-column table of date-time and result values
                            If Not st.StartsWith("Date_Time", StringComparison.OrdinalIgnoreCase) Then 'if no header is present
                                ' A header is added when missing, so the temp file always begins
                                ' with a Date_Time line whether or not the user copied one.
                                st = "Date_Time" & vbTab & "Result" & vbCr & st
                            End If
                            ' LoadBlob reads rows up to the last line break, so text that ends without one gets one.
                            If Not st.EndsWith(vbCr) AndAlso Not st.EndsWith(vbLf) Then st &= vbCr
                            ' Each paste overwrites the previous Clipboard.tsf in the temp folder.
                            My.Computer.FileSystem.WriteAllText(TempPath, st, False)
                            'set blob type to import from clipboard
                            tempBlobType = clsBlob.enumBlobType.TimeSeriesDates
                            If .CurrentRow.Index = .NewRowIndex Then
                                btnEndEdit.PerformClick()
                                AllowEditing = True
                            End If
                            .Item("Blob", .CurrentCell.RowIndex).Value = clsBlob.LoadBlob(tempBlobType, TempPath, t, c, avgValue)
                            .CurrentCell.Value = clsBlob.BlobName(tempBlobType)
                        End If

                        ' avgValue starts as NaN, so Result changes only when the loader set a
                        ' numeric average.
                        If Not Double.IsNaN(avgValue) Then .Item("Result", .CurrentRow.Index).Value = avgValue

                        ' The grid is redrawn so the new type, data and Result values are shown at
                        ' once.
                        .Refresh()

                        WarningMsg(String.Format("A total of {0:N0} time series records were added to this record.", c))
                    Catch ex As Exception
                        Throw
                    End Try
                Else
                    ' Clipboard content that is not text, such as an image, ends here with the
                    ' format instructions.
                    WarningMsg(BadPaste)
                End If

            ElseIf sender Is mnuBlobSaveAs Then

                'Save a Blob to disk

                Dim FilePath As String = ""
                Dim FilterIndex As Integer = 0
                Dim bData() As Byte

                Dim dlg As New SaveFileDialog()
                dlg.AddExtension = True
                dlg.InitialDirectory = GetSetting("WRDB6", Name, "Directory", "")
                dlg.OverwritePrompt = True
                dlg.SupportMultiDottedExtensions = False
                dlg.Title = "Save Attachment As File"
                ' Time series can be saved as text or binary; any other kind gets a single filter
                ' built from Blob_Type, e.g. "PDF Files (*.pdf)|*.pdf".
                Select Case tempBlobType
                    Case clsBlob.enumBlobType.TimeSeriesOffset, clsBlob.enumBlobType.TimeSeriesDates, clsBlob.enumBlobType.ValueSeries
                        dlg.Filter = "Time Series Files (*.tsf)|*.tsf|Binary Time Series Files (*.tsb)|*.tsb"
                    Case Else
                        dlg.Filter = String.Format("{0} Files (*.{1})|*.{1}", Val.ToUpper, Val.ToLower)
                End Select
                If dlg.ShowDialog(Me) = DialogResult.OK Then
                    FilePath = dlg.FileName
                    FilterIndex = dlg.FilterIndex
                    dlg.Dispose()
                    dlg = Nothing

                    Select Case tempBlobType
                        Case clsBlob.enumBlobType.TimeSeriesOffset, clsBlob.enumBlobType.TimeSeriesDates, clsBlob.enumBlobType.ValueSeries
                            ' Choose is 1-based like FilterIndex, so 1 gives .tsf and 2 gives
                            ' .tsb, and this overrides any extension typed into the dialog.
                            FilePath = Path.ChangeExtension(FilePath, Choose(FilterIndex, "tsf", "tsb"))
                    End Select

                    bData = .CurrentRow.Cells("Blob").Value
                    ' SaveBlob receives the row's Date_Time as the time base for time-series
                    ' kinds.
                    clsBlob.SaveBlob(tempBlobType, FilePath, bData, t)

                    SaveSetting("WRDB6", Name, "Directory", Path.GetDirectoryName(FilePath))
                End If

            ElseIf sender Is mnuBlobRemove Then

                'Remove a Blob and reset Blob_Type

                If WarningMsg(String.Format("Are you sure you want to permanently remove the {0} attachment from the record?", Val)) = DialogResult.OK Then
                    ' Both cells are nulled together, which makes Val empty next time and disables
                    ' the items that need an attachment.
                    .Item("Blob_Type", .CurrentCell.RowIndex).Value = DBNull.Value
                    .Item("Blob", .CurrentCell.RowIndex).Value = DBNull.Value
                    .Refresh()
                End If

            ElseIf sender Is mnuBlobProperties Then

                'Display the properties of a Blob
                If IsDBNull(.CurrentRow.Cells("Blob").Value) Then Exit Sub
                Dim DataBlob() As Byte = .CurrentRow.Cells("Blob").Value
                Dim Prop As String = ""

                ' For plain files only the type and size are shown; ZIP files are also written to
                ' a temp file so their entries can be counted.
                If tempBlobType = clsBlob.enumBlobType.File Then
                    Prop = String.Format("Attachment Type: {0}{2}File Size: {1:N0} B", Val, DataBlob.Length, vbCrLf)
                    If Val = "ZIP" Then
                        Dim TempPath As String = Path.Combine(clsProject.TempPathRoot, String.Format("BLOB_{0}.{1}", .CurrentRow.Index, Val))
                        clsBlob.SaveBlob(tempBlobType, TempPath, DataBlob, t)
                        ' Disposing the ZipArchive also closes the FileStream it was given,
                        ' releasing the temp file.
                        Using mZip As New ZipArchive(New FileStream(TempPath, FileMode.Open), ZipArchiveMode.Read)
                            Prop &= vbCr & String.Format("Files in Zip: {0:N0}", mZip.Entries.Count)
                        End Using
                    End If
                Else

                    ' The bytes are decoded into date/value pairs, using the row's Date_Time as
                    ' the start time.
                    Dim tsList As List(Of Tuple(Of Date, Single)) = clsBlob.GetBlobTimeSeries(tempBlobType, DataBlob, .CurrentRow.Cells("Date_Time").Value)
                    ' An empty list shows only the count, because First and Last would throw on an
                    ' empty sequence.
                    If tsList.Count = 0 Then
                        Prop = String.Format("Attachment Type: {0}{2}File Size: {1:N0} B{2}Number of variable-step time series records: {3:N0}", Val, DataBlob.Length, vbCrLf, tsList.Count)
                    Else
                        Prop = String.Format("Attachment Type: {0}{2}File Size: {1:N0} B{2}Number of variable-step time series records: {3:N0}{2}First value:{4}{5}, {6:N3}{2}Last value: {7}{8}, {9:N3}", Val, DataBlob.Length, vbCrLf, tsList.Count, vbTab, tsList.First.Item1.ToString(MyDateTimeFormat), tsList.First.Item2, vbTab, tsList.Last.Item1.ToString(MyDateTimeFormat), tsList.Last.Item2)
                    End If

                End If

                MessageBox.Show(Prop, "Attachment Properties", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

        End With

    End Sub

    ''' <summary>
    ''' Enables each item from whether the current row has a Blob_Type and whether the grid is
    ''' read-only.
    ''' </summary>
    Private Sub mnuBlob_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles mnuBlob.Opening
        With dgBrowser
            Dim Val As String = TestNull(.Item("Blob_Type", .CurrentRow.Index).Value, "")

            mnuBlobDisplay.Enabled = Not (Val = "")
            mnuBlobSaveAs.Enabled = Not (Val = "")
            ' Removal needs both an existing attachment and an editable grid; display, save and
            ' properties only need an attachment.
            mnuBlobRemove.Enabled = Not (Val = "") And Not (.ReadOnly)

            ' GageBased stays False here, so the three import items depend only on ReadOnly.
            Dim GageBased As Boolean = False

            mnuBlobImportFile.Enabled = Not .ReadOnly And Not (GageBased)
            mnuBlobImportTimeSeries.Enabled = Not .ReadOnly And Not (GageBased)
            mnuBlobPasteTimeSeries.Enabled = Not .ReadOnly And Not (GageBased)

            mnuBlobProperties.Enabled = Not (Val = "")
        End With
    End Sub


    ''' <summary>
    ''' Runs after the grid's own context-menu action and brings PageCache or the table in step with
    ''' it before redisplaying.
    ''' </summary>
    Private Async Sub dgvBrowser_AfterContextMenu(sender As Object, e As ContextMenuEventArgs) Handles dgvBrowser.AfterContextMenu
        With dgBrowser
            Select Case e.ContextMenuType
                Case ContextMenuEventArgs.ContextMenuTypeEnum.DeleteSelectedRows
                    PageCache.DeleteRows(e.RowIndex, e.RowCount)
                Case ContextMenuEventArgs.ContextMenuTypeEnum.AddRowToCurrentPage, ContextMenuEventArgs.ContextMenuTypeEnum.AddRowsAtEndOfTable
                    ' New rows are appended after MyRecordCount; with 100 records and 2 added rows
                    ' the view moves to column 1 of row index 100.
                    PageCache.AppendRows(MyRecordCount, e.RowCount)
                    dgBrowser.FirstDisplayedCell = dgBrowser(1, MyRecordCount + e.RowCount - 2)
                    dgBrowser.CurrentCell = .Item(1, MyRecordCount + e.RowCount - 2)
                Case ContextMenuEventArgs.ContextMenuTypeEnum.DeleteTable
                    If WarningMsg("Are you sure you want to permanently delete all rows in this table?") = DialogResult.OK Then
                        ' The statement has no WHERE clause, so every row of MyTableName is
                        ' removed, and it completes before the refresh below.
                        Await MyProject.DB.ExecuteNonQueryAsync(String.Format("DELETE FROM {0}", MyTableName))
                    End If
            End Select
        End With
        ' The refresh runs for every menu type, including a declined table delete.
        RefreshDisplay()
    End Sub


    ''' <summary>
    ''' Each dropped path goes, in order, to MainForm.ImportFile with Prog, and each import finishes
    ''' before the next starts.
    ''' </summary>
    Private Async Sub frmBrowser_DragDrop(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles Me.DragDrop
        For i As Integer = 0 To e.Data.GetData(DataFormats.FileDrop).length - 1
            Await modWRDB.MainForm.ImportFile(e.Data.GetData(DataFormats.FileDrop)(i), Prog)
        Next
    End Sub


#End Region
End Class
