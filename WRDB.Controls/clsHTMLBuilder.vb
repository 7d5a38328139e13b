' Builds an HTML page in a StringBuilder: each Append method writes its markup at once and returns
' the builder, while a few fields track what is still open so later calls can close it. A table
' goes AppendTable, then its column declarations, then rows, then AppendTableEnd. The whole-row
' overloads first write the pending header row, and a cell with no alignment of its own takes the
' alignment of the declared column at the same position. ToString wraps the body in a page with
' title and style, ToStringPartial returns the body alone, and Save writes the full page to a
' file.
Imports System.Net
Imports System.Text

''' <summary>
''' Writes an HTML report piece by piece; most methods return the builder so that calls can be chained, e.g.
''' .AppendTableRow.AppendTableColumnHeading("Title", 2).AppendTableRowEnd(). Columns declared with AppendTableColumn(s)
''' give the next table's header row (written before its first data row when any heading is non-blank) and the
''' alignment of its cells. In headings and text, "\n" and line breaks become &lt;br&gt;; in tooltips "~" starts a new line.
''' </summary>
Public Class clsHTMLBuilder

    Public Enum enumAlign
        None
        Left
        Center
        Right
    End Enum

    Public Enum enumHeading
        h1 = 1
        h2
        h3
        h4
        h5
        h6
    End Enum

    Public Enum enumColors
        None
        Black
        DarkBlue
    End Enum

    ''' <summary>
    ''' HTML font sizes 1 (smallest) to 7 (largest).
    ''' </summary>
    Public Enum enumFontSize
        None = 0
        Value1 = 1
        Value2 = 2
        Value3 = 3
        Value4 = 4
        Value5 = 5
        Value6 = 6
        Value7 = 7
        Small = Value2
    End Enum

    Public Enum enumWidthUnits
        Pixels
        Percent
    End Enum

    Private Class clsColumn
        Friend Heading As String
        Friend ToolTip As String
        Friend HeaderAlign As enumAlign
        Friend CellAlign As enumAlign
        Friend Width As Integer
        Friend WidthUnits As enumWidthUnits
    End Class

    ''' <summary>
    ''' Holds the body markup only; ToString adds the page head around it.
    ''' </summary>
    Private ReadOnly sb As New StringBuilder
    Private ReadOnly Columns As New List(Of clsColumn)
    ''' <summary>
    ''' Stays False until WriteHeader runs for the current column set; AppendTable, AppendTableEnd
    ''' and each new column declaration reset it.
    ''' </summary>
    Private HeaderWritten As Boolean = False
    Private RowOpen As Boolean = False
    Private CellOpen As Boolean = False
    ''' <summary>
    ''' Position of the next cell in the open row, advanced by each cell's ColSpan, so
    ''' AppendTableCell can pick that column's alignment.
    ''' </summary>
    Private CellIndex As Integer = 0

    Public Property Title As String = ""
    Public Property DefaultFontFamily As String = "Tahoma,Arial,Helvetica,sans-serif"

    Public Sub New(Optional Title As String = "")
        Me.Title = Title
    End Sub

    Private Shared Function Encode(Text As String) As String
        ' HTML-encoding runs first so the inserted br tags survive, and vbCrLf is replaced before
        ' vbCr and vbLf so one Windows line break gives one br, not two. The "\n" replaced here is
        ' the two characters backslash and n.
        Return WebUtility.HtmlEncode(If(Text, "")).Replace("\n", "<br>").Replace(vbCrLf, "<br>").Replace(vbCr, "<br>").Replace(vbLf, "<br>")
    End Function

    Private Shared Function AlignAttr(Align As enumAlign) As String
        ' The enum names lowercased give the attribute values left, center and right.
        Return If(Align = enumAlign.None, "", $" align=""{Align.ToString.ToLower}""")
    End Function

    Private Shared Function TitleAttr(ToolTip As String) As String
        ' The tilde is replaced after encoding with the character reference for a line feed, which
        ' browsers show as a new line in the tooltip.
        Return If(String.IsNullOrEmpty(ToolTip), "", $" title=""{WebUtility.HtmlEncode(ToolTip).Replace("~", "&#10;")}""")
    End Function

    Public Function AppendHTML(Html As String) As clsHTMLBuilder
        sb.AppendLine(Html)
        Return Me
    End Function

    Public Function AppendHeading(Heading As enumHeading, Align As enumAlign, Text As String) As clsHTMLBuilder
        sb.AppendLine($"<h{CInt(Heading)}{AlignAttr(Align)}>{Encode(Text)}</h{CInt(Heading)}>")
        Return Me
    End Function

    Public Function AppendPara(Optional Align As enumAlign = enumAlign.None, Optional Text As String = "") As clsHTMLBuilder
        sb.AppendLine($"<p{AlignAttr(Align)}>{Encode(Text)}</p>")
        Return Me
    End Function

    Public Function AppendHorizLine() As clsHTMLBuilder
        sb.AppendLine("<hr>")
        Return Me
    End Function

    Public Function AppendList(Optional Numbered As Boolean = False, Optional Items As String() = Nothing) As clsHTMLBuilder
        Dim tag As String = If(Numbered, "ol", "ul")
        sb.AppendLine($"<{tag}>")
        For Each s As String In If(Items, {})
            sb.AppendLine($"<li>{Encode(s)}</li>")
        Next
        sb.AppendLine($"</{tag}>")
        Return Me
    End Function

    Public Function AppendFont(Optional Size As enumFontSize = enumFontSize.None, Optional Color As enumColors = enumColors.None) As clsHTMLBuilder
        sb.Append("<font")
        ' Small shares the value 2, so it writes size="2".
        If Size <> enumFontSize.None Then sb.Append($" size=""{CInt(Size)}""")
        If Color <> enumColors.None Then sb.Append($" color=""{Color.ToString.ToLower}""")
        sb.AppendLine(">")
        Return Me
    End Function

    Public Function AppendFontEnd() As clsHTMLBuilder
        sb.AppendLine("</font>")
        Return Me
    End Function

    Public Function AppendTable(Optional Border As Integer = 1, Optional CellPadding As Integer = 3) As clsHTMLBuilder
        ' Because the columns are cleared here, they must be declared after AppendTable; any
        ' declared before it are lost.
        Columns.Clear()
        HeaderWritten = False
        sb.AppendLine($"<table border=""{Border}"" cellpadding=""{CellPadding}"" cellspacing=""0"">")
        Return Me
    End Function

    Public Function AppendTableEnd() As clsHTMLBuilder
        CloseRow()
        sb.AppendLine("</table>")
        Columns.Clear()
        HeaderWritten = False
        Return Me
    End Function

    Public Function AppendTableColumn(Heading As String, HeaderAlign As enumAlign, CellAlign As enumAlign, Optional Width As Integer = 0, Optional WidthUnits As enumWidthUnits = enumWidthUnits.Pixels) As clsHTMLBuilder
        Return AppendTableColumn(Heading, "", HeaderAlign, CellAlign, Width, WidthUnits)
    End Function

    Public Function AppendTableColumn(Heading As String, ToolTip As String, HeaderAlign As enumAlign, CellAlign As enumAlign, Optional Width As Integer = 0, Optional WidthUnits As enumWidthUnits = enumWidthUnits.Pixels) As clsHTMLBuilder
        Columns.Add(New clsColumn With {.Heading = Heading, .ToolTip = ToolTip, .HeaderAlign = HeaderAlign, .CellAlign = CellAlign, .Width = Width, .WidthUnits = WidthUnits})
        ' A column added after rows have been written makes the next whole-row call write a header
        ' row again.
        HeaderWritten = False
        Return Me
    End Function

    ''' <summary>
    ''' Columns with these headings, centred, and with their cells aligned right.
    ''' </summary>
    Public Function AppendTableColumns(Headings As String()) As clsHTMLBuilder
        For Each h As String In Headings
            AppendTableColumn(h, enumAlign.Center, enumAlign.Right)
        Next
        Return Me
    End Function

    Public Function AppendTableColumnHeading(Heading As String, Optional ColSpan As Integer = 1) As clsHTMLBuilder
        ' Writes a header cell straight into the current row, with no row or cell tracking; it
        ' belongs between AppendTableRow and AppendTableRowEnd.
        sb.AppendLine($"<th colspan=""{ColSpan}"">{Encode(Heading)}</th>")
        Return Me
    End Function

    Private Sub WriteHeader()
        If HeaderWritten Then Exit Sub
        HeaderWritten = True
        ' With only blank headings no header row is written, yet the header still counts as done
        ' for this column set.
        If Not Columns.Any(Function(c) Not String.IsNullOrWhiteSpace(c.Heading)) Then Exit Sub
        sb.AppendLine("<tr>")
        For Each c As clsColumn In Columns
            ' Width 30 gives width="30" in pixels or width="30%" in percent; 0 leaves the
            ' attribute out.
            Dim width As String = If(c.Width > 0, $" width=""{c.Width}{If(c.WidthUnits = enumWidthUnits.Percent, "%", "")}""", "")
            sb.AppendLine($"<th{AlignAttr(c.HeaderAlign)}{width}{TitleAttr(c.ToolTip)}>{Encode(c.Heading)}</th>")
        Next
        sb.AppendLine("</tr>")
    End Sub

    Private Sub CloseRow()
        ' In these single-line Ifs both statements after Then run only when the condition holds.
        If CellOpen Then sb.AppendLine("</td>") : CellOpen = False
        If RowOpen Then sb.AppendLine("</tr>") : RowOpen = False
    End Sub

    ''' <summary>
    ''' Opens a row; cells and headings follow, and AppendTableRowEnd closes it.
    ''' </summary>
    Public Function AppendTableRow() As clsHTMLBuilder
        ' Unlike the two whole-row overloads, this one does not write the pending header row.
        CloseRow()
        sb.AppendLine("<tr>")
        RowOpen = True
        CellIndex = 0
        Return Me
    End Function

    ''' <summary>
    ''' A whole row of cells, aligned as the table's columns.
    ''' </summary>
    Public Function AppendTableRow(Cells As String()) As clsHTMLBuilder
        CloseRow()
        WriteHeader()
        sb.AppendLine("<tr>")
        For i As Integer = 0 To Cells.Length - 1
            ' Cells past the declared columns get no align attribute.
            Dim align As enumAlign = If(i < Columns.Count, Columns(i).CellAlign, enumAlign.None)
            sb.AppendLine($"<td{AlignAttr(align)}>{Encode(Cells(i))}</td>")
        Next
        sb.AppendLine("</tr>")
        Return Me
    End Function

    ''' <summary>
    ''' A row of a heading cell (with its tooltip) and numbers shown with the given decimals.
    ''' </summary>
    Public Function AppendTableRow(Decimals As Integer, Heading As String, ToolTip As String, ParamArray Values As Double()) As clsHTMLBuilder
        CloseRow()
        WriteHeader()
        sb.AppendLine("<tr>")
        ' The heading cell takes column 0's alignment, so value i lines up with column i + 1;
        ' values past the declared columns default to right. With two decimals, 1234.5 is written
        ' as 1,234.50 under an English culture.
        Dim align As enumAlign = If(Columns.Count > 0, Columns(0).CellAlign, enumAlign.None)
        sb.AppendLine($"<td{AlignAttr(align)}{TitleAttr(ToolTip)}>{Encode(Heading)}</td>")
        For i As Integer = 0 To Values.Length - 1
            align = If(i + 1 < Columns.Count, Columns(i + 1).CellAlign, enumAlign.Right)
            sb.AppendLine($"<td{AlignAttr(align)}>{Encode(Values(i).ToString("N" & Decimals))}</td>")
        Next
        sb.AppendLine("</tr>")
        Return Me
    End Function

    Public Function AppendTableRowEmpty() As clsHTMLBuilder
        CloseRow()
        ' The blank cell spans every declared column, or one column when none are declared.
        sb.AppendLine($"<tr><td colspan=""{Math.Max(1, Columns.Count)}"">&nbsp;</td></tr>")
        Return Me
    End Function

    Public Function AppendTableRowEnd() As clsHTMLBuilder
        CloseRow()
        Return Me
    End Function

    ''' <summary>
    ''' Opens a cell in the open row; with Text the cell is written whole, otherwise AppendTableCellEnd closes it.
    ''' </summary>
    Public Function AppendTableCell(Optional Align As enumAlign = enumAlign.None, Optional RowSpan As Integer = 1, Optional ColSpan As Integer = 1, Optional Text As String = Nothing) As clsHTMLBuilder
        If CellOpen Then sb.AppendLine("</td>") : CellOpen = False
        ' For example, a first cell with ColSpan 2 moves CellIndex to 2, so the next cell without
        ' its own alignment takes the third column's.
        If Align = enumAlign.None AndAlso CellIndex < Columns.Count Then Align = Columns(CellIndex).CellAlign
        CellIndex += ColSpan
        Dim span As String = If(RowSpan > 1, $" rowspan=""{RowSpan}""", "") & If(ColSpan > 1, $" colspan=""{ColSpan}""", "")
        ' Nothing opens the cell for later content; an empty string writes a complete empty cell.
        If Text Is Nothing Then
            sb.AppendLine($"<td{AlignAttr(Align)}{span}>")
            CellOpen = True
        Else
            sb.AppendLine($"<td{AlignAttr(Align)}{span}>{Encode(Text)}</td>")
        End If
        Return Me
    End Function

    Public Function AppendTableCellEnd() As clsHTMLBuilder
        If CellOpen Then sb.AppendLine("</td>") : CellOpen = False
        Return Me
    End Function

    ''' <summary>
    ''' The body written so far, without the document's head (to put into another page).
    ''' </summary>
    Public Function ToStringPartial() As String
        Return sb.ToString
    End Function

    Public Overrides Function ToString() As String
        ' Doubled braces in the interpolated string become the literal braces of the CSS rules.
        Return "<!DOCTYPE html>" & vbCrLf &
               "<html><head><meta charset=""utf-8"">" & vbCrLf &
               $"<title>{WebUtility.HtmlEncode(Title)}</title>" & vbCrLf &
               $"<style>body, table {{font-family: {DefaultFontFamily}; font-size: 10pt}} th {{background-color: #e0e0e0}}</style>" & vbCrLf &
               "</head><body>" & vbCrLf & sb.ToString & "</body></html>" & vbCrLf
    End Function

    Public Sub Save(FileName As String)
        ' Writes the whole page, head included, as UTF-8.
        IO.File.WriteAllText(FileName, ToString, Encoding.UTF8)
    End Sub

End Class
