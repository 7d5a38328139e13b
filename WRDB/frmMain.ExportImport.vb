' Provides three data-moving actions on the main form: copying selected records into a chosen LSPC
' Access database through a dialog, writing one delimited date/result file per station under a
' folder per PCode, and moving selected rows to a working table by saving them and then deleting
' them from the source. Both export functions first await ConfirmSelectionAsync and return True
' without acting when it yields False. They return False when the user cancels. They report
' progress through an IProgress and finish by reporting Nothing and calling EnableMenus.
#Region "Imports"

Imports System.IO
Imports WRDB.Controls
Imports WRDB.Controls.modControls
Imports WRDB.Data
Imports WRDB.Data.modSettings
Imports WRDB.Download
Imports WRDB.Data.modCommon
Imports WRDB.Gis
Imports WRDB.Reports

#End Region

Partial Public Class frmMain
    Inherits Form

#Region "New Methods"

    ''' <summary>
    ''' Returns False when the file dialog is cancelled or the active browser holds no records, and
    ''' True after the export dialog closes.
    ''' </summary>
    Private Async Function ExportLSPC(ByVal prog As IProgress(Of clsProgress)) As Task(Of Boolean)
        If Not Await ConfirmSelectionAsync() Then Return True

        ' CheckFileExists limits the choice to an existing database, and the name is prefilled
        ' with the path saved by the last successful pick.
        Dim dlG As New OpenFileDialog With {
            .AddExtension = True,
            .CheckPathExists = True,
            .FileName = GetSetting("WRDB6", "LSPCExport", "Database", ""),
            .SupportMultiDottedExtensions = False,
            .DefaultExt = ".mdb",
            .Filter = "LSPC Access Database File (*.mdb)|*.mdb",
            .CheckFileExists = True,
            .ValidateNames = True
        }

        Dim LSPCDatabase As String
        If dlG.ShowDialog(Me) = DialogResult.OK Then
            LSPCDatabase = dlG.FileName
            SaveSetting("WRDB6", "LSPCExport", "Database", LSPCDatabase)
        Else
            Return False
        End If
        dlG = Nothing

        Dim rstX = clsProject.SelectedData
        If Await ActiveBrowser.GetRecordCountAsync = 0 Then
            WarningMsg("You must select some records before you can use this utility.")
            Return False
        End If

        Dim F = New frmExportLSPC(LSPCDatabase, prog)
        ' Any exception from the export dialog is swallowed, and Finally still closes and disposes
        ' the form.
        Try
            F.ShowDialogEx(Me)
        Catch ex As Exception
        Finally
            F.Close()
            F.Dispose()
        End Try
        F = Nothing

        prog.Report(Nothing)

        EnableMenus()

        Return True
    End Function

    ''' <summary>
    ''' Writes the files from the selected table using one shared open connection, with a reader per
    ''' station and PCode pair.
    ''' </summary>
    Private Async Function ExportMultFiles(ByVal progAll As IProgress(Of clsProgress)) As Task(Of Boolean)
        If Not Await ConfirmSelectionAsync() Then Return True

        Using cts = New CancellationTokenSourceEx(Cancellation)
            Using CN = Project.DB.CreateConnection
                Await CN.OpenAsync

                Dim frm As New frmExportMult
                If frm.ShowDialogEx(Me) = DialogResult.Cancel Then
                    frm.Dispose()
                    Return False
                End If

                ' Menus are disabled only after the options dialog is accepted, so a cancel leaves
                ' them untouched.
                EnableMenus(False)

                progAll.Report(New clsProgress("Initiating multiple export;", 0))
                Dim PCode As String
                Dim stat As List(Of String)
                Dim PCodes = Project.DB.GetRecordList(clsProject.SelectedData, "PCode")
                Dim strPath As String
                Dim SQL As String
                Dim file As StreamWriter
                Dim StationID As String
                For Each PCode In PCodes ' describe records
                    ' The position comes from IndexOf, so with four PCodes the third reports 2 of
                    ' 3; a repeated PCode would report its first position.
                    progAll.Report(New clsProgress($"Exporting PCode = {PCode};", PCodes.IndexOf(PCode), PCodes.Count - 1))
                    strPath = Path.Combine(frm.txtDestFolder.Text, PCode)

                    Try
                        ' Clearing the folder first keeps station files from an earlier run from
                        ' surviving. Delete and create failures are ignored, and any resulting
                        ' problem only surfaces when the StreamWriter opens.
                        DeleteDirectoryIfExists(strPath)
                    Catch ex As Exception

                    End Try

                    Try
                        My.Computer.FileSystem.CreateDirectory(strPath)
                    Catch ex As Exception

                    End Try

                    ' Quotes are doubled so a value such as Ab'c becomes Ab''c and stays inside
                    ' the SQL literal.
                    stat = Project.DB.GetRecordList(clsProject.SelectedData, "Station_ID", $"WHERE PCode='{PCode.Replace("'", "''")}'")
                    For Each StationID In stat
                        ' Ordering by Date_Time makes each station file chronological.
                        SQL = $"SELECT 
    Dta.Date_Time,
    Dta.Result 
FROM 
    {Project.FullTableName(clsProject.enumTableTypes.Selected)} Dta 
WHERE 
    Dta.Station_ID='{StationID.Replace("'", "''")}' 
    AND Dta.PCode='{PCode.Replace("'", "''")}' 
ORDER BY 
    Dta.Date_Time"
                        Dim ext As String = ""
                        ' Only a format containing "Comma" gives .csv; tab and space formats both
                        ' give .txt.
                        If frm.cboFileFormat.Text.Contains("Comma") Then
                            ext = "csv"
                        Else
                            ext = "txt"
                        End If
                        ' The False argument overwrites any existing file of the same name.
                        file = New StreamWriter($"{strPath}\{StationID}.{ext}", False)
                        Using file
                            Using dr = Await Project.DB.ExecuteReaderAsync(SQL, CN)

                                ' A Nothing reader ends the loop, leaving an empty file, and
                                ' cancellation is checked on every row.
                                Do While dr IsNot Nothing AndAlso Await dr.ReadAsync(cts.Token)
                                    cts.Token.ThrowIfCancellationRequested()

                                    ' A null date becomes 1/1/2000 and a null result becomes 0, so
                                    ' every row still writes a line.
                                    Dim dtObj As Object = TestNull(dr.GetValue(0), MyCDate("1/1/2000"))
                                    Dim tstamp = MyCDate(dtObj).ToString(MyDateTimeFormat)
                                    Dim value As Double = TestNull(dr.GetValue(1), 0)
                                    If frm.cboDateFormat.Text.Contains("Julian") Then
                                        ' Julian output is the number of days since the reference
                                        ' date to four decimals, so 36 hours after it gives
                                        ' "1.5000". N4 uses the current culture, so 1234.5 days
                                        ' prints as "1,234.5000" under en-US.
                                        Dim T = MyCDate(dtObj).Subtract(frm.dtRefDate.Value)
                                        tstamp = T.TotalDays.ToString("N4")
                                    ElseIf frm.cboDateFormat.Text.Contains("Universal") Then
                                        tstamp = MyCDate(dtObj).ToString("yyyy-MM-dd HH:mm:ss", Globalization.CultureInfo.InvariantCulture)
                                    End If

                                    ' Tab is the delimiter unless the format names Space or Comma.
                                    Dim delim As Char = vbTab
                                    If frm.cboFileFormat.Text.Contains("Space") Then
                                        delim = " "
                                    ElseIf frm.cboFileFormat.Text.Contains("Comma") Then
                                        delim = ","
                                    End If
                                    ' Results are rounded to three decimals, so 2.34567 is written
                                    ' as 2.346.
                                    Dim row = $"{tstamp}{delim}{Math.Round(value, 3)}"
                                    file.WriteLine(row)
                                Loop
                            End Using
                        End Using
                    Next
                Next
                progAll.Report(Nothing)
                EnableMenus()
                frmInfoMsg.ShowInfoMsg("Export Multiple", $"All stations and PCodes have been exported to Paradox tables under the directory {frm.txtDestFolder.Text}.")

                frm = Nothing
            End Using
        End Using

        Return True
    End Function

#End Region

#Region "Original Methods"

    ''' <summary>
    ''' Runs SaveTable to copy the selection, asks for confirmation, then deletes from the source
    ''' using the WHERE part of the last query.
    ''' </summary>
    Private Async Sub mnuSaveMove_Click(sender As Object, e As EventArgs) Handles mnuSaveMove.Click
        If Not Await CheckTableSchema(ActiveTableName, prog) Then Return

#Disable Warning BC42105
        Using cts = New CancellationTokenSourceEx(Cancellation)
#Enable Warning BC42105

            ShowAllRecordsWarning()

            Dim frm = ActiveBrowser
            Dim tn = Await SaveTable(prog)
            ' An empty table name means nothing was saved, so deletion is skipped.
            If tn = "" OrElse WarningMsg($"The selected records have been placed in the destination Working table {tn}. Are you sure that you want to delete these records now from the source table {frm.TableName}?") <> DialogResult.OK Then
                Return
            End If

            frm.Activate()
            Dim delSQL1 = ""
            ' The "Dta." prefix is stripped because the DELETE names the table without that alias.
            ' Without a " WHERE ", delSQL1 stays empty and the delete is unfiltered apart from any
            ' Owner clause.
            Dim sr = FormatSQL(ApplicationSettings.GetKey(modSettings.enumKey.LastQuerySQL, "").Replace("Dta.", ""), True)
            If sr.ToUpper.Contains(" WHERE ") Then
                delSQL1 = sr.Substring(sr.ToUpper.IndexOf(" WHERE "))
            End If

            ' For these users, the owner condition restricts deletion to their own rows, appended
            ' with WHERE or AND depending on whether a filter already exists.
            If Not Project.IsLoggedIn AndAlso Not Project.IsMinUserRole(clsProject.enumRoles.Supervisor) Then
                delSQL1 &= $" {IIf(delSQL1 = "", "WHERE", "AND")} Owner ='{ApplicationSettings.UserName.Replace("'", "''")}'"
            End If
            Dim delSQL = $"DELETE FROM {Project.FullTableName(ActiveTableName)} {delSQL1}"

            Dim RecCount = Await Project.DB.ExecuteNonQueryAsync(delSQL)
            Await frm.FillGridAsync

            ' Every open browser on the destination table, matched case-insensitively, is
            ' refreshed to show the moved rows.
            For Each pair In WRDBForms
                If TypeOf pair.Value Is frmBrowser AndAlso CType(pair.Value, frmBrowser).TableName.ToUpper = tn.ToUpper Then
                    CType(pair.Value, frmBrowser).Refresh()
                End If
            Next
            ' A failed command is signalled by RecCount equal to the SQLCommandException value
            ' rather than by an exception.
            If RecCount = clsProject.enumNonQueryExceptions.SQLCommandException Then
                WarningMsg($"An error occurred while trying to execute the command:{vbCrLf}{vbCrLf}{delSQL}")
            Else
                WarningMsg($"A total of {RecCount:N0} records have been moved from {frm.TableName} to {tn}.", , , , "Move to Table")
            End If

        End Using
    End Sub

#End Region

End Class
