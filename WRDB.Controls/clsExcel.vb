Imports System.Globalization
Imports System.IO
Imports System.Threading
Imports OfficeOpenXml
Imports WRDB.Data

''' <summary>
''' Writes Excel workbooks (.xlsx) through EPPlus: a workbook is created with one sheet, sheets are added and filled
''' from a DataGridView, a delimited text file or tab-delimited text on the clipboard, and it is saved under a name
''' (or, with none, to a temporary file that is then opened with the system's spreadsheet program). Text that reads
''' as a number or a date is stored as one.
''' </summary>
Public Class clsExcel
    Implements IDisposable

    Private Package As ExcelPackage
    Private ActiveSheet As ExcelWorksheet
    Private FileName As String = ""

    Public Sub Create(Optional FileName As String = "", Optional SheetName As String = "Sheet1")
        Close()
        Me.FileName = If(FileName, "")
        Package = New ExcelPackage()
        AddSheet(If(String.IsNullOrEmpty(SheetName), "Sheet1", SheetName))
    End Sub

    Public Sub AddSheet(SheetName As String)
        ' Excel limits sheet names to 31 characters without []:*?/\
        For Each c As Char In "[]:*?/\"
            SheetName = SheetName.Replace(c, "_"c)
        Next
        If SheetName.Length > 31 Then SheetName = SheetName.Substring(0, 31)
        ActiveSheet = Package.Workbook.Worksheets.Add(SheetName)
    End Sub

    ''' <summary>
    ''' Deletes a sheet by its 0-based position.
    ''' </summary>
    Public Sub DeleteSheet(Index As Integer)
        Dim ws As ExcelWorksheet = Package.Workbook.Worksheets.ElementAt(Index)
        If ws Is ActiveSheet Then ActiveSheet = Nothing
        Package.Workbook.Worksheets.Delete(ws)
        If ActiveSheet Is Nothing AndAlso Package.Workbook.Worksheets.Count > 0 Then ActiveSheet = Package.Workbook.Worksheets.Last
    End Sub

    ''' <summary>
    ''' Stores text as a number or a date where it reads as one, else as text; a code with a leading zero
    ''' (Station_ID 02336000, PCode 00060) stays text.
    ''' </summary>
    Private Shared Sub SetCell(cell As ExcelRange, Text As String)
        Dim d As Double, dt As Date
        If String.IsNullOrEmpty(Text) Then
            Exit Sub
        ElseIf Not Text Like "0#*" AndAlso Double.TryParse(Text, NumberStyles.Float Or NumberStyles.AllowThousands, CultureInfo.CurrentCulture, d) Then
            cell.Value = d
        ElseIf Text.IndexOfAny({"/"c, "-"c, ":"c}) > 0 AndAlso Date.TryParse(Text, CultureInfo.CurrentCulture, DateTimeStyles.None, dt) Then
            cell.Value = dt
            cell.Style.Numberformat.Format = If(dt.TimeOfDay = TimeSpan.Zero, "yyyy-mm-dd", "yyyy-mm-dd hh:mm")
        Else
            cell.Value = Text
        End If
    End Sub

    ''' <summary>
    ''' Puts the tab-delimited text on the clipboard into the active sheet from A1; AutoFit sizes the columns.
    ''' </summary>
    Public Sub PasteToSheet(AutoFit As Boolean)
        Dim lines() As String = Clipboard.GetText.Replace(vbCrLf, vbLf).TrimEnd(ControlChars.Lf).Split(ControlChars.Lf)
        For r As Integer = 0 To lines.Length - 1
            Dim items() As String = lines(r).Split(ControlChars.Tab)
            For c As Integer = 0 To items.Length - 1
                SetCell(ActiveSheet.Cells(r + 1, c + 1), items(c))
            Next
        Next
        If AutoFit AndAlso ActiveSheet.Dimension IsNot Nothing Then ActiveSheet.Cells(ActiveSheet.Dimension.Address).AutoFitColumns()
    End Sub

    ''' <summary>
    ''' Writes the grid's visible columns (headings in bold on row 1) and its rows into the active sheet.
    ''' </summary>
    Public Async Function ExportDataGridViewAsync(dgv As DataGridView, prog As IProgress(Of clsProgress), ct As CancellationToken) As Task
        Dim cols As List(Of DataGridViewColumn) = dgv.Columns.Cast(Of DataGridViewColumn).Where(Function(c) c.Visible).OrderBy(Function(c) c.DisplayIndex).ToList
        For c As Integer = 0 To cols.Count - 1
            ActiveSheet.Cells(1, c + 1).Value = cols(c).HeaderText
        Next
        If cols.Count > 0 Then ActiveSheet.Cells(1, 1, 1, cols.Count).Style.Font.Bold = True
        Dim r As Integer = 1
        For Each row As DataGridViewRow In dgv.Rows
            If row.IsNewRow OrElse Not row.Visible Then Continue For
            ct.ThrowIfCancellationRequested()
            r += 1
            For c As Integer = 0 To cols.Count - 1
                Dim v As Object = row.Cells(cols(c).Index).Value
                If v Is Nothing OrElse IsDBNull(v) Then Continue For
                Dim cell As ExcelRange = ActiveSheet.Cells(r, c + 1)
                If TypeOf v Is Date Then
                    cell.Value = v
                    cell.Style.Numberformat.Format = If(CDate(v).TimeOfDay = TimeSpan.Zero, "yyyy-mm-dd", "yyyy-mm-dd hh:mm")
                ElseIf TypeOf v Is String Then
                    cell.Value = v
                ElseIf IsNumeric(v) OrElse TypeOf v Is Boolean Then
                    cell.Value = v
                Else
                    cell.Value = row.Cells(cols(c).Index).FormattedValue?.ToString
                End If
            Next
            If prog IsNot Nothing AndAlso r Mod 1000 = 0 Then
                prog.Report(New clsProgress("Exporting to Excel...", r, dgv.RowCount, True))
                Await Task.Yield()
            End If
        Next
        If ActiveSheet.Dimension IsNot Nothing Then ActiveSheet.Cells(ActiveSheet.Dimension.Address).AutoFitColumns()
        prog?.Report(Nothing)
    End Function

    ''' <summary>
    ''' Reads a delimited text file (tab-delimited when its first line has a tab, else comma-delimited, quotes
    ''' allowed) into the active sheet.
    ''' </summary>
    Public Async Function ImportCSVAsync(CSVFileName As String, prog As IProgress(Of clsProgress), ct As CancellationToken) As Task
        Dim firstLine As String = File.ReadLines(CSVFileName).FirstOrDefault
        Dim total As Long = New FileInfo(CSVFileName).Length
        Using parser As New FileIO.TextFieldParser(CSVFileName)
            parser.TextFieldType = FileIO.FieldType.Delimited
            parser.SetDelimiters(If(firstLine IsNot Nothing AndAlso firstLine.Contains(vbTab), vbTab, ","))
            parser.HasFieldsEnclosedInQuotes = True
            Dim r As Integer = 0
            While Not parser.EndOfData
                ct.ThrowIfCancellationRequested()
                Dim items() As String = parser.ReadFields
                r += 1
                For c As Integer = 0 To items.Length - 1
                    If r = 1 Then ActiveSheet.Cells(r, c + 1).Value = items(c) Else SetCell(ActiveSheet.Cells(r, c + 1), items(c))
                Next
                If prog IsNot Nothing AndAlso r Mod 1000 = 0 Then
                    prog.Report(New clsProgress("Creating spreadsheet...", Math.Min(total, r * CLng(If(firstLine, "").Length + 2)), total, True))
                    Await Task.Yield()
                End If
            End While
            If r > 0 Then ActiveSheet.Cells(1, 1, 1, ActiveSheet.Dimension.End.Column).Style.Font.Bold = True
        End Using
    End Function

    ''' <summary>
    ''' Saves under the given name or the one given to Create; with neither, saves to a temporary file and opens it.
    ''' </summary>
    Public Sub Save(Optional FileName As String = "")
        If Not String.IsNullOrEmpty(FileName) Then
            SaveAs(FileName)
        ElseIf Me.FileName <> "" Then
            SaveAs(Me.FileName)
        Else
            Dim tmp As String = Path.Combine(Path.GetTempPath, $"WRDB_{Now:yyyyMMdd_HHmmss}.xlsx")
            SaveAs(tmp)
            modCommon.StartProcess(tmp)
        End If
    End Sub

    Public Sub SaveAs(FileName As String)
        Me.FileName = FileName
        Package.SaveAs(New FileInfo(FileName))
    End Sub

    Public Sub Close()
        If Package IsNot Nothing Then Package.Dispose()
        Package = Nothing
        ActiveSheet = Nothing
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Close()
    End Sub

End Class
