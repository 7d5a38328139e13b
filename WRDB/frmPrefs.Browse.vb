' Holds the preferences form's constructor, a search for property grid items by label, and its
' button handlers. The browse handler picks a text box from whichever button was clicked and
' passes it to GetDatabaseAsync. It then copies a data source into Project.DB according to the
' selected database type, and finally cycles tabMain's selected tab. The other buttons close the
' form, open help or request a role.
Imports WRDB.Data
Imports System.IO
Imports WRDB.Controls
Imports System.ComponentModel
Imports WRDB.Controls.modHelp

Partial Public Class frmPrefs
    Inherits System.Windows.Forms.Form

    Private AlreadyShown As Boolean = False
    Private Cancellation As New clsCancellation
    Private WithEvents dgeSecurity As DGVEditor
    Private dtSecurity As New DataTable
    Private LastBrowseDir As String = ""
    Private SelectedProperty As String = ""

    Public Sub New(prog As IProgress(Of clsProgress), Optional selectedProperty As String = "")
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Both values are kept in fields; leaving the property label out stores an empty string.
        Me.Prog = prog
        Me.SelectedProperty = selectedProperty
    End Sub

    ''' <summary>
    ''' Depth-first pre-order search: root, then each child followed by that child's descendants;
    ''' the first label match wins, and Nothing means no match or a Nothing root.
    ''' </summary>
    Private Function FindGridItem(ByVal root As GridItem, ByVal propertyName As String) As GridItem
        If root Is Nothing Then Return Nothing

        ' Check if the current item is the one we are looking for
        If root.Label = propertyName Then
            Return root
        End If

        ' Recursively search through child items (handles categories/subcategories)
        For Each child As GridItem In root.GridItems
            If child.Label = propertyName Then
                Return child
            End If

            Dim result As GridItem = FindGridItem(child, propertyName)
            If result IsNot Nothing Then Return result
        Next

        Return Nothing
    End Function

    ''' <summary>
    ''' Climbs Parent links to the top item, so SelectedGridItem must not be Nothing.
    ''' </summary>
    Private Function GetRootItem(pg As PropertyGrid) As GridItem
        Dim gi As GridItem
        gi = pg.SelectedGridItem
        Do While gi.Parent IsNot Nothing
            gi = gi.Parent
        Loop
        Return gi
    End Function

    Private Sub btnBrowse_Click(sender As Object, e As EventArgs) Handles btnDatabaseName.Click, btnDataSource.Click

        Dim txt As TextBox = Nothing

        ' A sender matching neither button name leaves txt as Nothing.
        Select Case DirectCast(sender, Control).Name
            Case btnDataSource.Name
                txt = Me.txtDataSource
            Case btnDatabaseName.Name
                txt = Me.txtDatabaseName
        End Select

        GetDatabaseAsync(txt)

        ' For Access, "C:\db\x.mdb" becomes "C:\db"; any path error clears DataSource. Oracle
        ' takes the raw text, and other types leave DataSource unchanged.
        Select Case SelectedDatabaseType()
            Case clsDB.enumDBType.Access
                If Project?.DB IsNot Nothing Then
                    Try
                        'handle in clsDB.GetDataSource()
                        Project.DB.DataSource = IO.Path.GetDirectoryName(AbsolutePath(Me.txtDataSource.Text, ""))
                    Catch ex As Exception
                        Project.DB.DataSource = ""
                    End Try
                End If

            Case clsDB.enumDBType.Oracle
                If Project?.DB IsNot Nothing Then
                    Project.DB.DataSource = Me.txtDataSource.Text
                End If

        End Select

        ' Selects tab 1 then tab 0 while hidden, so tabMain needs at least two tabs.
        Me.tabMain.Visible = False
        Me.tabMain.SelectedIndex = 1
        Me.tabMain.SelectedIndex = 0
        Me.tabMain.Visible = True

    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click

        Me.Close()

    End Sub

    Private Sub btnHelp_Click(sender As Object, e As EventArgs) Handles btnHelp.Click
        ShowHelp(enumHelpManuals.User_Manual, enumHelpTopics.Preferences)
    End Sub

    Private Sub btnRequestRole_Click(sender As Object, e As EventArgs) Handles btnRequestRole.Click
        MainForm.RequestRole()
    End Sub

End Class
