Imports System.Threading
Imports WRDB.Controls
Imports WRDB.Data

Partial Public Class frmBrowser
    Inherits Form

    ''' <summary>
    ''' A browser of one table (or of the records an SQL statement returns) of a project.
    ''' </summary>
    Public Sub New(TableName As String, TableType As clsProject.enumTableTypes, SelectedProject As clsProject, prog As IProgress(Of clsProgress), SQL As String)
        Me.New()
        ' the selected-data browser (Select | Display Selected Data) is opened with no table name: it shows the selected data
        MyTableName = If(TableName = "" AndAlso TableType = clsProject.enumTableTypes.Selected, clsProject.SelectedData, TableName)
        MyTableFile = MyTableName
        MyTableType = TableType
        MyProject = SelectedProject
        Me.Prog = prog
        SqlString = If(SQL, "")
        MyTableIsView = MyProject.DB.ViewExists(MyTableName)
        IsLoading = True
        dgvBrowser = New DGVEditor(dgBrowser)
    End Sub

    ''' <summary>This browser's key in WRDBForms.</summary>
    Private ReadOnly FormKey As String = $"frmBrowser{Guid.NewGuid}"

#Region " Properties "

    Friend ReadOnly Property TableName As String
        Get
            Return MyTableName
        End Get
    End Property

    Friend ReadOnly Property FullTableName As String
        Get
            Return MyProject.FullTableName(MyTableName)
        End Get
    End Property

    Friend ReadOnly Property TableType As clsProject.enumTableTypes
        Get
            Return MyTableType
        End Get
    End Property

    Friend ReadOnly Property Project As clsProject
        Get
            Return MyProject
        End Get
    End Property

    ''' <summary>Records shown (for the owner filter in effect); -1 until counted.</summary>
    Friend ReadOnly Property MyRecordCount As Integer
        Get
            Return _MyRecordCount
        End Get
    End Property

    Friend ReadOnly Property GetRecordCount As Integer
        Get
            Return MyProject.GetRecordCount(If(SqlString = "", MyTableName, $"({SqlString})"), If(ShowAllOwnerRecords, "", ApplicationSettings.UserName))
        End Get
    End Property

    Friend Property AllowEditing As Boolean
        Get
            Return _AllowEditing
        End Get
        Set(value As Boolean)
            _AllowEditing = value
            SetCaption()
        End Set
    End Property

    ''' <summary>False shows only the user's own records (and those without owner).</summary>
    Friend Property ShowAllOwnerRecords As Boolean
        Get
            Return _ShowAllOwnerRecords
        End Get
        Set(value As Boolean)
            _ShowAllOwnerRecords = value
        End Set
    End Property

#End Region

#Region " Methods "

    Friend Sub SetCaption()
        MyFormCaption = $"{MyTableName}{If(MyProject Is modWRDB.Project, "", $" ({MyProject.Name})")}"
        Text = MyFormCaption & If(_AllowEditing, EditCaption, "")
    End Sub

    Friend Shared Sub SetAllCaptions()
        For Each brw In Application.OpenForms.OfType(Of frmBrowser)
            brw.SetCaption()
        Next
    End Sub

    ''' <summary>Closes the browsers of selected records, which no longer match once data have changed.</summary>
    Friend Sub CloseSelectedRecordsBrowser()
        For Each brw In Application.OpenForms.OfType(Of frmBrowser).ToList
            If brw IsNot Me AndAlso brw.MyTableType = clsProject.enumTableTypes.Selected Then brw.Close()
        Next
    End Sub

    ''' <summary>Drops the cached pages so that the grid reads its rows again.</summary>
    Friend Sub RefreshDisplay()
        PageCache?.Clear()
        dgBrowser.Invalidate()
    End Sub

    ''' <summary>Ends the grid's edit; True when nothing is left unsaved.</summary>
    Friend Function SaveEdits() As Boolean
        If Not dgBrowser.IsCurrentCellDirty Then Return True
        Return dgBrowser.EndEdit()
    End Function

    ''' <summary>
    ''' The SQL of one page of records: the table (or the browser's SQL), the owner filter, the sort
    ''' fields, then rowsPerPage rows from lowerPageBoundary.
    ''' </summary>
    Friend Function DataPageSQL(lowerPageBoundary As Integer, rowsPerPage As Integer) As String
        Dim Source As String = If(SqlString = "", MyProject.FullTableName(MyTableName), $"({SqlString})")
        Dim Where As String = If(ShowAllOwnerRecords OrElse SqlString <> "" OrElse Not PageCache?.TableTemplate?.Columns.Contains("Owner"), "",
                                 $" WHERE (Dta.Owner = '{ApplicationSettings.UserName.Replace("'", "''")}' OR Dta.Owner IS NULL)")
        Dim OrderBy As String = If(lstSortFields.Count > 0, String.Join(",", lstSortFields), If(SqlString = "" AndAlso Not MyTableIsView, "Dta.RecID", "1"))
        Dim sql As String = $"SELECT * FROM {Source} Dta{Where} ORDER BY {OrderBy}"
        Select Case MyProject.DB.DatabaseType
            Case clsDB.enumDBType.SQL_Server, clsDB.enumDBType.Oracle
                Return $"{sql} OFFSET {lowerPageBoundary} ROWS FETCH NEXT {rowsPerPage} ROWS ONLY"
            Case Else
                Return $"{sql} LIMIT {rowsPerPage} OFFSET {lowerPageBoundary}"
        End Select
    End Function

#End Region

#Region " Events "

    Private Sub frmBrowser_Load(sender As Object, e As EventArgs) Handles Me.Load
        WRDBForms.Add(FormKey, Me)
        _ShowAllOwnerRecords = MyProject.IsLoggedIn
        SetCaption()
    End Sub

    Private Sub frmBrowser_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        ' the selected-data browser views the active table's selection: the active table stays the one selected from
        If MyTableType <> clsProject.enumTableTypes.Selected Then ActiveBrowser = Me
        MainForm?.EnableBrowserMenus()
    End Sub

    Private Sub frmBrowser_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If Not SaveEdits() Then e.Cancel = True : Exit Sub
        Cancellation.CancelAll()
    End Sub

    Private Sub frmBrowser_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        WRDBForms.Remove(FormKey)
        If ActiveBrowser Is Me Then ActiveBrowser = Nothing
        MainForm?.EnableBrowserMenus()
    End Sub

    Private Sub frmBrowser_ResizeEnd(sender As Object, e As EventArgs) Handles Me.ResizeEnd
        dgBrowser.Invalidate()
    End Sub

    Private Sub btnOptions_Click(sender As Object, e As EventArgs) Handles btnOptions.Click
        mnuOptions.Show(btnOptions, New Point(0, btnOptions.Height))
    End Sub

    ''' <summary>The options menu shows the main Edit menu's current states.</summary>
    Private Sub mnuOptions_Opening(sender As Object, e As ComponentModel.CancelEventArgs) Handles mnuOptions.Opening
        mnuOptionsDropdowns.Checked = MainForm.mnuEditDropdowns.Checked
        mnuOptionsEdit.Checked = AllowEditing
        mnuOptionsShowAll.Checked = ShowAllOwnerRecords
    End Sub

    ''' <summary>Ends editing in the grid as Edit | Edit in Grid does.</summary>
    Private Sub btnEndEdit_Click(sender As Object, e As EventArgs) Handles btnEndEdit.Click
        If AllowEditing AndAlso MainForm.mnuEditGrid.Checked Then MainForm.mnuEditGrid.PerformClick()
    End Sub

    Private Sub btnJournal_Click(sender As Object, e As EventArgs) Handles btnJournal.Click
        frmJournal.GetJournalDescription()
    End Sub

    Private Sub btnHelp_Click(sender As Object, e As EventArgs) Handles btnHelp.Click
        ShowHelp(modHelp.enumHelpManuals.WRDB, modHelp.enumHelpTopics.TablesGrid)
    End Sub

    ''' <summary>The Blob_Type button of a record opens the attachment menu.</summary>
    Private Sub dgBrowser_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgBrowser.CellContentClick
        If e.RowIndex < 0 OrElse e.ColumnIndex < 0 Then Exit Sub
        If dgBrowser.Columns(e.ColumnIndex).Name.ToUpper = "BLOB_TYPE" Then mnuBlob.Show(Cursor.Position)
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Close()
    End Sub

    Private Sub dgBrowser_CellValueNeeded(sender As Object, e As DataGridViewCellValueEventArgs) Handles dgBrowser.CellValueNeeded
        If PageCache Is Nothing Then Exit Sub
        e.Value = PageCache.RetrieveElement(e.RowIndex, e.ColumnIndex)
    End Sub

    Private Sub dgBrowser_Scroll(sender As Object, e As ScrollEventArgs) Handles dgBrowser.Scroll
        lblRecord.Text = $"Record {dgBrowser.FirstDisplayedScrollingRowIndex + 1:N0} of {MyRecordCount:N0}"
    End Sub

#End Region

    ''' <summary>
    ''' Page cache of the virtual grid: keeps two pages of records and reads a page from the
    ''' database when a row outside them is needed.
    ''' </summary>
    Friend Class Cache
        Private ReadOnly Browser As frmBrowser
        Private ReadOnly PageSize As Integer
        Private ReadOnly Pages(1) As DataTable
        Private ReadOnly PageStart() As Integer = {-1, -1}
        Private LastUsed As Integer = 0

        ''' <summary>Columns of the records shown (no rows).</summary>
        Friend TableTemplate As DataTable

        Friend Sub New(Browser As frmBrowser, PageSize As Integer)
            Me.Browser = Browser
            Me.PageSize = PageSize
        End Sub

        Friend Async Function InitializeAsync(ct As CancellationToken) As Task(Of Boolean)
            Dim dt As New DataTable
            Await Browser.DataPageFillAsync(0, PageSize, dt, ct)
            TableTemplate = dt.Clone
            Pages(0) = dt
            PageStart(0) = 0
            Return True
        End Function

        Friend Function RetrieveElement(RowIndex As Integer, ColumnIndex As Integer) As Object
            For i As Integer = 0 To 1
                If PageStart(i) >= 0 AndAlso RowIndex >= PageStart(i) AndAlso RowIndex < PageStart(i) + PageSize Then
                    LastUsed = i
                    Dim r As Integer = RowIndex - PageStart(i)
                    Return If(r < Pages(i).Rows.Count, Pages(i).Rows(r)(ColumnIndex), Nothing)
                End If
            Next
            'replace the page not used last
            Dim p As Integer = 1 - LastUsed
            Dim Start As Integer = (RowIndex \ PageSize) * PageSize
            Dim dt As DataTable = TableTemplate.Clone
            Browser.MyProject.DB.CreateDataTable(dt, Browser.DataPageSQL(Start, PageSize))
            Pages(p) = dt
            PageStart(p) = Start
            Return RetrieveElement(RowIndex, ColumnIndex)
        End Function

        Friend Sub Clear()
            PageStart(0) = -1
            PageStart(1) = -1
        End Sub

        Friend Sub AppendRows(StartRow As Integer, Count As Integer)
            Clear()
        End Sub

        Friend Sub DeleteRows(StartRow As Integer, Count As Integer)
            Clear()
        End Sub
    End Class

End Class
