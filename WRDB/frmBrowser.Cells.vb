Imports System.Data.Common
Imports WRDB.Data

Partial Public Class frmBrowser

    ''' <summary>The value of the last cell edit the virtual grid pushed (written back in CellValidated).</summary>
    Private PushedCell As (Row As Integer, Col As Integer, Value As Object) = (-1, -1, Nothing)
    ''' <summary>The cell last validated.</summary>
    Private ValidatedCell As (Row As Integer, Col As Integer) = (-1, -1)

    ''' <summary>
    ''' Result cells take the significant figures of the row's PCode (dictSigFigs, from the PCodes
    ''' table): -3 gives "E3" (1.235E+004), 2 gives "N2" (12,345.68).
    ''' </summary>
    Private Sub dgBrowser_CellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs) Handles dgBrowser.CellFormatting
        With dgBrowser
            If e.RowIndex < 0 OrElse Not .Columns(e.ColumnIndex).Name.ToUpper.EndsWith("RESULT") OrElse Not .Columns.Contains("PCode") Then Exit Sub
            Dim PCode As String = TestNull(.Item(.Columns("PCode").Index, e.RowIndex).Value, "")
            Dim SigFigs As Integer
            If Not dictSigFigs.TryGetValue(PCode, SigFigs) Then Exit Sub
            e.CellStyle.Format = If(SigFigs < 0, "E" & -SigFigs, "N" & SigFigs)
        End With
    End Sub

    Private Sub dgBrowser_CellValuePushed(sender As Object, e As DataGridViewCellValueEventArgs) Handles dgBrowser.CellValuePushed
        PushedCell = (e.RowIndex, e.ColumnIndex, e.Value)
        ' Mono raises CellValidated before CellValuePushed: the edit of a cell already validated is written now
        If ValidatedCell.Equals((e.RowIndex, e.ColumnIndex)) Then dgBrowser_CellValidated(sender, New DataGridViewCellEventArgs(e.ColumnIndex, e.RowIndex))
    End Sub

    ''' <summary>
    ''' In edit mode, writes the edited cell to its record (by RecID), codes in upper case, then drops
    ''' the cached pages so that the grid shows the record as stored.
    ''' </summary>
    Private Async Sub dgBrowser_CellValidated(sender As Object, e As DataGridViewCellEventArgs) Handles dgBrowser.CellValidated
        ValidatedCell = (e.RowIndex, e.ColumnIndex)
        If Not AllowEditing OrElse PushedCell.Row <> e.RowIndex OrElse PushedCell.Col <> e.ColumnIndex OrElse Not dgBrowser.Columns.Contains("RecID") Then Exit Sub
        Dim Value As Object = If(PushedCell.Value, DBNull.Value)
        PushedCell = (-1, -1, Nothing)
        Dim ColName As String = dgBrowser.Columns(e.ColumnIndex).Name
        If TypeOf Value Is String AndAlso ColName.ContainsAny(StringComparison.OrdinalIgnoreCase, "STATION_ID", "PCODE", "CCODE", "SCODE", "LCODE", "QCODE", "RCODE", "AGENCY") Then Value = Value.ToString.ToUpper
        Try
            Dim RecID As Object = dgBrowser.Item(dgBrowser.Columns("RecID").Index, e.RowIndex).Value
            Using cn As DbConnection = MyProject.DB.CreateConnection
                Await cn.OpenAsync
                Using cmd As DbCommand = cn.CreateCommand
                    cmd.CommandText = $"UPDATE {FullTableName} SET {MyProject.DB.GetValidObjectName(ColName.Replace("dta.", "").Replace("DTA.", ""))}=@Value WHERE RecID=@RecID"
                    For Each p In {("@Value", Value), ("@RecID", RecID)}
                        Dim prm As DbParameter = cmd.CreateParameter
                        prm.ParameterName = p.Item1
                        prm.Value = p.Item2
                        cmd.Parameters.Add(prm)
                    Next
                    Await cmd.ExecuteNonQueryAsync
                End Using
            End Using
            ApplicationSettings.ResetEditTime()
        Catch ex As Exception
            WarningMsg($"Unable to save the edit of {ColName}.", "", ex)
        End Try
        RefreshDisplay()
    End Sub

End Class
