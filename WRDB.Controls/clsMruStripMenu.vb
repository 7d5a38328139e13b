' Keeps a list of file names, newest at index 0, and rebuilds the drop-down of the given menu item
' from it after every change. AddFile, the removals and a smaller MaxEntries edit the list;
' LoadFromRegistry and SaveToRegistry move it to and from numbered values under the current user's
' key, and saving happens only when SaveToRegistry is called. Each menu entry carries its full
' file name in Tag and as its tooltip, while its label may be a shortened path.
Imports Microsoft.Win32

''' <summary>
''' A most-recently-used list shown as the drop-down items of a menu item ("&amp;1 file", "&amp;2 file" ...), newest
''' first, at most MaxEntries long. It is kept in the per-user registry under RegistryKeyName (values File1, File2 ...).
''' A click on an entry calls the handler with the entry's 1-based number and its file name.
''' </summary>
Public Class clsMruStripMenu

    Public Delegate Sub ClickedHandler(number As Integer, filename As String)

    Private ReadOnly recentFileMenuItem As ToolStripMenuItem
    Private ReadOnly onClicked As ClickedHandler
    Private ReadOnly files As New List(Of String)
    Private _MaxEntries As Integer = 4

    Public Property RegistryKeyName As String
    Public Property MaxShortenPathLength As Integer = 48

    Public Sub New(recentFileMenuItem As ToolStripMenuItem, handler As ClickedHandler, registryKeyName As String, Optional maxEntries As Integer = 4)
        Me.recentFileMenuItem = recentFileMenuItem
        onClicked = handler
        Me.RegistryKeyName = registryKeyName
        ' MaxEntries is set before loading so that LoadFromRegistry reads at most that many
        ' values.
        Me.MaxEntries = maxEntries
        If Not String.IsNullOrEmpty(registryKeyName) Then LoadFromRegistry()
        RefreshMenu()
    End Sub

    Public Property MaxEntries As Integer
        Get
            Return _MaxEntries
        End Get
        Set(value As Integer)
            ' At least one entry is kept; a smaller limit drops the oldest names from the end of
            ' the list.
            _MaxEntries = Math.Max(1, value)
            If files.Count > _MaxEntries Then files.RemoveRange(_MaxEntries, files.Count - _MaxEntries) : RefreshMenu()
        End Set
    End Property

    Public ReadOnly Property NumEntries As Integer
        Get
            Return files.Count
        End Get
    End Property

    Public Function GetFileAt(index As Integer) As String
        Return files(index)
    End Function

    Public Function GetFiles() As String()
        Return files.ToArray
    End Function

    ''' <summary>
    ''' Puts the file at the top; an entry already there (any case) moves up, and the oldest falls off past MaxEntries.
    ''' </summary>
    Public Sub AddFile(filename As String)
        If String.IsNullOrEmpty(filename) Then Exit Sub
        Dim i As Integer = FindFile(filename)
        ' Removing an existing match first keeps the names unique, compared without regard to
        ' case.
        If i >= 0 Then files.RemoveAt(i)
        files.Insert(0, filename)
        If files.Count > _MaxEntries Then files.RemoveRange(_MaxEntries, files.Count - _MaxEntries)
        RefreshMenu()
    End Sub

    Public Sub RemoveFile(index As Integer)
        If index >= 0 AndAlso index < files.Count Then files.RemoveAt(index) : RefreshMenu()
    End Sub

    Public Sub RemoveFile(filename As String)
        RemoveFile(FindFile(filename))
    End Sub

    Public Sub RemoveAll()
        files.Clear()
        RefreshMenu()
    End Sub

    Private Function FindFile(filename As String) As Integer
        Return files.FindIndex(Function(f) String.Equals(f, filename, StringComparison.OrdinalIgnoreCase))
    End Function

    Public Sub LoadFromRegistry(Optional keyName As String = Nothing)
        If keyName IsNot Nothing Then RegistryKeyName = keyName
        files.Clear()
        Using key As RegistryKey = Registry.CurrentUser.OpenSubKey(RegistryKeyName)
            If key IsNot Nothing Then
                ' Values are read from File1 upward and reading stops at the first missing or
                ' empty one, so a gap ends the list.
                For i As Integer = 1 To _MaxEntries
                    Dim f As String = TryCast(key.GetValue("File" & i), String)
                    If String.IsNullOrEmpty(f) Then Exit For
                    files.Add(f)
                Next
            End If
        End Using
        RefreshMenu()
    End Sub

    Public Sub SaveToRegistry(Optional keyName As String = Nothing)
        If keyName IsNot Nothing Then RegistryKeyName = keyName
        Using key As RegistryKey = Registry.CurrentUser.CreateSubKey(RegistryKeyName)
            ' Every File value is deleted before writing, so a list shorter than the saved one
            ' leaves no old higher-numbered entries behind.
            ClearValues(key)
            For i As Integer = 0 To files.Count - 1
                key.SetValue("File" & (i + 1), files(i))
            Next
        End Using
    End Sub

    ''' <summary>
    ''' Removes the saved list from the registry; the menu keeps its entries.
    ''' </summary>
    Public Sub ClearRegistry()
        Using key As RegistryKey = Registry.CurrentUser.OpenSubKey(RegistryKeyName, True)
            If key IsNot Nothing Then ClearValues(key)
        End Using
    End Sub

    Private Shared Sub ClearValues(key As RegistryKey)
        For Each name As String In key.GetValueNames
            If name.StartsWith("File", StringComparison.OrdinalIgnoreCase) Then key.DeleteValue(name, False)
        Next
    End Sub

    ''' <summary>
    ''' A long path is shown as its start and end around "...", e.g. "C:\Projects\...\Folder\File.gis".
    ''' </summary>
    Public Function ShortenPathname(pathname As String) As String
        If MaxShortenPathLength <= 3 OrElse pathname.Length <= MaxShortenPathLength Then Return pathname
        Dim root As String = ""
        Try
            root = IO.Path.GetPathRoot(pathname)
        Catch ex As ArgumentException
        End Try
        ' With the default limit of 48 and root C:\, keep is 42, so a 60-character path becomes
        ' C:\... plus its last 42 characters, 48 in all.
        Dim keep As Integer = MaxShortenPathLength - root.Length - 3
        ' When the root alone leaves no room, the result is ... plus the path's tail, still
        ' MaxShortenPathLength characters long.
        If keep <= 0 Then Return "..." & pathname.Substring(pathname.Length - (MaxShortenPathLength - 3))
        Return root & "..." & pathname.Substring(pathname.Length - keep)
    End Function

    Private Sub RefreshMenu()
        If recentFileMenuItem Is Nothing Then Exit Sub
        recentFileMenuItem.DropDownItems.Clear()
        For i As Integer = 0 To files.Count - 1
            ' The leading &n makes the number the access key, and ampersands in the path are
            ' doubled so they show as text.
            Dim itm As New ToolStripMenuItem(String.Format("&{0} {1}", i + 1, ShortenPathname(files(i)).Replace("&", "&&")))
            itm.Tag = files(i)
            itm.ToolTipText = files(i)
            AddHandler itm.Click, AddressOf Item_Click
            recentFileMenuItem.DropDownItems.Add(itm)
        Next
        ' With an empty list the menu item is disabled.
        recentFileMenuItem.Enabled = files.Count > 0
    End Sub

    Private Sub Item_Click(sender As Object, e As EventArgs)
        Dim itm As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
        ' The number is the entry's 1-based position in the drop-down, matching its &n label.
        Dim number As Integer = recentFileMenuItem.DropDownItems.IndexOf(itm) + 1
        If onClicked IsNot Nothing Then onClicked(number, CStr(itm.Tag))
    End Sub

End Class
