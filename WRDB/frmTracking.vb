Imports WRDB.Data

''' <summary>
''' Asks for the name (and description) of a table that is about to be created; in Create mode a
''' name that no table of the project uses yet is proposed, and only such a name is accepted.
''' </summary>
Public Class frmTracking

    Public Enum enumTrackingMode
        Create
        Edit
    End Enum

    Private ReadOnly Mode As enumTrackingMode

    Public Sub New(TrackingMode As enumTrackingMode, TableName As String, Description As String)
        InitializeComponent()
        Mode = TrackingMode
        txtTableName.Text = TableName
        txtDescription.Text = Description
        txtTableName.ReadOnly = Mode = enumTrackingMode.Edit
        Text = If(Mode = enumTrackingMode.Create, "Create New Table", "Table Information")
    End Sub

    Private Sub frmTracking_Load(sender As Object, e As EventArgs) Handles Me.Load
        If Mode = enumTrackingMode.Create AndAlso txtTableName.Text = "" AndAlso Project IsNot Nothing Then
            Dim Tables = Project.GetTableList()
            Dim i As Integer = 1
            Do While Tables.Contains($"Working{i}", System.StringComparer.OrdinalIgnoreCase)
                i += 1
            Loop
            txtTableName.Text = $"Working{i}"
        End If
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        Dim Name As String = txtTableName.Text.Trim
        If Name = "" Then
            WarningMsg("Please enter a table name.")
            Return
        End If
        If Mode = enumTrackingMode.Create AndAlso Project IsNot Nothing AndAlso Project.GetTableList().Contains(Name, System.StringComparer.OrdinalIgnoreCase) Then
            WarningMsg($"A table named {Name} already exists in this project; please enter another name.")
            Return
        End If
        DialogResult = DialogResult.OK
        Close()
    End Sub

End Class
