Friend Module modPaste

    ''' <summary>
    ''' Pastes the clipboard's text at the caret of a criteria text box. A column or row copied from a
    ''' spreadsheet arrives with line breaks and tabs; the criteria boxes take a comma-separated list.
    ''' </summary>
    Friend Sub FixPasteString(txt As TextBox)
        If Not Clipboard.ContainsText Then Return
        Dim items = Clipboard.GetText.Split({vbCr, vbLf, vbTab}, StringSplitOptions.RemoveEmptyEntries).Select(Function(s) s.Trim).Where(Function(s) s <> "")
        txt.SelectedText = String.Join(",", items)
    End Sub

End Module
