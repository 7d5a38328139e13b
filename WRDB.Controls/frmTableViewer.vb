''' <summary>
''' Shows a table in a grid that stays read-only until Edit is pressed, and lets the user open,
''' save, replace, clear or bulk-import the binary attachments held in image or byte-array columns.
''' Load restores the window position and wraps the grid in a DGVEditor before RefreshGrid sizes the
''' columns, and FormClosed commits any pending edit and saves the position under the same "EXTDATA"
''' key. In edit mode, clicking an attachment cell pops up mnuBlob, and all its items go to
''' mnu_Click, which works out a file type for the selected cell and then acts on it. RefreshGrid
''' sets containsImage, which btnEdit_Click reads to decide whether to show lblInfo.
''' </summary>
Public Class frmTableViewer
    Private dgv As DGVEditor
    ''' <summary>
    ''' Only ever set to True, by RefreshGrid, when some column holds Byte() or Image values.
    ''' </summary>
    Private containsImage As Boolean = False

    Private Sub frmTableViewer_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Commits any cell still being edited so its value reaches the data source before the
        ' window closes.
        dgTable.EndEdit()
        Data.modCommon.SaveWindowPos("EXTDATA", Me)
    End Sub
    Private Sub frmTableViewer_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        'load from last time
        Data.modCommon.GetWindowPos("EXTDATA", Me, Data.modSettings.ApplicationSettings.SingleScreen)

        'initialize datagridview
        dgv = New DGVEditor(dgTable)

        ' Runs after the DGVEditor is created so that column sizing applies to the grid's columns
        ' as they stand.
        RefreshGrid()
    End Sub

    ''' <summary>
    ''' True only when exactly one cell is selected and its value type is Image, so a Byte() cell
    ''' gives False.
    ''' </summary>
    Private Function IsImageSelected() As Boolean
        With dgTable.SelectedCells
            If .Count <> 1 Then Return False
            If .Item(0).ValueType IsNot GetType(Drawing.Image) Then Return False

            Return True
        End With
    End Function

    Private Sub dgTable_CellContentClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgTable.CellContentClick
        With dgTable
            ' The attachment menu appears only in edit mode and only for Image or Byte() columns.
            If Not .ReadOnly AndAlso (.Columns.Item(e.ColumnIndex).ValueType Is GetType(Image) Or .Columns.Item(e.ColumnIndex).ValueType Is GetType(Byte())) Then
                'allows me to set the position of the cell menu to a place under the cell in the grid
                Dim loc As Point
                With .GetCellDisplayRectangle(e.ColumnIndex, e.RowIndex, True)
                    ' Centre of the cell, e.g. Left 200, Width 100, Top 40, Height 20 gives (250,
                    ' 50).
                    loc = New Point(.Left + .Width / 2, .Top + .Height / 2)
                End With
                mnuBlob.Show(dgTable, loc)
            End If
        End With
    End Sub

    Private Sub mnu_Click(sender As Object, e As System.EventArgs) Handles mnuOpen.Click, mnuSaveAs.Click, mnuAdd.Click, mnuDelete.Click, mnuImport.Click
        Dim d As Date
        With dgTable
            Dim dt As DataTable = .DataSource

            'get the blob type
            Dim sBlobType As String = "*"
            ' The type starts as "*", and each later test overrides it: first the current row's
            ' BLOB_TYPE, then "jpg" for a column whose name contains IMAGE, then a <column>_Type
            ' value, and last the extension of a <column>_File value.
            If .Columns.Contains("BLOB_TYPE") Then
                sBlobType = Data.modCommon.TestNull(.Item("BLOB_Type", .CurrentRow.Index).Value, "*")
            End If

            ' The name is upper-cased first, so the match ignores case.
            If .SelectedCells(0).OwningColumn.Name.ToUpper.Contains("IMAGE") Then
                sBlobType = "jpg"
            End If

            If .Columns.Contains(.SelectedCells(0).OwningColumn.Name & "_Type") Then
                sBlobType = Data.modCommon.TestNull(.Item(.SelectedCells(0).OwningColumn.Name & "_Type", .SelectedCells(0).RowIndex).Value, "*")
            End If

            If .Columns.Contains(.SelectedCells(0).OwningColumn.Name & "_File") Then
                ' The extension has its dot removed, e.g. a Photo_File value of "a.png" gives
                ' "png".
                sBlobType = Data.modCommon.TestNull(IO.Path.GetExtension(Data.modCommon.TestNull(.Item(.SelectedCells(0).OwningColumn.Name & "_File", .SelectedCells(0).OwningRow.Index).Value, "*")).Replace(".", ""), "*")
                sBlobType = sBlobType.Trim
            End If

            Dim blobType As Data.clsBlob.enumBlobType = Data.clsBlob.BlobType(sBlobType)
            ' After clsBlob.BlobType maps the name to an enum value, every series type uses "tsf"
            ' as its file extension.
            Select Case blobType
                ' This depends on the enum order. Every series type, TimeSeriesOffset through
                ' ValueSeries, gets the "tsf" extension.
                Case Data.clsBlob.enumBlobType.TimeSeriesOffset To Data.clsBlob.enumBlobType.ValueSeries
                    sBlobType = "tsf"
            End Select

            ' All five menu items share this handler, and sender picks the action.
            If sender Is mnuOpen Then
                If sBlobType <> "" Then
                    Dim byData As Byte() = dgTable.SelectedCells(0).Value
                    ' The temp name comes from the row index and type, e.g. row 3 with "pdf" gives
                    ' BLOB_3.pdf in TempPathRoot, so opening the same row again reuses that name.
                    Dim sTempFile As String = IO.Path.Combine(Data.clsProject.TempPathRoot, String.Format("BLOB_{0}.{1}", .CurrentRow.Index, sBlobType))
                    Data.clsBlob.SaveBlob(sBlobType, sTempFile, byData, d)

                    'Try to open the file with its native viewer
                    Data.modCommon.StartProcess(sTempFile, Nothing)
                End If
            ElseIf sender Is mnuSaveAs Then
                Dim sfd As New SaveFileDialog
                With sfd
                    .AddExtension = True
                    .DefaultExt = sBlobType
                    ' The last-used folder is kept with GetSetting and SaveSetting under
                    ' "EXTDATA", the form name and "Directory", and is updated only after a file
                    ' is chosen.
                    .InitialDirectory = GetSetting("EXTDATA", Me.Name, "Directory", "")
                    .OverwritePrompt = True
                    .SupportMultiDottedExtensions = False
                    .Title = "Save Attachment As File"
                    ' e.g. "pdf Files (*.pdf)|*.pdf".
                    .Filter = String.Format("{0} Files (*.{1})|*.{1}", sBlobType, sBlobType.ToLower)
                End With
                If sfd.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                    Dim byData As Byte() = dgTable.SelectedCells(0).Value
                    Data.clsBlob.SaveBlob(blobType, sfd.FileName, byData, d)
                    SaveSetting("EXTDATA", Me.Name, "Directory", IO.Path.GetDirectoryName(sfd.FileName))

                    'Try to open the file with its native viewer
                    Data.modCommon.StartProcess(sfd.FileName, Nothing)
                End If
                sfd.Dispose()
                sfd = Nothing
            ElseIf sender Is mnuDelete Then
                ' DBNull clears the cell so the data source holds a null rather than empty bytes.
                dgTable.SelectedCells(0).Value = System.DBNull.Value
            ElseIf sender Is mnuAdd Then
                Dim d2 As Double = Double.NaN
                Dim ofd As New OpenFileDialog
                With ofd
                    .AddExtension = True
                    .DefaultExt = sBlobType
                    .InitialDirectory = GetSetting("EXTDATA", Me.Name, "Directory", "")
                    .SupportMultiDottedExtensions = False
                    .Title = "Open File and Add Attachment"
                    .Filter = String.Format("{0} Files (*.{1})|*.{1}", sBlobType, sBlobType.ToLower)
                End With
                If ofd.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                    ' The chosen file, loaded through LoadBlob for the resolved type, replaces the
                    ' selected cell's value.
                    dgTable.SelectedCells(0).Value = Data.clsBlob.LoadBlob(blobType, ofd.FileName, #12:00:00 PM#, 0, d2)
                    SaveSetting("EXTDATA", Me.Name, "Directory", IO.Path.GetDirectoryName(ofd.FileName))
                End If
                ofd.Dispose()
                ofd = Nothing
            ElseIf sender Is mnuImport Then
                Dim colName As String = ""
                Dim imgFolder As String = ""

                Dim frm As New frmSelect(False)
                For Each dgc As DataGridViewColumn In dgTable.Columns
                    frm.lstItems.Items.Add(dgc.Name)
                Next
                frm.Text = "Select field containing file names"
                ' Cancelling or choosing nothing leaves the grid unchanged, and the dialog is
                ' disposed before exit.
                If frm.ShowDialog() = Windows.Forms.DialogResult.Cancel OrElse frm.lstItems.SelectedItem Is Nothing Then frm.Dispose() : Exit Sub
                colName = frm.lstItems.SelectedItem.ToString
                frm.Dispose()
                frm = Nothing

                'Ask user for the folder to set locations from
                Dim fbd As New FolderBrowserDialog
                With fbd
                    .Description = "Select the folder containing all the files to be imported"
                    .ShowNewFolderButton = False
                End With
                If fbd.ShowDialog <> Windows.Forms.DialogResult.OK Then fbd.Dispose() : Exit Sub
                imgFolder = fbd.SelectedPath
                fbd.Dispose()
                fbd = Nothing

                ' Each row whose chosen column holds a non-empty name of a file that exists in the
                ' folder gets loaded, while other rows keep their old value.
                For i = 0 To .Rows.Count - 1
                    Dim sFilename As String = Data.modCommon.TestNull(.Item(colName, i).Value, "")
                    If sFilename <> "" Then
                        Dim sFilenameFull As String = IO.Path.Combine(imgFolder, sFilename)
                        If My.Computer.FileSystem.FileExists(sFilenameFull) Then
                            Dim d2 As Double = Double.NaN
                            ' Every import goes into the selected cell's column and is always
                            ' loaded as a plain file, whatever type was resolved above.
                            .Item(.SelectedCells.Item(0).ColumnIndex, i).Value = Data.clsBlob.LoadBlob(Data.clsBlob.enumBlobType.File, sFilenameFull, #12:00:00 PM#, 0, d2)
                        End If
                    End If
                Next
            End If
        End With
    End Sub

    Private Sub btnEdit_Click(sender As System.Object, e As System.EventArgs) Handles btnEdit.Click
        ' Entering edit mode enables the attachment menu, and disabling btnEdit keeps the "
        ' (Editing)" suffix from being appended twice.
        dgTable.ReadOnly = False
        Me.Text &= " (Editing)"

        btnEdit.Enabled = False
        btnOK.Visible = True
        btnCancel.Visible = True

        ' The hint appears only when RefreshGrid found an attachment column.
        If containsImage Then lblInfo.Visible = True
    End Sub

    Private Sub chkWordWrap_CheckedChanged(sender As Object, e As System.EventArgs) Handles chkWordWrap.CheckedChanged
        ' Re-running the sizing applies or removes wrapping for string columns.
        RefreshGrid()
    End Sub

    Private Sub RefreshGrid()
        With dgTable
            'automatically resize rows/columns
            .AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
            For i = 0 To .Columns.Count - 1
                With .Columns(i)
                    If .ValueType Is GetType(Byte()) Or .ValueType Is GetType(Drawing.Image) Then
                        'images
                        containsImage = True
                        .Width = 100
                        For rowNum = 0 To dgTable.RowCount - 1
                            ' The cast expects image cells in these columns, and Zoom scales each
                            ' picture to fit the 100-pixel column.
                            CType(dgTable.Item(i, rowNum), DataGridViewImageCell).ImageLayout = DataGridViewImageCellLayout.Zoom
                        Next
                    ElseIf .ValueType Is GetType(String) AndAlso chkWordWrap.Checked Then
                        'set wrapping and auto-set column width to half the grid control width
                        .DefaultCellStyle.WrapMode = DataGridViewTriState.True
                        ' The width is capped at half the grid, e.g. a grid of 800 with an
                        ' autosized width of 600 gives 400, while 300 stays 300.
                        .Width = Math.Min(.Width, dgTable.Width * 0.5)
                    ElseIf .ValueType Is GetType(String) Then
                        ' NotSet lets an unwrapped column fall back to the grid's default style.
                        .DefaultCellStyle.WrapMode = DataGridViewTriState.NotSet
                    End If
                End With
            Next
            ' Rows autosize after the wrapping is set, so wrapped text gets taller rows.
            .AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCells
        End With
    End Sub
End Class
