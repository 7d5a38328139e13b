' Shares one page renderer between two outputs. PrintDataGridView hooks BeginPrint and PrintPage
' onto the PrintDocument only while a dialog is shown. PrintDataGridViewToPDF calls the same
' BeginPrint and RenderPage directly, drawing each page onto a 150 dpi bitmap that becomes a
' full-page image in the PDF. BeginPrint takes the visible columns and rows and resets NextRow,
' PageNumber and EndNoteDone. RenderPage then advances NextRow and returns whether another page is
' needed, so BeginPrint must run before the first page of every job.
Imports System.Drawing.Printing
Imports PdfSharpCore.Drawing
Imports PdfSharpCore.Pdf

''' <summary>
''' Prints a DataGridView as a report: title, subtitles, a header row repeated on each page, the visible rows, an end
''' note after the last row, a footer and page numbers. Columns keep the grid's widths, scaled to the page width
''' when ProportionalColumns is on or when they would not fit (AutoReduceFont then shrinks the fonts by the same
''' factor). PrintDataGridViewToPDF draws the same pages into a PDF file.
''' </summary>
Public Class DGVPrinter

    Private ReadOnly dgv As DataGridView
    Private ReadOnly printDoc As PrintDocument

    Public Property ProportionalColumns As Boolean = False
    Public Property AllowWordWrap As Boolean = True
    Public Property AutoReduceFont As Boolean = False
    Public Property PageNumberInHeader As Boolean = False
    Public Property RepeatTitles As Boolean = True
    Public Property ForceLandscape As Boolean = False
    ''' <summary>
    ''' These are the base flags for each cell's StringFormat; MakeFormat adds NoWrap when wrapping
    ''' is off.
    ''' </summary>
    Public Property CellFormatFlags As StringFormatFlags = StringFormatFlags.LineLimit Or StringFormatFlags.NoClip

    Public Property Title As String = ""
    Public Property SubTitle As String = ""
    Public Property SubTitle2 As String = ""
    Public Property EndNote As String = ""
    Public Property Footer As String = ""

    Public Property TitleFont As Font
    Public Property SubTitleFont As Font
    Public Property SubTitle2Font As Font
    Public Property EndNoteFont As Font
    Public Property FooterFont As Font
    Public Property PageNumberFont As Font

    Public Property PageNumberAlignment As StringAlignment = StringAlignment.Far
    Public Property FooterAlignment As StringAlignment = StringAlignment.Center

    ' Print state
    Private Rows As List(Of DataGridViewRow)
    ''' <summary>
    ''' Visible columns in display order, taken at the start of each job.
    ''' </summary>
    Private Cols As List(Of DataGridViewColumn)
    ''' <summary>
    ''' Index into Rows of the first row not yet printed; it carries across pages.
    ''' </summary>
    Private NextRow As Integer
    Private PageNumber As Integer
    ''' <summary>
    ''' Set once the end note is drawn, or at once when the note is empty. Pages keep coming until
    ''' it is set.
    ''' </summary>
    Private EndNoteDone As Boolean

    Public Sub New(dgv As DataGridView, printDoc As PrintDocument)
        Me.dgv = dgv
        ' Nothing gives a new PrintDocument with default settings.
        Me.printDoc = If(printDoc, New PrintDocument)
        ' Report fonts use the grid's font family at fixed sizes: title 16 bold, subtitles 12, end
        ' note and footer 9, page number 8.
        Dim family As FontFamily = dgv.Font.FontFamily
        TitleFont = New Font(family, 16, FontStyle.Bold)
        SubTitleFont = New Font(family, 12, FontStyle.Regular)
        SubTitle2Font = New Font(family, 12, FontStyle.Regular)
        EndNoteFont = New Font(family, 9, FontStyle.Regular)
        FooterFont = New Font(family, 9, FontStyle.Regular)
        PageNumberFont = New Font(family, 8, FontStyle.Regular)
    End Sub

    Public Sub PrintDataGridView(Preview As Boolean)
        ' ForceLandscape can only turn landscape on; a landscape default stays landscape.
        printDoc.DefaultPageSettings.Landscape = ForceLandscape OrElse printDoc.DefaultPageSettings.Landscape
        ' The handlers are attached only for this call and removed in Finally, so repeated calls
        ' do not stack them and they are also removed when a dialog throws.
        AddHandler printDoc.BeginPrint, AddressOf PrintDoc_BeginPrint
        AddHandler printDoc.PrintPage, AddressOf PrintDoc_PrintPage
        Try
            If Preview Then
                Using dlg As New PrintPreviewDialog
                    dlg.Document = printDoc
                    dlg.UseAntiAlias = True
                    dlg.WindowState = FormWindowState.Maximized
                    ' The preview renders through the handlers, which run BeginPrint again for
                    ' each rendering.
                    dlg.ShowDialog(dgv.FindForm)
                End Using
            Else
                Using dlg As New PrintDialog
                    dlg.Document = printDoc
                    dlg.UseEXDialog = True
                    ' Print runs only on OK; cancelling renders no pages.
                    If dlg.ShowDialog(dgv.FindForm) = DialogResult.OK Then printDoc.Print()
                End Using
            End If
        Finally
            RemoveHandler printDoc.BeginPrint, AddressOf PrintDoc_BeginPrint
            RemoveHandler printDoc.PrintPage, AddressOf PrintDoc_PrintPage
        End Try
    End Sub

    ''' <summary>
    ''' Writes the pages (Letter size, 0.5 in margins, drawn at 150 dpi) into a PDF in the temp folder named after
    ''' FileTitle, opens it with the system's viewer when OpenFile is True, and returns its path.
    ''' </summary>
    Public Function PrintDataGridViewToPDF(OpenFile As Boolean, FileTitle As String) As String
        Const Dpi As Integer = 150
        ' The name falls back from FileTitle to Title to "Grid", and then each invalid file-name
        ' character becomes an underscore. For example, "A/B" becomes "A_B".
        Dim name As String = If(String.IsNullOrWhiteSpace(FileTitle), If(Title <> "", Title, "Grid"), FileTitle)
        For Each c As Char In System.IO.Path.GetInvalidFileNameChars
            name = name.Replace(c, "_"c)
        Next
        Dim fileName As String = System.IO.Path.Combine(System.IO.Path.GetTempPath, name & ".pdf")
        ' Sizes are in hundredths of an inch, so 850 by 1100 is 8.5 by 11 inches.
        Dim paper As New Size(850, 1100)
        Dim landscape As Boolean = ForceLandscape
        Try
            landscape = landscape OrElse printDoc.DefaultPageSettings.Landscape
        Catch ex As InvalidPrinterException
            ' No printer is installed: the PDF keeps portrait unless ForceLandscape.
        End Try
        If landscape Then paper = New Size(1100, 850)
        ' Margins of 50 hundredths are 0.5 inch on every side, which leaves 750 by 1000 for
        ' portrait.
        Dim bounds As New Rectangle(50, 50, paper.Width - 100, paper.Height - 100)

        ' This resets the same state that PrintDoc_BeginPrint resets on the printing path.
        BeginPrint()
        Using pdf As New PdfDocument
            pdf.Info.Title = name
            Dim more As Boolean = True
            While more
                ' Pixels are hundredths times 1.5, so 850 by 1100 gives a 1275 by 1650 bitmap.
                ' SetResolution makes inch page units land on it correctly.
                Using bmp As New Bitmap(paper.Width * Dpi \ 100, paper.Height * Dpi \ 100)
                    bmp.SetResolution(Dpi, Dpi)
                    Using g As Graphics = Graphics.FromImage(bmp)
                        g.Clear(Color.White)
                        ' With PageScale 0.01 one unit is a hundredth of an inch, the same unit as
                        ' e.MarginBounds when printing, so RenderPage needs no conversion.
                        g.PageUnit = GraphicsUnit.Inch
                        g.PageScale = 0.01F
                        g.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAliasGridFit
                        ' The page is still added when this returns False, because that call drew
                        ' the last page.
                        more = RenderPage(g, bounds)
                    End Using
                    Dim page As PdfPage = pdf.AddPage
                    page.Width = XUnit.FromInch(paper.Width / 100)
                    page.Height = XUnit.FromInch(paper.Height / 100)
                    ' The PNG bytes are kept so that the factory given to XImage.FromStream can
                    ' return a fresh stream over them on each call.
                    Dim png As New System.IO.MemoryStream
                    bmp.Save(png, Imaging.ImageFormat.Png)
                    Using xg As XGraphics = XGraphics.FromPdfPage(page), img As XImage = XImage.FromStream(Function() New System.IO.MemoryStream(png.ToArray))
                        ' The image fills the whole page, so each PDF page is a picture of the
                        ' rendered page rather than text.
                        xg.DrawImage(img, 0, 0, page.Width.Point, page.Height.Point)
                    End Using
                End Using
            End While
            pdf.Save(fileName)
        End Using
        ' UseShellExecute opens the file with the viewer the system associates with .pdf.
        If OpenFile Then Process.Start(New ProcessStartInfo(fileName) With {.UseShellExecute = True})
        Return fileName
    End Function

    Private Sub PrintDoc_BeginPrint(sender As Object, e As PrintEventArgs)
        BeginPrint()
    End Sub

    Private Sub PrintDoc_PrintPage(sender As Object, e As PrintPageEventArgs)
        e.HasMorePages = RenderPage(e.Graphics, e.MarginBounds)
    End Sub

    Private Sub BeginPrint()
        ' Hidden columns are dropped and the rest are ordered as shown on screen. Rows skip hidden
        ' ones and the new-row placeholder.
        Cols = dgv.Columns.Cast(Of DataGridViewColumn).Where(Function(c) c.Visible).OrderBy(Function(c) c.DisplayIndex).ToList
        Rows = dgv.Rows.Cast(Of DataGridViewRow).Where(Function(r) r.Visible AndAlso Not r.IsNewRow).ToList
        NextRow = 0
        PageNumber = 0
        EndNoteDone = False
    End Sub

    Private Function MakeFormat(align As StringAlignment, wrap As Boolean) As StringFormat
        Dim sf As New StringFormat(CellFormatFlags)
        ' With wrapping, text flows inside the cell's rectangle; without it, a long value is cut
        ' with an ellipsis.
        If Not wrap Then sf.FormatFlags = sf.FormatFlags Or StringFormatFlags.NoWrap
        sf.Alignment = align
        sf.LineAlignment = StringAlignment.Center
        sf.Trimming = StringTrimming.EllipsisCharacter
        Return sf
    End Function

    ''' <summary>
    ''' Top, middle and bottom variants collapse to one horizontal alignment, since MakeFormat
    ''' always centres vertically.
    ''' </summary>
    Private Shared Function CellAlignment(style As DataGridViewCellStyle) As StringAlignment
        Select Case style.Alignment
            Case DataGridViewContentAlignment.TopRight, DataGridViewContentAlignment.MiddleRight, DataGridViewContentAlignment.BottomRight
                Return StringAlignment.Far
            Case DataGridViewContentAlignment.TopCenter, DataGridViewContentAlignment.MiddleCenter, DataGridViewContentAlignment.BottomCenter
                Return StringAlignment.Center
            Case Else
                Return StringAlignment.Near
        End Select
    End Function

    ''' <summary>
    ''' Draws the next page in bounds (hundredths of an inch); True while rows or the end note remain.
    ''' </summary>
    Private Function RenderPage(g As Graphics, bounds As Rectangle) As Boolean
        ' The page number is counted before drawing, so the first page is 1.
        PageNumber += 1
        Dim y As Single = bounds.Top
        Dim centre As New StringFormat With {.Alignment = StringAlignment.Center}

        ' Page number in the header, then the titles
        If PageNumberInHeader Then y += DrawAligned(g, "Page " & PageNumber, PageNumberFont, PageNumberAlignment, bounds, y)
        ' Titles are drawn on page 1, and on later pages only with RepeatTitles. Empty titles take
        ' no space, and 10 units follow the block.
        If PageNumber = 1 OrElse RepeatTitles Then
            For Each t As Tuple(Of String, Font) In {Tuple.Create(Title, TitleFont), Tuple.Create(SubTitle, SubTitleFont), Tuple.Create(SubTitle2, SubTitle2Font)}
                If Not String.IsNullOrEmpty(t.Item1) Then y += DrawAligned(g, t.Item1, t.Item2, StringAlignment.Center, bounds, y)
            Next
            y += 10
        End If

        ' Space kept at the bottom for the footer and the page number
        Dim bottom As Single = bounds.Bottom
        ' Room at the bottom is reserved when a footer or a bottom page number is drawn: the
        ' taller of the two fonts plus 5.
        If Not String.IsNullOrEmpty(Footer) OrElse Not PageNumberInHeader Then bottom -= Math.Max(FooterFont.GetHeight(g), PageNumberFont.GetHeight(g)) + 5

        ' Column widths
        Dim gridWidth As Single = Cols.Sum(Function(c) CSng(c.Width))
        Dim scale As Single = 1
        ' For example, grid widths summing to 1000 on a 750-wide page give scale 0.75. With
        ' ProportionalColumns, a 500-wide grid stretches by 1.5.
        If gridWidth > 0 AndAlso (ProportionalColumns OrElse gridWidth > bounds.Width) Then scale = bounds.Width / gridWidth
        Dim fontScale As Single = If(AutoReduceFont AndAlso scale < 1, scale, 1)
        ' The font shrinks only with AutoReduceFont and a scale below 1, and never below 4 points.
        ' For example, 9 points times 0.75 gives 6.75.
        Dim cellFont As New Font(dgv.DefaultCellStyle.Font.FontFamily, Math.Max(4, dgv.DefaultCellStyle.Font.SizeInPoints * fontScale), dgv.DefaultCellStyle.Font.Style)
        Dim headFont As New Font(cellFont, FontStyle.Bold)
        Dim widths As List(Of Single) = Cols.Select(Function(c) c.Width * scale).ToList

        ' Header row
        Dim headHeight As Single = 0
        For i As Integer = 0 To Cols.Count - 1
            ' The header height is the tallest header text, wrapped at its scaled column width,
            ' plus 4.
            headHeight = Math.Max(headHeight, g.MeasureString(Cols(i).HeaderText, headFont, CInt(widths(i))).Height)
        Next
        headHeight += 4
        ' The header is drawn only while rows remain, so a page holding only the end note has
        ' none.
        If NextRow < Rows.Count Then
            Dim x As Single = bounds.Left
            For i As Integer = 0 To Cols.Count - 1
                Dim r As New RectangleF(x, y, widths(i), headHeight)
                g.FillRectangle(Brushes.Gainsboro, r)
                g.DrawRectangle(Pens.Black, r.X, r.Y, r.Width, r.Height)
                g.DrawString(Cols(i).HeaderText, headFont, Brushes.Black, r, MakeFormat(StringAlignment.Center, True))
                x += widths(i)
            Next
            y += headHeight
        End If

        ' Rows that fit
        While NextRow < Rows.Count
            Dim row As DataGridViewRow = Rows(NextRow)
            Dim texts As New List(Of String)
            ' A row is at least one line plus 4 high; with wrapping, any cell's wrapped text can
            ' make it taller.
            Dim rowHeight As Single = cellFont.GetHeight(g) + 4
            For i As Integer = 0 To Cols.Count - 1
                Dim cell As DataGridViewCell = row.Cells(Cols(i).Index)
                Dim txt As String = If(cell.FormattedValue, "").ToString
                texts.Add(txt)
                If AllowWordWrap Then rowHeight = Math.Max(rowHeight, g.MeasureString(txt, cellFont, CInt(widths(i))).Height + 4)
            Next
            ' A row that would cross bottom waits for the next page, unless y is still within
            ' headHeight plus 1 of the page top. For example, with no titles or header page
            ' number, the first row under the header is always drawn.
            If y + rowHeight > bottom AndAlso y > bounds.Top + headHeight + 1 Then Exit While
            Dim x As Single = bounds.Left
            For i As Integer = 0 To Cols.Count - 1
                Dim r As New RectangleF(x, y, widths(i), rowHeight)
                g.DrawRectangle(Pens.Gray, r.X, r.Y, r.Width, r.Height)
                ' InheritedStyle gives the alignment the grid itself uses for the cell.
                Dim style As DataGridViewCellStyle = row.Cells(Cols(i).Index).InheritedStyle
                ' The text is inset 2 units from each side of the grey border.
                g.DrawString(texts(i), cellFont, Brushes.Black, RectangleF.Inflate(r, -2, 0), MakeFormat(CellAlignment(style), AllowWordWrap))
                x += widths(i)
            Next
            y += rowHeight
            NextRow += 1
        End While

        ' End note after the last row, on this page if it fits
        If NextRow >= Rows.Count AndAlso Not EndNoteDone Then
            If String.IsNullOrEmpty(EndNote) Then
                EndNoteDone = True
            Else
                Dim h As Single = g.MeasureString(EndNote, EndNoteFont, bounds.Width).Height
                ' The note needs a 10-unit gap plus its own height above bottom. It is also drawn
                ' when nothing precedes it on the page; otherwise it waits for the next page.
                If y + 10 + h <= bottom OrElse y <= bounds.Top + 1 Then
                    g.DrawString(EndNote, EndNoteFont, Brushes.Black, New RectangleF(bounds.Left, y + 10, bounds.Width, h))
                    EndNoteDone = True
                End If
            End If
        End If

        ' Footer and page number at the bottom
        Dim footY As Single = bounds.Bottom - Math.Max(FooterFont.GetHeight(g), PageNumberFont.GetHeight(g))
        ' The footer and the page number share one line at the bottom of bounds, each placed by
        ' its own alignment.
        If Not String.IsNullOrEmpty(Footer) Then DrawAligned(g, Footer, FooterFont, FooterAlignment, bounds, footY)
        If Not PageNumberInHeader Then DrawAligned(g, "Page " & PageNumber, PageNumberFont, PageNumberAlignment, bounds, footY)

        ' The scaled fonts are rebuilt on every page, so they are disposed at the end of each
        ' page.
        cellFont.Dispose()
        headFont.Dispose()
        ' True makes the PrintDocument, or the PDF loop, ask for another page.
        Return NextRow < Rows.Count OrElse Not EndNoteDone
    End Function

    ''' <summary>
    ''' Returns the height used, so callers can move y down by it. The text wraps within the width
    ''' of bounds.
    ''' </summary>
    Private Shared Function DrawAligned(g As Graphics, text As String, font As Font, align As StringAlignment, bounds As Rectangle, y As Single) As Single
        Dim h As Single = g.MeasureString(text, font, bounds.Width).Height
        g.DrawString(text, font, Brushes.Black, New RectangleF(bounds.Left, y, bounds.Width, h), New StringFormat With {.Alignment = align})
        Return h
    End Function

End Class
