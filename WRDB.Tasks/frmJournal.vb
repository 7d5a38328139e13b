Imports System.Data.Common
Imports WRDB.Data

''' <summary>
''' Journal of changes made to project tables (support table Journal: Table_Name, Time_Stamp,
''' User_Init, Entry_Type, Description, Source, Record_Count). The form asks the user for a
''' description that is added to the entries that follow, until cleared.
''' </summary>
Public Class frmJournal

    Public Enum enumJournalEntry
        Append
        Archive
        Calculate
        Change
        CreateTbl
        DataEntry
        Delete
        DeleteTbl
        Download
        Edit
        Import
        Misc
        Restore
        Transfer
        UPDATED
        Validate
    End Enum

    ''' <summary>
    ''' Description entered by the user; used by entries given no description of their own.
    ''' </summary>
    Public Shared Property JournalDescription As String = ""

    Public Shared Sub GetJournalDescription()
        Using frm As New frmJournal
            frm.txtDescription.Text = JournalDescription
            If frm.ShowDialog() = DialogResult.OK Then JournalDescription = frm.txtDescription.Text.Trim
        End Using
    End Sub

    Public Shared Sub ClearJournalDescription()
        JournalDescription = ""
    End Sub

    ''' <summary>
    ''' Adds an entry for the table; blank initials are the user's, a missing time stamp is now.
    ''' Errors are shown unless Silent.
    ''' </summary>
    Public Shared Sub AddJournalEntry(Project As clsProject, TableName As String, EntryType As enumJournalEntry, Optional RecordCount As Integer = 0,
                                      Optional Description As String = "", Optional Source As String = "", Optional UserInit As String = "",
                                      Optional TimeStamp As Date = Nothing, Optional Silent As Boolean = False)
        ' a miscellaneous entry is the user's own note (Add Journal Entry...): its description is asked here
        If EntryType = enumJournalEntry.Misc AndAlso Description = "" AndAlso Not Silent Then
            Using frm As New frmJournal
                frm.txtDescription.Text = JournalDescription
                If frm.ShowDialog() <> DialogResult.OK OrElse frm.txtDescription.Text.Trim = "" Then Exit Sub
                Description = frm.txtDescription.Text.Trim
            End Using
        End If
        Try
            Dim db As clsDB = Project.DB
            Dim Values As New Dictionary(Of String, Object) From {
                {"Table_Name", TableName},
                {"Time_Stamp", If(TimeStamp = Date.MinValue, Now, TimeStamp)},
                {"User_Init", Strings.Left(If(UserInit = "", ApplicationSettings.UserName, UserInit), 3)},
                {"Entry_Type", EntryType.ToString},
                {"Description", If(Description = "", JournalDescription, Description)},
                {"Source", Source},
                {"Record_Count", RecordCount}}
            Using conn As DbConnection = db.CreateConnection
                conn.Open()
                Using cmd As DbCommand = db.CreateCommand($"INSERT INTO {Project.FullTableName(clsProject.enumTableTypes.Journal)} ({String.Join(",", Values.Keys)}) VALUES ({String.Join(",", Values.Keys.Select(Function(k) db.ParameterName(k)))})", conn)
                    For Each kvp In Values
                        clsImport.AddParameter(db, cmd, db.ParameterName(kvp.Key), kvp.Value)
                    Next
                    cmd.ExecuteNonQuery()
                End Using
            End Using
        Catch ex As Exception
            If Not Silent Then WarningMsg("Unable to add an entry to the Journal table.", "", ex)
        End Try
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        DialogResult = DialogResult.OK
        Close()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        DialogResult = DialogResult.Cancel
        Close()
    End Sub

End Class
