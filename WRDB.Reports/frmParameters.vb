' Shows a dialog with one row per report parameter: a label in column 0 and an editor in column 1.
' The editor is a text box, a drop-down list or a date picker, chosen by the parameter's data type
' and by whether it has a value list. The load handler builds the rows in the same order as
' ReportInfo.ReportParameters. The OK handler relies on that order, reading row x back into
' parameter x and mapping each displayed choice to its key.
Imports System.ComponentModel
Imports Microsoft.Reporting.WinForms
Imports WRDB.Data

Partial Class frmParameters
  Private ReadOnly Project As clsProject = Nothing
  ''' <summary>
  ''' The constructor stores this reference, so values written by the OK handler are visible through
  ''' the caller's object.
  ''' </summary>
  Private ReadOnly ReportInfo As RdlViewer.clsReportInfo = Nothing
  Friend Sub New(Project As clsProject, ByRef ReportInfo As RdlViewer.clsReportInfo)
    ' This call is required by the designer.
    InitializeComponent()
    ' Add any initialization after the InitializeComponent() call.
    Me.ReportInfo = ReportInfo
    Me.Project = Project
  End Sub
  Private Sub AddRow(label As Control, value As Control)
    Dim RowIndex As Integer
    With tblParms
      ' The row count grows before the index is taken: from 0 it becomes 1 and the controls go
      ' into row 0.
      .RowCount += 1
      RowIndex = .RowCount - 1
      .Controls.Add(label, 0, RowIndex)
      .Controls.Add(value, 1, RowIndex)
    End With
  End Sub
  Private Function AddTableRow() As Integer
    Dim tr As Integer
    Dim rs As RowStyle
    ' Returns one more than the current RowCount and adds an AutoSize row style, but leaves
    ' RowCount itself unchanged.
    tr = Me.tblParms.RowCount + 1
    rs = New RowStyle(SizeType.AutoSize)
    Me.tblParms.RowStyles.Add(rs)
    Return tr
  End Function
  Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
    Me.DialogResult = DialogResult.Cancel
    Me.Close()
  End Sub
  Private Sub frmParameters_Load(sender As Object, e As EventArgs) Handles Me.Load
    With tblParms
      .SuspendLayout()
      ' Clearing the designer rows makes the first parameter land in row 0, which keeps the row
      ' index equal to the parameter index.
      .RowCount = 0
      .RowStyles.Clear()
      .CellBorderStyle = TableLayoutPanelCellBorderStyle.Single
      .GrowStyle = TableLayoutPanelGrowStyle.AddRows
      For Each ReportParameter As RdlViewer.ReportParmInfo In ReportInfo.ReportParameters
        Dim lbl As New Label()
        Dim value As Control = Nothing
        Select Case ReportParameter.DataType
          Case "String", "Integer", "Float", "Boolean"
            ' A plain text box is used only when there is neither a dataset-backed list nor a
            ' fixed list of choices.
            If ReportParameter.ValidDatasets.Count + ReportParameter.Parameters.Count = 0 Then
              value = New TextBox()
              If ReportParameter.MultiValue Then
                With CType(value, TextBox)
                  .Multiline = True
                  .ScrollBars = ScrollBars.Both
                  .WordWrap = False
                  With CType(value, TextBox)
                    ' A multi-value parameter gets a taller box. AcceptsReturn lets Enter add a
                    ' new line instead of triggering the form's default button.
                    .Height = .Height * 5
                  End With
                  .AcceptsReturn = True
                End With
              End If
              If ReportParameter.Value IsNot Nothing Then
                value.Text = ReportParameter.Value
              End If
            Else
              Dim valueCombo As New ComboBox
              valueCombo.DropDownStyle = ComboBoxStyle.DropDownList
              For Each ds As RdlViewer.ParmDatasetInfo In ReportParameter.ValidDatasets
                For Each field In ds.fields
                  ' Each dataset is fetched once and cached on ReportInfo, so later fields and
                  ' parameters reuse the same table.
                  If ReportInfo.DataSets.Item(ds.datasetName).dataTable Is Nothing Then
                    ReportInfo.DataSets.Item(ds.datasetName).dataTable = ReportInfo.GetData(ds.datasetName, Nothing, Project)
                  End If
                  Dim view As New DataView(ReportInfo.DataSets.Item(ds.datasetName).dataTable)
                  ' The second argument, True, asks for distinct rows of the one column. For
                  ' example, a column holding A, B, A adds only A and B.
                  Dim dataTable = view.ToTable(True, {field.Key})
                  For Each dr As DataRow In dataTable.Rows
                    valueCombo.Items.Add(dr(field.Key))
                  Next
                Next
              Next
              For Each Parm In ReportParameter.Parameters
                valueCombo.Items.Add(Parm.Value)
              Next
              If ReportParameter.Value IsNot Nothing Then
                valueCombo.Text = ReportParameter.Value
              End If
              value = valueCombo
            End If
          Case "DateTime"
            value = New DateTimePicker()
            With CType(value, DateTimePicker)
              .Format = DateTimePickerFormat.Short
              If ReportParameter.Value IsNot Nothing AndAlso IsDate(ReportParameter.Value) Then
                .Text = CDate(ReportParameter.Value).ToString("d")
              Else
                ' With no usable stored date, today's date is shown only when exactly one default
                ' value exists.
                If ReportParameter.DefaultValues.Count = 1 Then
                  .Text = Now.Date.ToString("d")
                End If
              End If
            End With
        End Select

        With lbl
          .Text = ReportParameter.Prompt
          If Not .Text.EndsWith(":") Then
            .Text &= ":"
          End If
          .AutoSize = True
          .Anchor = AnchorStyles.Right
        End With

        value.Dock = DockStyle.Fill

        AddRow(lbl, value)
      Next
    End With
    tblParms.ResumeLayout()
  End Sub
  Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles btnOK.Click
    'apply changes
    Dim x As Integer
    ' Moving focus lets the editor being edited finish its change before its Text is read.
    btnOK.Focus()
    For x = 0 To ReportInfo.ReportParameters.Count - 1
      With ReportInfo.ReportParameters(x)
        If .Parameters.Count = 0 Then
          ReportInfo.ReportParameters(x).Value = tblParms.GetControlFromPosition(1, x).Text
        Else
          For Each Parm In .Parameters
            ' The displayed text is matched against each choice's Value, and the Key is stored. If
            ' nothing matches, Value stays unchanged; if several match, the last one wins.
            If Parm.Value = tblParms.GetControlFromPosition(1, x).Text Then
              .Value = Parm.Key
            End If
          Next
        End If
      End With
    Next
    Me.DialogResult = DialogResult.OK
    Me.Close()
  End Sub
End Class
