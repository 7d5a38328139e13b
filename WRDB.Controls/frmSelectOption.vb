' A modal dialog offers up to five caller-labelled choices plus Cancel and returns the one picked.
' Callers use the shared SelectOption, which first looks up a remembered answer for the caption,
' then builds, sizes and shows the form. Button clicks set Result and close the form. If the
' ignore box was ticked, the result is stored under the caption, so later calls with that caption
' return a stored non-Cancel answer without showing the form.
Imports WRDB.Data

Public Class frmSelectOption

	Public Enum enumResult
		Button1
		Button2
		Button3
		Button4
		Button5
		Cancel
		' Other names that callers give the same results
		Option0 = Button1
		Option1 = Button1
		Option2 = Button2
		Opt1 = Button1
		Opt2 = Button2
		Opt3 = Button3
		Skip = Cancel
		Canceled = Cancel
	End Enum

	''' <summary>
	''' Stays Cancel when the form closes without a button click, such as from the title-bar close
	''' box.
	''' </summary>
	Public Result As enumResult = enumResult.Cancel

	''' <summary>
	''' Keyed by form caption and shared by every dialog, so captions act as question identities.
	''' </summary>
	Public Shared DoThisFromNowOn As New Dictionary(Of String, enumResult)

    Private Sub btnAppend_Click(sender As Object, e As EventArgs) Handles btn1.Click, btn2.Click, btn3.Click, btn4.Click, btn5.Click, btnCancel.Click
        If sender Is btn1 Then
            Result = enumResult.Button1
        ElseIf sender Is btn2 Then
            Result = enumResult.Button2
        ElseIf sender Is btn3 Then
            Result = enumResult.Button3
        ElseIf sender Is btn4 Then
            Result = enumResult.Button4
        ElseIf sender Is btn5 Then
            Result = enumResult.Button5
        ElseIf sender Is btnCancel Then
            Result = enumResult.Cancel
        End If
        Me.Close()
    End Sub

    Private Sub frmSelectOption_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        AdjustControlImagesDpiScale(Me)
    End Sub

    Public Shared Function SelectOption(ParentForm As Form,
                                       FormCaption As String,
                                       HeaderText As String,
                                       IgnoreText As String,
                                       ParamArray ButtonText As String()) As enumResult
        Dim Found As enumResult = enumResult.Cancel
        If DoThisFromNowOn.TryGetValue(FormCaption, Found) Then
            ' A remembered Cancel is not returned, so the dialog is shown again.
            If Found <> enumResult.Cancel Then
                Return Found
            End If
        End If

        If ButtonText.Length > 5 Then Throw New IndexOutOfRangeException

        Dim oForm As New frmSelectOption()
        oForm.Text = FormCaption
        oForm.txtHeader.Text = HeaderText

        For i As Integer = 1 To 5
            Dim nButton As Button = Choose(i, oForm.btn1, oForm.btn2, oForm.btn3, oForm.btn4, oForm.btn5)
            ' A missing or empty text hides its button and shrinks the form by that button's
            ' height; with three texts, btn4 and btn5 vanish.
            If i <= ButtonText.Length AndAlso Not String.IsNullOrEmpty(ButtonText(i - 1)) Then
                nButton.Text = ButtonText(i - 1).SplitLines(60)
            Else
                nButton.Visible = False
                oForm.Height -= nButton.Height
            End If
        Next

        Application.DoEvents()

        If String.IsNullOrEmpty(IgnoreText) Then
            oForm.chkIgnore.Visible = False
        Else
            oForm.chkIgnore.Text = IgnoreText
        End If

        oForm.ShowDialog(ParentForm)
        If oForm.chkIgnore.Checked Then
            ' Removing first lets the new answer replace an old one, since Add throws on an
            ' existing key.
            If DoThisFromNowOn.ContainsKey(FormCaption) Then DoThisFromNowOn.Remove(FormCaption)
            DoThisFromNowOn.Add(FormCaption, oForm.Result)
        End If
        ' Result is read before Dispose.
        Dim SelectedResult As enumResult = oForm.Result
        oForm.Dispose()
        Return SelectedResult
    End Function

    ''' <summary>
    ''' The same, for calls that leave IgnoreText out (SelectOption(Me, caption, header, , "A", "B")).
    ''' </summary>
    Public Shared Function SelectOption(ParentForm As Form, FormCaption As String, HeaderText As String, Optional IgnoreText As String = "",
                                       Optional Button1Text As String = Nothing, Optional Button2Text As String = Nothing, Optional Button3Text As String = Nothing,
                                       Optional Button4Text As String = Nothing, Optional Button5Text As String = Nothing) As enumResult
        ' Trailing Nothing texts become hidden buttons in the main overload.
        Return SelectOption(ParentForm, FormCaption, HeaderText, IgnoreText, New String() {Button1Text, Button2Text, Button3Text, Button4Text, Button5Text})
    End Function

    Private Sub txtHeader_Enter(sender As Object, e As EventArgs) Handles txtHeader.Enter
        btnCancel.Focus()
    End Sub
End Class
