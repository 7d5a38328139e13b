' Handles the form's buttons: Cancel closes the form with a Cancel result, Help opens the
' user-manual topic, Journal asks for a journal description, and Saved drops down the saved-items
' menu.
Imports System.Drawing.Imaging
Imports WRDB.Data
Imports WRDB.Graph
Imports WRDB.Controls

Partial Public Class frmCalcNew
    Inherits System.Windows.Forms.Form

    Private BatchMode As Boolean = False
    Private Cancellation As New clsCancellation
    Private NumAdded As Integer = 0

    Public Sub New(progress As IProgress(Of clsProgress))
        InitializeComponent()

        Me.Prog = progress

    End Sub

    Private Sub btnCancel_Click(sender As System.Object, e As System.EventArgs) Handles btnCancel.Click
        ' Setting DialogResult before Close lets a caller of ShowDialog see Cancel.
        MyBase.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btnHelp_Click(sender As Object, e As EventArgs) Handles btnHelp.Click

        Call modHelp.ShowHelp(modHelp.enumHelpManuals.UserManual, modHelp.enumHelpTopics.frmCalcNew)

    End Sub

    Private Sub btnJournal_Click(sender As Object, e As EventArgs) Handles btnJournal.Click

        Call frmJournal.GetJournalDescription()

    End Sub

    Private Sub btnSaved_Click(sender As Object, e As EventArgs) Handles btnSaved.Click

        ' The menu opens at the button's centre, and CInt rounds the half-sizes: a width of 75
        ' gives 37.5, which rounds to 38.
        mnuSaved.Show(btnSaved, CInt(btnSaved.Width / 2), CInt(btnSaved.Height / 2))

    End Sub

End Class
