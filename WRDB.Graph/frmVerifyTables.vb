' Shows a grid of tables or files and lets the user point each row at a new source before closing
' with OK or Cancel. Clicking the last column of a row opens frmSelectTable. If a table is chosen
' there, it rewrites that row's columns, including a True/False existence flag in column 8. The OK
' button reads that flag on every row and warns before accepting if any source is still missing.
' Cancel closes without that check.
Imports WRDB.Data

Public Class frmVerifyTables
    ''' <summary>
    ''' Closes with a Cancel result, whatever changes were made to grid rows.
    ''' </summary>
    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        DialogResult = DialogResult.Cancel
        Close()
    End Sub

    ''' <summary>
    ''' On reselection of a database or file, pop up the reselect dialog.
    ''' </summary>
    Private Sub dgTables_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgTables.CellClick
        With dgTables
            ' Only clicks in the last column of a data row open the reselect dialog, because
            ' header clicks have row index -1. Clicks anywhere else do nothing.
            If e.ColumnIndex = .ColumnCount - 1 And (Not e.RowIndex = -1) Then
                Dim intTableType As Integer = .Item(0, e.RowIndex).Value
                Dim strProject As String = .Item(1, e.RowIndex).Value
                Dim strDatabase As String = .Item(2, e.RowIndex).Value
                Dim strTableName As String = .Item(3, e.RowIndex).Value
                Dim strDesc As String = .Item(4, e.RowIndex).Value
                Dim strNotes As String = .Item(5, e.RowIndex).Value

                Dim clsTable As clsTable
                ' The dialog is seeded with the row's current database so browsing starts from the
                ' old location.
                Dim frmReselect As New frmSelectTable(strDatabase, ExpertMode)
                frmReselect.Text = "Select New Table or File"
                frmReselect.InitialDatabaseFile = strDatabase
                If frmReselect.ShowDialog(Me) = DialogResult.OK Then
                    ' Only the first selected table is used, even if the dialog returns more than
                    ' one.
                    clsTable = frmReselect.SelectedTables(0)
                    frmReselect.Dispose()
                    frmReselect = Nothing
                    ' Columns 0 to 5 are rewritten from the chosen table, and the project column
                    ' is cleared.
                    .Item(0, e.RowIndex).Value = clsTable.TableType
                    .Item(1, e.RowIndex).Value = ""
                    .Item(2, e.RowIndex).Value = clsTable.DataSource
                    .Item(3, e.RowIndex).Value = clsTable.TableName
                    If clsTable.IsConvertedDB Then
                        .Item(4, e.RowIndex).Value = IO.Path.GetFileName(clsTable.OriginalDBName)
                    Else
                        .Item(4, e.RowIndex).Value = clsTable.TableFile
                    End If
                    .Item(5, e.RowIndex).Value = clsTable.ProjectName
                    ' Columns 6 and 7 get a location and a name that depend on the table type, and
                    ' column 8 records whether the source exists, which OK_Button_Click checks.
                    ' For example, a BMD table's full file path is split into folder and file
                    ' name, and existence is tested on the whole path.
                    Select Case clsTable.TableType
                        Case clsTable.enumTableType.WRDB6, clsTable.enumTableType.WRDB4, clsTable.enumTableType.WRDB5
                            .Item(6, e.RowIndex).Value = clsTable.ProjectName
                            .Item(7, e.RowIndex).Value = clsTable.TableName
                            .Item(8, e.RowIndex).Value = True
                        ' For folder tables, the data source column is replaced by the folder just
                        ' stored in column 6.
                        Case clsTable.enumTableType.Folder
                            .Item(6, e.RowIndex).Value = IIf(clsTable.IsConvertedDB, IO.Path.GetDirectoryName(clsTable.OriginalDBName), clsTable.DataSource)
                            .Item(2, e.RowIndex).Value = .Item(6, e.RowIndex).Value
                            .Item(7, e.RowIndex).Value = IIf(clsTable.IsConvertedDB, IO.Path.GetFileName(clsTable.OriginalDBName), clsTable.TableFile)
                            .Item(8, e.RowIndex).Value = My.Computer.FileSystem.FileExists(clsTable.DataSource & clsTable.TableFile)
                        Case clsTable.enumTableType.DatabaseFile
                            .Item(6, e.RowIndex).Value = clsTable.DataSource
                            .Item(7, e.RowIndex).Value = clsTable.TableFile
                            .Item(8, e.RowIndex).Value = My.Computer.FileSystem.FileExists(clsTable.DataSource & clsTable.TableFile)
                            .Item(8, e.RowIndex).Value = My.Computer.FileSystem.FileExists(clsTable.DataSource)
                        ' A WRDB data table covers a whole folder, so existence is checked on the
                        ' directory, not a file.
                        Case clsTable.enumTableType.WRDBData
                            .Item(6, e.RowIndex).Value = clsTable.DataSource
                            .Item(7, e.RowIndex).Value = "(All Files)"
                            .Item(8, e.RowIndex).Value = My.Computer.FileSystem.DirectoryExists(clsTable.DataSource)
                        Case clsTable.enumTableType.BMD, clsTable.enumTableType.BMD2
                            .Item(6, e.RowIndex).Value = IO.Path.GetDirectoryName(clsTable.DataSource)
                            .Item(7, e.RowIndex).Value = IO.Path.GetFileName(clsTable.DataSource)
                            .Item(8, e.RowIndex).Value = My.Computer.FileSystem.FileExists(clsTable.DataSource)
                    End Select
                Else
                    ' Cancelling the reselect dialog leaves the row unchanged.
                    frmReselect.Dispose()
                End If
            End If
        End With
    End Sub

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        Dim blnMissing As Boolean = False
        ' Any row whose existence flag is False marks the set as missing.
        For Each objRow As DataGridViewRow In dgTables.Rows
            If Not objRow.Cells(8).Value Then blnMissing = True
        Next
        If blnMissing Then
            ' Cancel in the warning returns to this dialog for more reselection. Choosing OK falls
            ' through and closes with an OK result despite the missing rows.
            If modCommon.WarningMsg("One or more files or tables were missing and were not reselected. Do you want to continue anyway?" &
                        "\n\n\t\b Click 'OK' to ignore these files or tables and drop all associated series" &
                        "\n\t\b Click 'Cancel' to return to the dialog and reselect the files or tables",
                        "", Nothing, False, "WRDB Warning") = DialogResult.Cancel Then
                Exit Sub
            End If
        End If
        DialogResult = DialogResult.OK
        Close()
    End Sub
End Class
