' Edits named groups of stations, parameter codes or tracked tables. cboAvail picks which table
' pair is used, lstAvail lists every available item, and lstGroup holds the members of the group
' named in cboGroup. Picking a type reloads both lists through FillGroups, while the add and
' remove buttons change only the lists and set HasChanged. SaveChanges then writes lstGroup back
' for LastGroupName, so LastGroupName must name the group whose members are shown, even after
' cboGroup's text has moved on.
Imports System.Windows.Forms.ListBox
Imports WRDB.Controls
Imports WRDB.Data
Imports WRDB.Controls.modHelp

Imports enumHelpManuals = WRDB.Controls.modHelp.enumHelpManuals
Imports enumHelpTopics = WRDB.Controls.modHelp.enumHelpTopics

Public Class frmSupportGroup

    ''' <summary>
    ''' Set by every add and remove button, even when nothing moved, and cleared only after a
    ''' completed save; while it is False, SaveChanges writes nothing.
    ''' </summary>
    Private HasChanged As Boolean = False
    ''' <summary>
    ''' Index into cboAvail (0 stations, 1 parameter codes, 2 tracking), applied when the form
    ''' loads.
    ''' </summary>
    Friend InitialGroupType As Integer = 0
    ''' <summary>
    ''' Group whose members lstGroup shows; an empty value makes SaveChanges exit at once.
    ''' </summary>
    Private LastGroupName As String = ""

    ''' <summary>
    ''' These four names are set by cboAvail_SelectedIndexChanged and spliced into every query the
    ''' form builds.
    ''' </summary>
    Private SupportField As String
    Private GroupField As String
    Private SupportTable As String
    Private GroupTable As String

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub btnAddAll_Click(sender As Object, e As EventArgs) Handles btnAddAll.Click
        ' The Contains check keeps members unique, e.g. with group {A} and available {A, B}, only
        ' B is added.
        For Each item As String In lstAvail.Items
            If Not lstGroup.Items.Contains(item) Then
                lstGroup.Items.Add(item)
            End If
        Next
        HasChanged = True
    End Sub

    Private Sub btnAdd_Click(sender As Object, e As EventArgs) Handles btnAdd.Click
        For Each item As String In lstAvail.SelectedItems
            If Not lstGroup.Items.Contains(item) Then
                lstGroup.Items.Add(item)
            End If
        Next
        HasChanged = True
    End Sub

    ''' <summary>
    ''' Passing no SkipWarning means unsaved edits bring up a Yes/No prompt instead of being dropped
    ''' silently.
    ''' </summary>
    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        SaveChanges()
    End Sub

    Private Sub btnHelp_Click(sender As Object, e As EventArgs) Handles btnHelp.Click
        modHelp.ShowHelp(enumHelpManuals.WRDB, enumHelpTopics.BuildGroups)
    End Sub

    ''' <summary>
    ''' OK saves pending edits without the prompt.
    ''' </summary>
    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        SaveChanges(True)
    End Sub

    Private Sub btnRemoveAll_Click(sender As Object, e As EventArgs) Handles btnRemoveAll.Click
        lstGroup.Items.Clear()
        HasChanged = True
    End Sub

    Private Sub btnRemove_Click(sender As Object, e As EventArgs) Handles btnRemove.Click
        With lstGroup
            ' Walking backwards means removing index i never shifts the indices still to be
            ' checked; a forward loop would skip the item after each removal.
            For i As Integer = .Items.Count - 1 To 0 Step -1
                If .SelectedIndices.Contains(i) Then
                    .Items.RemoveAt(i)
                End If
            Next
        End With
        HasChanged = True
    End Sub

    Private Sub cboAvail_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboAvail.SelectedIndexChanged
        Try
            ' For tracking, group and support table are the same table, so a group is a column
            ' value on existing rows rather than separate rows.
            Select Case cboAvail.SelectedIndex
                Case 0
                    SupportTable = "Stations"
                    SupportField = "Station_ID"
                    GroupTable = "StaGrp"
                    GroupField = "StationGroup"
                Case 1
                    SupportTable = "PCodes"
                    SupportField = "PCode"
                    GroupTable = "PCodeGrp"
                    GroupField = "PCodeGroup"
                Case 2
                    SupportTable = "Tracking"
                    SupportField = "Temp_DB_Name"
                    GroupTable = "Tracking"
                    GroupField = "TableGroup"
                Case Else
                    SupportTable = ""
                    SupportField = ""
                    GroupTable = ""
                    GroupField = ""
            End Select
            With lstAvail
                .Items.Clear()
                .Items.AddRange(Project.DB.GetRecordList(SupportTable, SupportField, "").ToArray)
            End With
            FillGroups()
        Catch ex As Exception
            frmError.ErrorMsg("", ex, Nothing)
        End Try

    End Sub

    ''' <summary>
    ''' This event fires only for user picks, so setting SelectedIndex in Load raises no save
    ''' prompt.
    ''' </summary>
    Private Sub cboAvail_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboAvail.SelectionChangeCommitted
        SaveChanges()
    End Sub

    Private Sub cboGroup_KeyPress(sender As Object, e As KeyPressEventArgs) Handles cboGroup.KeyPress
        ' Enter moves focus away from cboGroup, which raises its Validated handler and loads the
        ' typed group; Handled suppresses the keystroke.
        If e.KeyChar = ControlChars.Cr Then
            lstAvail.Focus()
            e.Handled = True
        End If
    End Sub

    Private Sub FillGroups()
        lstGroup.Items.Clear()
        With cboGroup
            .Text = ""
            .Items.Clear()
            .Items.AddRange(Project.DB.GetRecordList(GroupTable, GroupField, "").ToArray)
            ' With no groups, placeholder text is shown and LastGroupName is cleared, so nothing
            ' saves until cboGroup_Validated records a name.
            If .Items.Count = 0 Then
                .Text = "New Group Name"
                LastGroupName = ""
            Else
                ' Setting SelectedIndex raises SelectedIndexChanged, which cboGroup_Validated
                ' handles, loading that group's members.
                If LastGroupName <> "" Then
                    .Text = LastGroupName
                Else
                    .SelectedIndex = 0
                End If
                LastGroupName = .Text
            End If
        End With
        lstAvail.SelectedItems.Clear()
    End Sub

    Private Sub frmSupportGroup_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        ' This raises cboAvail_SelectedIndexChanged, which fills both lists before the form
        ' appears.
        cboAvail.SelectedIndex = InitialGroupType
        modCommon.GetWindowPos("WRDB6", Me, ApplicationSettings.SingleScreen)

        'adjust images for high-scale 
        Call modHighDpiHelper.AdjustControlImagesDpiScale(Me)

    End Sub

    Private Sub lstAvail_DoubleClick(sender As Object, e As EventArgs) Handles lstAvail.DoubleClick
        btnAdd.PerformClick()
    End Sub

    Private Sub lstGroup_DoubleClick(sender As Object, e As EventArgs) Handles lstGroup.DoubleClick
        btnRemove.PerformClick()
    End Sub


    Private Sub SaveChanges(Optional ByVal SkipWarning As Boolean = False)
        Try
            If LastGroupName = "" Then Exit Sub
            If HasChanged Then
                If SkipWarning OrElse
                    MessageBox.Show("You have modified a group; do you want to save your changes before closing the form?",
                                     "Warning", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = DialogResult.Yes Then
                    With lstGroup
                        ' Tracking blanks the group on every row now in it and then sets it on
                        ' each listed row; other types delete the group's rows and insert one row
                        ' per member, e.g. group G with {X, Y} becomes rows (G, X) and (G, Y).
                        If cboAvail.SelectedIndex = 2 Then
                            'updating tracking table TableGroup field; just update existing records
                            Project.DB.ExecuteNonQuery($"UPDATE {Project.FullTableName(GroupTable)} " &
                                $"SET {GroupField}='' WHERE {GroupField}='{LastGroupName.Replace("'", "''")}'")
                            For Each Item As String In .Items
                                Project.DB.ExecuteNonQuery($"UPDATE {Project.FullTableName(GroupTable)} " &
                                    $"SET {GroupField}='{LastGroupName.Replace("'", "''")}' WHERE {SupportField}='{Item.Replace("'", "''")}'")
                            Next
                        Else
                            ' Returning on the first SQL error leaves HasChanged set, so the edits
                            ' can still be saved later.
                            If Project.DB.ExecuteNonQuery($"DELETE FROM {Project.FullTableName(GroupTable)} WHERE {GroupField}='{LastGroupName.Replace("'", "''")}'") = clsProject.enumNonQueryExceptions.SQLCommandException Then Exit Sub
                            For Each Item As String In .Items
                                If Project.DB.ExecuteNonQuery($"INSERT INTO {Project.FullTableName(GroupTable)} ({GroupField},{SupportField}) " &
                                    $"VALUES ('{LastGroupName.Replace("'", "''")}','{Item.Replace("'", "''")}')") = clsProject.enumNonQueryExceptions.SQLCommandException Then Exit Sub
                            Next
                        End If
                    End With
                    HasChanged = False
                    ' After a save, the combo text, possibly a newly typed name, becomes the
                    ' current group before the lists reload.
                    LastGroupName = cboGroup.Text
                    FillGroups()
                End If
            End If
        Catch ex As Exception
            frmError.ErrorMsg("", ex, Nothing)
        End Try
    End Sub

    Private Sub frmSupportGroup_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        SaveWindowPos("WRDB6", Me)
    End Sub

    Private Async Sub cboGroup_Validated(sender As Object, e As EventArgs) _
        Handles cboGroup.Validated, cboGroup.SelectedIndexChanged
        ' Names are kept upper case without apostrophes, e.g. "o'neil" becomes "ONEIL".
        cboGroup.Text = cboGroup.Text.ToUpper.Replace("'", "")
        ' SaveChanges runs before LastGroupName is updated, so pending edits go to the previous
        ' group, not the one just entered.
        SaveChanges()
        With lstGroup
            .Items.Clear()
            .Items.AddRange(
                (Await Project.DB.GetRecordListAsync(GroupTable, SupportField,
                                      $"WHERE {GroupField}='{cboGroup.Text}'", Nothing)).ToArray
            )
        End With
        LastGroupName = cboGroup.Text

    End Sub

End Class
