' Edits a custom color scheme held in GISForm.AnimationInfo.CustomScheme, a list of (minimum
' value, color) pairs shown in a two-column grid. Loading a file, auto-filling and changing the
' category count all rewrite that shared list first and then call FillGrid, which rebuilds the
' grid from it and syncs the count control. Grid edits reach the list only when Apply copies rows
' back by index, sets OverrideScheme and redraws the map and legend. Schemes go to INI-style files
' with a Version key plus one key per minimum value.
Imports System.Globalization
Imports WRDB.Controls
Imports WRDB.Data

Public Class frmColorScheme
    ''' <summary>
    ''' Save and load both use this section, so files written here can be read back here.
    ''' </summary>
    Private Const SectionName As String = "CustomScheme"

    Private dgvCategories As DGVEditor
    ''' <summary>
    ''' Seeded from the clock tick count and shared by the randomize link and by new rows added when
    ''' the category count grows.
    ''' </summary>
    Private rand As New Random(My.Computer.Clock.TickCount)

#Region "Form"
    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub btnLoad_Click(sender As Object, e As EventArgs) Handles btnLoad.Click
        Try
            Dim loadDLG As New OpenFileDialog
            With loadDLG
                .AddExtension = True
                .CheckFileExists = True
                .CheckPathExists = True
                .DefaultExt = ".GISLyr"
                .Filter = "GIS Layer Colors|*.GISLyr"
                .Multiselect = False

                If .ShowDialog(Me) = DialogResult.OK Then
                    ' The list is cleared before reading, so a loaded file replaces the scheme
                    ' instead of merging with it.
                    GISForm.AnimationInfo.CustomScheme.Clear()

                    Dim tmpFile As New clsIniFile(.FileName, False)
                    Dim version As Integer = Val(tmpFile.GetKeyText(SectionName, "Version", 1))

                    For Each key In tmpFile.GetKeyNames(SectionName)
                        ' Every key except Version is a minimum value in invariant format,
                        ' matching what Save writes, and its text is a color name turned back into
                        ' a color by Color.FromName.
                        If key <> "Version" Then GISForm.AnimationInfo.CustomScheme.Add(Tuple.Create(Double.Parse(key, Globalization.CultureInfo.InvariantCulture), Color.FromName(tmpFile.GetKeyText(SectionName, key))))
                    Next

                    tmpFile = Nothing
                    FillGrid()
                End If
            End With
            loadDLG.Dispose()
            loadDLG = Nothing
        Catch ex As Exception
            frmError.ErrorMsg("", ex, Nothing)
        End Try
    End Sub

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        Try
            Dim saveDLG As New SaveFileDialog
            With saveDLG
                .AddExtension = True
                .CheckFileExists = False
                .CheckPathExists = True
                .CreatePrompt = False
                .DefaultExt = ".GISLyr"
                .Filter = "GIS Layer Colors|*.GISLyr"
                .OverwritePrompt = True

                If .ShowDialog(Me) = DialogResult.OK Then
                    ' The old file is removed before writing, so only the current rows end up in
                    ' it.
                    modCommon.DeleteFileIfExists(.FileName)
                    Dim tmpFile As New clsIniFile(.FileName, True)
                    tmpFile.SetKeyText(SectionName, "Version", "1", "alwayscreate")

                    For idx As Integer = 0 To dgCategories.Rows.Count - 1
                        ' N3 with the invariant culture turns 1234.5 into "1,234.500", which
                        ' Double.Parse in Load accepts. Rows whose values round to the same three
                        ' decimals share one key.
                        tmpFile.SetKeyText(SectionName, CDbl(dgCategories.Rows(idx).Cells(0).Value).ToString("N3", CultureInfo.InvariantCulture), dgCategories.Rows(idx).Cells(1).Value, "alwayscreate")
                    Next

                    tmpFile.Save("")
                    tmpFile = Nothing
                End If
            End With
            saveDLG.Dispose()
            saveDLG = Nothing
        Catch ex As Exception
            frmError.ErrorMsg("", ex, Nothing)
        End Try
    End Sub

    Private Sub frmColorScheme_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        SaveWindowPos("WRDB6", Me)
    End Sub

    Private Sub frmColorScheme_Load(sender As Object, e As EventArgs) Handles Me.Load
        GetWindowPos("WRDB6", Me, ApplicationSettings.SingleScreen)

        dgvCategories = New DGVEditor(dgCategories)

        With dgvCategories
            .SetHeadings("Min Value~Assigned Color", True, GISForm.AnimationInfo.CustomScheme.Count)
            ' Row deletion is off because the row count follows udNumCat, and Apply writes rows
            ' back into the list by index.
            .DataGridView.AllowUserToDeleteRows = False

            .SetColumnFormat(DGVEditor.enumColumnTypes.Color, 1, True)

            'Format columns
            .DataGridView.Columns(0).DefaultCellStyle.Format = "0.000"
        End With

        FillGrid()
    End Sub

    Private Sub lnkAutoFill_LinkClicked(sender As Object, e As EventArgs) Handles lnkAutoFill.LinkClicked
        Dim NumC As Integer = udNumCat.Value

        With GISForm.AnimationInfo
            .CustomScheme.Clear()

            For c As Integer = 0 To NumC - 1
                ' The gradient position runs from 0 to 1: with five categories c gives 0, 0.25,
                ' 0.5, 0.75 and 1. The color is snapped to a picker color so the grid can show it
                ' by name.
                Dim thisColor As Color = ClosestKnownColor(GISForm.GradientColor(c / (NumC - 1)))
                Dim Step1 As Double
                Dim thisVal As Double

                ' With Min 0, Max 50 and five categories the step is 10, giving thresholds 0, 10,
                ' 20, 30 and 40. A NaN or infinite range falls back to a step of 100.
                Step1 = (.MaxValue - .MinValue) / NumC
                If Double.IsNaN(Step1) Or Double.IsInfinity(Step1) Then Step1 = 100
                thisVal = .MinValue + (c * Step1)

                .CustomScheme.Add(Tuple.Create(thisVal, thisColor))
            Next
        End With

        FillGrid()
    End Sub

    Private Sub lnkRandomize_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkRandomize.LinkClicked
        Dim rColumn As DataGridViewColorPickerColumn = dgCategories.Columns(1)
        Dim colors As List(Of Color) = rColumn.SortedColors

        For idx As Integer = 0 To dgCategories.RowCount - 1
            ' Only the grid cells change here; the scheme list is updated on Apply.
            dgCategories(1, idx).Value = colors(rand.Next(colors.Count)).Name
        Next
    End Sub

    Private Sub udNumCat_ValueChanged(sender As Object, e As EventArgs) Handles udNumCat.ValueChanged
        ' Shrinking drops entries from the end. Growing appends entries whose minimum value is
        ' their index, with a random color: going from 3 to 5 adds values 3 and 4.
        If GISForm.AnimationInfo.CustomScheme.Count > udNumCat.Value Then GISForm.AnimationInfo.CustomScheme.RemoveRange(udNumCat.Value, GISForm.AnimationInfo.CustomScheme.Count - udNumCat.Value)

        For value As Decimal = GISForm.AnimationInfo.CustomScheme.Count To udNumCat.Value - 1
            Dim colors As List(Of Color) = DirectCast(dgCategories.Columns(1), DataGridViewColorPickerColumn).SortedColors

            GISForm.AnimationInfo.CustomScheme.Add(Tuple.Create(CDbl(value), colors(rand.Next(colors.Count))))
        Next

        FillGrid()
    End Sub

    Private Function ClosestKnownColor(ExactColor As Color) As Color
        Dim Distance As Double
        Dim ClosestColor As Color
        Dim TestDistance As Double = Double.MaxValue

        For Each thisColor As Color In DirectCast(dgCategories.Columns(1), DataGridViewColorPickerColumn).SortedColors
            ' Squared RGB distance. Strict less-than keeps the earlier sorted color on a tie, and
            ' Transparent is never chosen.
            Distance = (CInt(thisColor.R) - ExactColor.R) ^ 2 + (CInt(thisColor.G) - ExactColor.G) ^ 2 + (CInt(thisColor.B) - ExactColor.B) ^ 2
            If Distance < TestDistance And thisColor <> Color.Transparent Then
                ClosestColor = thisColor
                TestDistance = Distance
            End If
        Next

        Return ClosestColor
    End Function

    Private Sub FillGrid()
        With dgvCategories
            .DataGridView.Rows.Clear()

            For Each item In GISForm.AnimationInfo.CustomScheme
                .AddRowItems(item.Item1, item.Item2.Name)
            Next
        End With

        ' If this changes the value, udNumCat_ValueChanged runs, finds the list already the right
        ' size and just refills the grid.
        udNumCat.Value = GISForm.AnimationInfo.CustomScheme.Count
    End Sub

    Private Async Sub btnApply_Click(sender As Object, e As EventArgs) Handles btnApply.Click
        Dim thisForm As frmGIS = modGIS.GISForm
        Using cts As New Threading.CancellationTokenSource

            For idx As Integer = 0 To dgCategories.Rows.Count - 1
                With dgCategories.Rows(idx)
                    ' Each row overwrites the entry at the same index. Colors are rebuilt from
                    ' their names in the grid.
                    GISForm.AnimationInfo.CustomScheme(idx) = Tuple.Create(CDbl(.Cells(0).Value), Color.FromName(.Cells(1).Value))
                End With
            Next

            thisForm.AnimationInfo.OverrideScheme = True

            ' Without a data layer the grid is refreshed asynchronously, and the grid scheme is
            ' built only if that refresh returns True. Otherwise the polygons are redrawn.
            If thisForm.AnimationInfo.DataLayer Is Nothing Then
                If Await thisForm.RefreshGridAsync(GISForm.prog, cts.Token) Then thisForm.CreateGridScheme(thisForm.prog, cts.Token)
            Else
                thisForm.RefreshPolygons()
            End If

            thisForm.DrawLegend()
        End Using
    End Sub
#End Region
End Class
