' Shows tabular data in a grid, filled either from a clsData reader as read-only text rows or from
' a shapefile's attribute table, which can be edited. Callers hand over one source through
' SetDataSource or SetShapeFile, and Refresh then rebuilds the grid from whichever field is set.
' The Edit menu toggles editing, which drives the grid's read-only state and the form title, and
' it opens frmEditTable for field changes. When editing is on, closing commits pending edits and
' saves the shapefile.
Imports DotSpatial.Data
Imports WRDB.Controls
Imports WRDB.Data
Imports WRDB.Data.modEnums
Imports WRDB.Data.modSettings

Public Class frmTable
    Private DataSource As clsData = Nothing
    Private dgvTable As DGVEditor
    Private GISShapefile As FeatureSet

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        If mnuEditEnable.Checked Then
            ' The grid's in-progress cell edit must reach the bound DataTable before AcceptChanges
            ' and Save run, or the last typed value would be lost.
            dgTable.EndEdit(DataGridViewDataErrorContexts.Commit)
            GISShapefile.DataTable.AcceptChanges()
            GISShapefile.Save()
        End If
        Me.Close()
    End Sub

    Private Sub frmTable_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' Save window position
        SaveWindowPos("WRDB6", Me)
    End Sub

    Private Sub frmTable_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' Set window position
            GetWindowPos("WRDB6", Me, ApplicationSettings.SingleScreen)

            ' Set up report format
            dgvTable = New DGVEditor(dgTable, Nothing, Nothing, Nothing, Nothing, Nothing)

            Me.Refresh()
        Catch ex As Exception
            frmError.ErrorMsg("", ex, Nothing)
        End Try
    End Sub

    Private Sub mnuEdit_DropDownItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) _
        Handles mnuEdit.DropDownItemClicked
        If e.ClickedItem Is mnuEditEnable Then
            mnuEditEnable.Checked = Not mnuEditEnable.Checked
            ' Any existing suffix is stripped before it is appended again, so repeated toggling
            ' never stacks " [Editing]" in the title.
            Me.Text = Me.Text.Replace(" [Editing]", "") & IIf(mnuEditEnable.Checked, " [Editing]", "")
            Me.Refresh()
            Return
        End If

        ' Otherwise, this is one of the field changing tools.
        Dim frm As New frmEditTable(GISShapefile, CType(mnuEdit.DropDownItems.IndexOf(e.ClickedItem) - 2, frmEditTable.enumFormType))
        If frm.ShowDialog() = DialogResult.OK Then
            Me.Refresh()
        End If
    End Sub
    ''' <summary>
    ''' Refresh re-derives the menu state, styling and columns each time it runs. If both sources
    ''' are set, DataSource wins.
    ''' </summary>
    Friend Overloads Sub Refresh()
        mnuEditAdd.Enabled = mnuEditEnable.Checked
        mnuEditRemove.Enabled = mnuEditEnable.Checked
        mnuEditRename.Enabled = mnuEditEnable.Checked

        With dgTable
            .SuspendLayout()

            .ReadOnly = Not mnuEditEnable.Checked

            ' Set up for dynamic views
            .AllowUserToOrderColumns = False
            .ColumnHeadersVisible = True
            .RowHeadersVisible = True

            ' Set columns
            .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomCenter

            ' Set cell formats
            If .DefaultCellStyle.Font.Size <> 8 OrElse .ColumnHeadersDefaultCellStyle.Font Is Nothing OrElse .ColumnHeadersDefaultCellStyle.Font.Size <> 8 OrElse Not .ColumnHeadersDefaultCellStyle.Font.Bold Then
                .DefaultCellStyle.Font = New Font(.DefaultCellStyle.Font.FontFamily, 8)
                .ColumnHeadersDefaultCellStyle.Font = New Font(.DefaultCellStyle.Font, FontStyle.Bold)
            End If

            ' Creat columns
            If DataSource IsNot Nothing Then
                ' From a database table
                .Columns.Clear()
                .Rows.Clear()
                DataSource.Rewind() ' Move to column names
                For Each s As String In DataSource.FieldNames
                    .Columns.Add(s, s)
                Next
                ' And evaluates both conditions, so rows stop once Read fails or NumRead passes
                ' 1000.
                While DataSource.Read = True And DataSource.NumRead <= 1000 ' Arbitrary limit (avoid memory overflow
                    Dim s(DataSource.FieldNames.Count - 1) As String
                    For i As Integer = 0 To DataSource.FieldNames.Count - 1
                        s(i) = DataSource(i)
                    Next
                    .Rows.Add(s)
                End While
                ' Rows from the database are plain copies, so editing cannot be switched on.
                mnuEditEnable.Enabled = False
                Me.Text = "WRDB GIS Data Table"
            ElseIf GISShapefile IsNot Nothing Then
                ' From the shapefile's data table
                .DataSource = GISShapefile.DataTable
                Me.Text = "WRDB GIS Attribute Table" & IIf(mnuEditEnable.Checked, " [Editing]", "")
            End If

            For i As Integer = 0 To dgTable.ColumnCount - 1
                .Columns(i).SortMode = DataGridViewColumnSortMode.NotSortable
            Next

            .AutoResizeColumns(DataGridViewAutoSizeColumnsMode.DisplayedCells)

            .ResumeLayout()
        End With
    End Sub
    ''' <summary>
    ''' Only the reference is stored here. The grid shows the data after Refresh runs.
    ''' </summary>
    Friend Sub SetDataSource(ByRef _DataSource As WRDB.Data.clsData)
        DataSource = _DataSource
    End Sub
    Friend Sub SetShapeFile(ByRef _GISShapeFile As FeatureSet)
        GISShapefile = _GISShapeFile
    End Sub
End Class
