' Shows a modal dialog in place of the standard message box and returns the DialogResult of the
' button the user presses. Show creates the form and runs ConfigureMessageBox, which passes the
' text through clsMarkdownToRtf into lblMessage, sets the title, icon and buttons, and sizes the
' form, all before it is displayed. Each click handler stores its answer in the shared _result
' field and closes the form. Show reads that field after ShowDialog returns.
Imports System.Drawing
Imports System.Windows.Forms

''' <summary>
''' A fixed implementation of MessageBox that supports rich text formatting.
''' </summary>
Public Class MessageBoxFixed

    ''' <summary>
    ''' Displays a message box with specified text, caption, buttons, and icon.
    ''' </summary>
    ''' <remarks>
    ''' Supports rich text formatting using a simple Markdown-inspired syntax.</remarks>
    Public Shared Function Show(text As String, Optional caption As String = "",
                                Optional buttons As MessageBoxButtons = MessageBoxButtons.OK,
                                Optional icon As MessageBoxIcon = MessageBoxIcon.None) As DialogResult


        ' The Return value is read before the Using block disposes the form, so disposal does not
        ' affect it.
        Using msgBox As New MessageBoxFixed()
            msgBox.ConfigureMessageBox(text, caption, buttons, icon)
            msgBox.ShowDialog()
            ' The value from ShowDialog is not used; the answer comes from _result, which is set
            ' by whichever click handler closed the form.
            Return msgBox._result
        End Using

    End Function
    ''' <summary>
    ''' Starts as OK, so a dialog closed without any button click, for example from the title bar,
    ''' reports OK.
    ''' </summary>
    Dim _result As DialogResult = DialogResult.OK

    Private Sub ConfigureMessageBox(text As String, caption As String, buttons As MessageBoxButtons, icon As MessageBoxIcon)
        ' Must run before AdjustFormSize, which measures lblMessage.Text as it stands after this
        ' call.
        clsMarkdownToRtf.ApplyMarkdown(lblMessage, text)
        ' A caption that is Nothing or empty falls back to the application's product name.
        If String.IsNullOrEmpty(caption) Then
            Me.Text = Application.ProductName
        Else
            Me.Text = caption
        End If
        ConfigureIcon(icon)
        ConfigureButtons(buttons)
        AdjustFormSize()
    End Sub

    Private Sub ConfigureIcon(icon As MessageBoxIcon)
        Select Case icon
            Case MessageBoxIcon.Error
                picIcon.Image = SystemIcons.Error.ToBitmap()
                picIcon.Visible = True
            Case MessageBoxIcon.Question
                picIcon.Image = SystemIcons.Question.ToBitmap()
                picIcon.Visible = True
            Case MessageBoxIcon.Warning
                picIcon.Image = SystemIcons.Warning.ToBitmap()
                picIcon.Visible = True
            Case MessageBoxIcon.Information
                picIcon.Image = SystemIcons.Information.ToBitmap()
                picIcon.Visible = True
            ' Aliases such as Hand or Exclamation share values with the cases above. None and any
            ' other value hide the picture box, and AdjustFormSize then uses a 10-pixel margin
            ' instead of the icon width.
            Case Else
                picIcon.Visible = False
        End Select
    End Sub

    Private Sub ConfigureButtons(buttons As MessageBoxButtons)
        ' Hide all buttons initially
        btnOK.Visible = False
        btnCancel.Visible = False
        btnYes.Visible = False
        btnNo.Visible = False
        btnAbort.Visible = False
        btnRetry.Visible = False
        btnIgnore.Visible = False

        ' Enter clicks AcceptButton and Esc clicks CancelButton. With OK alone, both point to the
        ' same button, so Esc also returns OK.
        Select Case buttons
            Case MessageBoxButtons.OK
                btnOK.Visible = True
                AcceptButton = btnOK
                CancelButton = btnOK
            Case MessageBoxButtons.OKCancel
                btnOK.Visible = True
                btnCancel.Visible = True
                AcceptButton = btnOK
                CancelButton = btnCancel
            Case MessageBoxButtons.YesNo
                btnYes.Visible = True
                btnNo.Visible = True
                AcceptButton = btnYes
                CancelButton = btnNo
            Case MessageBoxButtons.YesNoCancel
                btnYes.Visible = True
                btnNo.Visible = True
                btnCancel.Visible = True
                AcceptButton = btnYes
                CancelButton = btnCancel
            Case MessageBoxButtons.RetryCancel
                btnRetry.Visible = True
                btnCancel.Visible = True
                AcceptButton = btnRetry
                CancelButton = btnCancel
            Case MessageBoxButtons.AbortRetryIgnore
                btnAbort.Visible = True
                btnRetry.Visible = True
                btnIgnore.Visible = True
                ' There is no Cancel button in this set, so Esc answers Abort while Enter answers
                ' Retry.
                AcceptButton = btnRetry
                CancelButton = btnAbort
        End Select
    End Sub

    Private Sub AdjustFormSize()
        Using g As Graphics = lblMessage.CreateGraphics()
            Dim maxWidth As Integer = 600 ' Maximum width for the message area
            ' The 600-pixel limit makes long text wrap, so height grows instead of width.
            Dim size As SizeF = g.MeasureString(lblMessage.Text, lblMessage.Font, maxWidth)

            Dim iconWidth As Integer = If(picIcon.Visible, picIcon.Width + 15, 10)
            ' Example: a measured width of 400 with a 32-pixel visible icon gives iconWidth 47 and
            ' formWidth min(400+47+40, 800) = 487. Without an icon, iconWidth is 10 and formWidth
            ' is 450.
            Dim formWidth As Integer = Math.Min(CInt(size.Width) + iconWidth + 40, 800) ' Padding for borders and spacing
            ' The 200 floor keeps short messages from producing a tiny dialog, even when the text
            ' height plus the button row plus 60 is smaller.
            Dim formHeight As Integer = Math.Max(CInt(size.Height) + tblButtons.Height + 60, 200) ' Padding for borders and spacing

            ' Adjust form size to fit content
            Me.ClientSize = New Size(Math.Max(formWidth, 300), Math.Max(formHeight, 200))

            ' Adjust the message area size
            lblMessage.Size = New Size(formWidth - iconWidth - 40, formHeight - tblButtons.Height - 40)
        End Using
    End Sub

    ''' <summary>
    ''' Every click handler follows this pattern: record the answer, then close, which ends
    ''' ShowDialog inside Show.
    ''' </summary>
    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        _result = DialogResult.OK
        Close()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        _result = DialogResult.Cancel
        Close()
    End Sub

    Private Sub btnYes_Click(sender As Object, e As EventArgs) Handles btnYes.Click
        _result = DialogResult.Yes
        Close()
    End Sub

    Private Sub btnNo_Click(sender As Object, e As EventArgs) Handles btnNo.Click
        _result = DialogResult.No
        Close()
    End Sub

    Private Sub btnAbort_Click(sender As Object, e As EventArgs) Handles btnAbort.Click
        _result = DialogResult.Abort
        Close()
    End Sub

    Private Sub btnRetry_Click(sender As Object, e As EventArgs) Handles btnRetry.Click
        _result = DialogResult.Retry
        Close()
    End Sub

    Private Sub btnIgnore_Click(sender As Object, e As EventArgs) Handles btnIgnore.Click
        _result = DialogResult.Ignore
        Close()
    End Sub

    Private Sub frmMsgBox_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Centres the dialog on the screen rather than relative to any owner window.
        Me.StartPosition = FormStartPosition.CenterScreen

    End Sub

End Class
