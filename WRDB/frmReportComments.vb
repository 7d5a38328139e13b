''' <summary>
''' Asks for the comments printed as the end note of a report (Print, Preview, Make PDF); the caller reads
''' txtComments.Text on OK, and Cancel abandons the output.
''' </summary>
Public Class frmReportComments
    Inherits Form

    Friend ReadOnly txtComments As New TextBox With {.Dock = DockStyle.Fill, .Multiline = True, .AcceptsReturn = True, .ScrollBars = ScrollBars.Vertical}
    Private ReadOnly btnOK As New Button With {.Text = "OK", .DialogResult = DialogResult.OK}
    Private ReadOnly btnCancel As New Button With {.Text = "Cancel", .DialogResult = DialogResult.Cancel}

    Public Sub New()
        Text = "Report Comments"
        ClientSize = New Size(400, 200)
        FormBorderStyle = FormBorderStyle.SizableToolWindow
        StartPosition = FormStartPosition.CenterParent
        Dim lbl As New Label With {.Text = "Comments to print at the end of the report:", .Dock = DockStyle.Top, .Height = 20}
        Dim pnl As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .FlowDirection = FlowDirection.RightToLeft, .Height = 36}
        pnl.Controls.AddRange({btnCancel, btnOK})
        Controls.Add(txtComments)
        Controls.Add(lbl)
        Controls.Add(pnl)
        CancelButton = btnCancel
    End Sub

    ''' <summary>The comments shown when the dialog opens.</summary>
    Public Property Comments As String
        Get
            Return txtComments.Text
        End Get
        Set(value As String)
            txtComments.Text = value
        End Set
    End Property

End Class
