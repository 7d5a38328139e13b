''' <summary>
''' Edit | Append Record: the fields of one new data record for a table; OK adds it, Retry ("Add
''' Another") adds it and asks for the next one (frmMain inserts DataRecord).
''' </summary>
Public Class frmAppendRecord
    Inherits Form

    ''' <summary>The record entered; Nothing until Add or Add Another is clicked with valid entries.</summary>
    Friend DataRecord As clsDataRecord

    ''' <summary>
    ''' Maps each field name to its box; MakeRecord reads the boxes by these names.
    ''' </summary>
    Private ReadOnly Fields As New Dictionary(Of String, TextBox)
    Private WithEvents btnAdd As New Button With {.Text = "&Add"}
    Private WithEvents btnAddAnother As New Button With {.Text = "Add A&nother", .AutoSize = True}
    Private WithEvents btnCancel As New Button With {.Text = "Cancel", .DialogResult = DialogResult.Cancel}

    Public Sub New(SelectedProject As clsProject, TableName As String)
        Text = $"Append Record to {TableName}"
        StartPosition = FormStartPosition.CenterParent
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False : MinimizeBox = False : ShowInTaskbar = False
        Dim tbl As New TableLayoutPanel With {.Dock = DockStyle.Fill, .ColumnCount = 2, .AutoSize = True}
        ' This list sets both the row order and the dictionary keys, so a name changed here must
        ' also change in MakeRecord.
        For Each f As String In {"Station_ID", "Date_Time", "PCode", "Result", "CCode", "LEW_Pct", "Depth_M", "Agency", "Comment"}
            Dim txt As New TextBox With {.Width = 220}
            Fields(f) = txt
            ' Underscores become spaces in the label, so "Depth_M" shows as "Depth M:".
            tbl.Controls.Add(New Label With {.Text = f.Replace("_", " ") & ":", .AutoSize = True, .Anchor = AnchorStyles.Left})
            tbl.Controls.Add(txt)
        Next
        ' The current time is filled in using the short general format, which Date.TryParse in
        ' MakeRecord reads back under the same culture.
        Fields("Date_Time").Text = Now.ToString("g")
        Dim pnl As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .FlowDirection = FlowDirection.RightToLeft, .Height = 36}
        ' Right-to-left flow puts the first control added on the right: Cancel on the right, then
        ' Add Another, with Add on the left.
        pnl.Controls.AddRange({btnCancel, btnAddAnother, btnAdd})
        Controls.Add(tbl)
        Controls.Add(pnl)
        ClientSize = New Size(340, 330)
        AcceptButton = btnAdd : CancelButton = btnCancel
    End Sub

    ''' <summary>Makes DataRecord from the boxes; False (after a warning) when a required or numeric entry is wrong.</summary>
    Private Function MakeRecord() As Boolean
        Dim dt As Date, Result As Double
        ' Each failed check warns and returns False, leaving DataRecord as it was.
        If Fields("Station_ID").Text.Trim = "" OrElse Fields("PCode").Text.Trim = "" Then WarningMsg("Enter the Station ID and the PCode.") : Return False
        If Not Date.TryParse(Fields("Date_Time").Text, dt) Then WarningMsg("Enter a valid date and time.") : Return False
        If Not Double.TryParse(Fields("Result").Text, Result) Then WarningMsg("Enter a numeric result.") : Return False
        ' For optional numeric fields, a blank or non-numeric entry gives Nothing with no warning,
        ' and "12.5" gives a boxed 12.5.
        Dim Num = Function(f As String) As Object
                      Dim v As Double
                      Return If(Double.TryParse(Fields(f).Text, v), CObj(v), Nothing)
                  End Function
        ' Gives the trimmed text, or Nothing when the box is blank.
        Dim Str = Function(f As String) As Object
                      Return If(Fields(f).Text.Trim = "", Nothing, Fields(f).Text.Trim)
                  End Function
        DataRecord = New clsDataRecord(Fields("Station_ID").Text.Trim, dt, Fields("PCode").Text.Trim, Result, Str("CCode"), Nothing,
                                       Num("LEW_Pct"), Num("Depth_M"), Str("Agency"), _Comment:=Str("Comment"))
        Return True
    End Function

    Private Sub btnAdd_Click(sender As Object, e As EventArgs) Handles btnAdd.Click
        ' Setting DialogResult closes the modal form; on a failed check it is left unchanged, so
        ' the dialog stays open for correction.
        If MakeRecord() Then DialogResult = DialogResult.OK
    End Sub

    Private Sub btnAddAnother_Click(sender As Object, e As EventArgs) Handles btnAddAnother.Click
        ' Retry, not OK, tells the caller to keep the record and open the form again.
        If MakeRecord() Then DialogResult = DialogResult.Retry
    End Sub

End Class
