' Opens data when the graph form first appears, and exports graph tabs to Excel. On display it
' either reopens the last session or, for a file passed in LoadFile, picks a loader by file
' extension, builds a clsTable and adds it to OpenTables. Any non-.graph file that gets this far
' then has ManageSeries(False) applied. Any failure goes to the shared error dialog, and the form
' is re-enabled in every case.
Imports BMD2Net
Imports ExplorerTree
Imports System.IO
Imports System.Runtime.InteropServices
Imports ZedGraph
Imports WRDB.Controls

Partial Public Class frmGraph
    Inherits System.Windows.Forms.Form

#Region " EVENTS "

    Private Async Sub frmGraph_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Try
            Refresh()
            ResetTitleBar()
            mnuFileExit.Text = "E&xit WRDB Graph"
            mnuHelpAbout.Text = "&About WRDB Graph"
            Me.Opacity = 100
            ' Either the LoadLast flag or the stored AutoLoad setting restores the last session,
            ' and any LoadFile is then ignored.
            If LoadLast Or GetSetting("WRDB6", "General", "AutoLoad", "False") Then
                mnuFileOpenLast.PerformClick()
            Else
                Dim Confirm As Boolean = GetSetting("WRDB6", "General", "ConfirmTables", "False")
                If LoadFile <> "" Then
                    If My.Computer.FileSystem.FileExists(LoadFile) Then
                        LoadFile = LoadFile.Replace("/", "\")
                        ' Upper-casing the path makes the extension match case-insensitive, so
                        ' "data.Bmd" and "data.BMD" both reach the .BMD branch.
                        Select Case Path.GetExtension(LoadFile.ToUpper)
                            Case ".GRAPH"
                                Await LoadSettings(LoadFile, False, Confirm, Nothing)
                                GroupFileName = LoadFile
                                ResetTitleBar()
                            Case ".BMD"
                                Dim t As New clsTable(LoadFile, ExpertMode)
                                ' A failed table build leaves through Exit Try, so the Finally
                                ' still runs but ManageSeries is skipped and nothing is added to
                                ' OpenTables.
                                If Not t.CreateBMDTable(LoadFile, "") Then Exit Try
                                OpenTables.Add(t)
                            Case ".BMD2"
                                Dim t As New clsTable(LoadFile, ExpertMode)
                                If Not t.CreateBMD2Table(LoadFile, "") Then Exit Try
                                OpenTables.Add(t)
                            Case ".OUT", ".AIR"
                                Dim t As New clsTable(LoadFile, ExpertMode)
                                If Not t.CreateWRDBDataTable(LoadFile, "") Then Exit Try
                                OpenTables.Add(t)
                            Case ".TXT", ".CSV", ".DBF", ".DB"
                                Dim t As New clsTable(LoadFile, ExpertMode)
                                If Not t.CreateDatabaseFileTable(Path.GetDirectoryName(LoadFile), Path.GetFileName(LoadFile), "") Then Exit Try
                                OpenTables.Add(t)
                            ' Any extension not listed above is treated as a database, and the
                            ' user picks a table from it.
                            Case Else ' otherwise it should be a db so open the db and select the table.
                                Dim dlg As New frmSelectTable(LoadFile, ExpertMode)
                                Try
                                dlg.InitialDatabaseFile = LoadFile
                                If dlg.ShowDialog(Me) = DialogResult.OK Then
                                    Dim t As clsTable = dlg.SelectedTables(0)
                                    If t Is Nothing Then
                                        ' The jump leaves both Try blocks, so the dialog is still
                                        ' disposed and the outer Finally still re-enables the form
                                        ' before ErrorExit.
                                        GoTo ErrorExit
                                    End If
                                    OpenTables.Add(t)
                                End If
                                Finally
                                dlg.Dispose()
                                dlg = Nothing
                                End Try
                        End Select
                        ' .graph files skip ManageSeries. Every other type reaches it, including a
                        ' cancelled table dialog that added no table.
                        Select Case Path.GetExtension(LoadFile.ToUpper)
                            Case ".GRAPH"
                            Case Else
                                ManageSeries(False)
                        End Select
                    End If
                End If
            End If
        Catch ex As System.Exception
            frmError.ErrorMsg("", ex, Nothing)
        Finally
            ' This runs after success, error or Exit Try, so the form never stays disabled.
            Me.Enabled = True
            Me.Opacity = 100
        End Try
ErrorExit:

    End Sub

    Private Async Sub mnuFileExcel_Click(sender As Object, e As EventArgs) Handles mnuFileExcel.Click

        Dim begin As Integer
        Dim finish As Integer
        If ApplyToAllTabs Then
            begin = 0
            ' With 5 tabs, indices 0 to 3 are exported and the last tab is left out.
            finish = TabGraph.TabCount - 2
        Else
            begin = TabGraph.SelectedIndex
            finish = begin
        End If
        For i As Integer = begin To finish
            ' Each tab's export is awaited before the next one starts, so the exports run one at a
            ' time in tab order.
            Await ActiveGraphTab(i).SendToExcelAsync()
        Next
    End Sub

#End Region

End Class
