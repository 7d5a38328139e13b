' Tests three WRDB.Controls components, each from its public calls only: the recent-files menu's
' ordering, limit and registry round trip, the HTML builder's table markup, and the grid printer's
' PDF page count. Each test builds its input in memory and checks the text, menu or file that
' comes out. The registry test works under a unique key in the current user's hive and deletes its
' parent key at the end, so runs do not share a list.
Imports Xunit
Imports WRDB.Controls

Public Class MruStripMenuTests

    <Fact>
    Public Sub AddFile_KeepsNewestFirstAndTheLimit_AndSurvivesTheRegistry()
        ' A fresh GUID per run keeps this list apart from any list saved by an earlier run.
        Dim key As String = "Software\WRDB.Tests\Mru" & Guid.NewGuid.ToString("N")
        Dim menu As New ToolStripMenuItem("Recent")
        ' With a limit of 3, four adds push out the oldest: the list is d, c, b, newest first.
        Dim mru As New clsMruStripMenu(menu, Nothing, key, 3)
        For Each f In {"a.gis", "b.gis", "c.gis", "d.gis"}
            mru.AddFile(f)
        Next
        ' Traced: before this call the list is {d, c, b}; B.GIS matches b.gis despite the case, so
        ' it moves to the top and keeps the new spelling, giving {B.GIS, d, c}.
        mru.AddFile("B.GIS")   ' already listed (any case): moves to the top
        Assert.Equal({"B.GIS", "d.gis", "c.gis"}, mru.GetFiles)
        Assert.Equal(3, menu.DropDownItems.Count)
        ' Menu items carry a 1-based number with an & accelerator.
        Assert.Equal("&1 B.GIS", menu.DropDownItems(0).Text)

        mru.SaveToRegistry()
        ' A second instance on the same key, with a new menu and no adds, already holds the saved
        ' list.
        Dim again As New clsMruStripMenu(New ToolStripMenuItem, Nothing, key, 3)
        Assert.Equal(mru.GetFiles, again.GetFiles)
        again.RemoveFile("d.gis")
        again.SaveToRegistry()
        ' Reloading after the save shows that the removal reached the registry and was not only
        ' held in memory.
        again.LoadFromRegistry()
        Assert.Equal({"B.GIS", "c.gis"}, again.GetFiles)
        again.ClearRegistry()
        ' False means no error if the key is already gone; the whole test branch is removed, not
        ' just this run's key.
        Microsoft.Win32.Registry.CurrentUser.DeleteSubKeyTree("Software\WRDB.Tests", False)
    End Sub

End Class

Public Class HTMLBuilderTests

    <Fact>
    Public Sub Table_FromDataTable_HasHeadingsRowsAndAlignment()
        Dim dt As New DataTable
        dt.Columns.Add("Station")
        dt.Columns.Add("Count", GetType(Integer))
        dt.Rows.Add("A&B", 1200)
        dt.Rows.Add("C", 5)

        Dim h As New clsHTMLBuilder("Report")
        h.AppendTable()
        ' A heading row spanning both columns, closed before the column headings start.
        h.AppendTableRow.AppendTableColumnHeading("Counts", 2).AppendTableRowEnd()
        ' Per the assertions, ~ in the tooltip becomes a &#10; line break in the title attribute,
        ' the first alignment goes to the heading and the second to the data cells.
        h.AppendTableColumn("Station", "Station ID~Name", clsHTMLBuilder.enumAlign.Center, clsHTMLBuilder.enumAlign.Left)
        h.AppendTableColumn("Count", clsHTMLBuilder.enumAlign.Center, clsHTMLBuilder.enumAlign.Right)
        For Each r As DataRow In dt.Rows
            h.AppendTableRow({r(0).ToString, CInt(r(1)).ToString("N0")})
        Next
        h.AppendTableEnd()

        ' Line breaks are stripped so the assertions match the markup however the builder splits
        ' its lines; ToStringPartial is used for the table and ToString for the page title.
        Dim body As String = h.ToStringPartial.Replace(vbCrLf, "").Replace(vbLf, "")
        Assert.Contains("<th colspan=""2"">Counts</th></tr>", body)
        Assert.Contains("<tr><th align=""center"" title=""Station ID&#10;Name"">Station</th><th align=""center"">Count</th></tr>", body)
        ' The & in the data is escaped as &amp;, and N0 gives 1200 as 1,200.
        Assert.Contains("<tr><td align=""left"">A&amp;B</td><td align=""right"">1,200</td></tr>", body)
        Assert.Contains("<td align=""left"">C</td><td align=""right"">5</td></tr></table>", body)
        Assert.Contains("<title>Report</title>", h.ToString)
    End Sub

    <Fact>
    Public Sub TableRow_OfNumbers_UsesTheDecimalsAndOpenCellsAreClosed()
        Dim h As New clsHTMLBuilder
        h.AppendTable()
        h.AppendTableColumns({" ", "LN"})
        ' The leading 3 is the number of decimals: 1.23456 becomes 1.235.
        h.AppendTableRow(3, "Mean", "", 1.23456)
        ' This row and cell are left open; the assertion below shows AppendTableEnd closes the
        ' cell, the row and the table.
        h.AppendTableRow().AppendTableCell()
        h.AppendPara(, "inside")
        h.AppendTableEnd()
        Dim body As String = h.ToStringPartial.Replace(vbCrLf, "").Replace(vbLf, "")
        Assert.Contains("<td align=""right"">Mean</td><td align=""right"">1.235</td>", body)
        Assert.Contains("<td align=""right""><p>inside</p></td></tr></table>", body)
    End Sub

End Class

Public Class DGVPrinterTests

    <Fact>
    Public Sub PrintToPDF_PutsTheRowsOnAsManyPagesAsTheyNeed()
        ' Builds a two-column grid with the given number of rows, prints it to a PDF file, deletes
        ' the file and returns how many page objects it held.
        Dim pages = Function(rows As Integer) As Integer
                        Using dgv As New DataGridView
                            dgv.Columns.Add("A", "Station")
                            dgv.Columns.Add("B", "Value")
                            For i As Integer = 1 To rows
                                dgv.Rows.Add("S" & i, i * 1.5)
                            Next
                            Dim p As New DGVPrinter(dgv, Nothing) With {.Title = "Stations", .EndNote = "End of report"}
                            Dim fn As String = p.PrintDataGridViewToPDF(False, "DGVPrinterTest" & rows)
                            Dim pdf As String = Text.Encoding.ASCII.GetString(IO.File.ReadAllBytes(fn))
                            IO.File.Delete(fn)
                            ' The \b keeps the /Type /Pages tree node from being counted, because
                            ' the s after Page leaves no word boundary.
                            Return Text.RegularExpressions.Regex.Matches(pdf, "/Type\s*/Page\b").Count
                        End Using
                    End Function
        Assert.Equal(1, pages(10))
        ' 10 rows fit on one page; 120 rows need three.
        Assert.Equal(3, pages(120))
    End Sub

End Class
