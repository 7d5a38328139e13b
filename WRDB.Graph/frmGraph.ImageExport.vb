Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices
Imports WRDB.Controls
Imports WRDB.Data

Partial Public Class frmGraph
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Exports the selected, current or all graph tabs to the clipboard, image files, another
    ''' running application or a Word document, either as on-screen copies or re-drawn at the chosen
    ''' inches and DPI with several panes per page.
    ''' </summary>
    Private Async Sub mnuFileImage_Click(sender As Object, e As System.EventArgs) Handles mnuFileImage.Click
        Using cts As New CancellationTokenSourceEx(Cancellation)
            'create an image generated from the ZedGraph. Options include exact duplicate of what is visible on screen, or in any aspect ratio.
            'The img is placed on the clipboard
            Dim sFile As String = ""
            Dim sLayout As String = ""
            Dim sActualFile As String = ""
            Dim sExt As String = ".JPG"
            Dim bResize As Boolean
            Dim bAllGraphs As Boolean
            Dim dWidth As Double, iDPI As Integer, dHeight As Double
            Dim myFormat As frmImage.enumFormat
            Dim iGraphNum As Integer = 0
            'Do you want to selected graph, all graphs for a calibration, or all graphs?
            Dim frmImageDone As New frmImage
            With frmImageDone
                .cboLayout.Text = ActiveLayoutName

                If .ShowDialog(GraphForm) = DialogResult.OK Then

                    bResize = .chkResize.Checked
                    iDPI = Val(.txtResolution.Text)
                    myFormat = .cboFormat.SelectedIndex
                    ' Settings are stored before validation, so they persist even if the export
                    ' stops.
                    SaveSetting("WRDB6", "SendToImage", "Resize", bResize)
                    SaveSetting("WRDB6", "SendToImage", "Resolution", iDPI)
                    SaveSetting("WRDB6", "SendToImage", "Format", myFormat)
                    dWidth = Val(.txtWidth.Text)
                    dHeight = Val(.txtHeight.Text)
                    ' Val gives 0 for non-numeric text, so a zero here also catches bad entries. A
                    ' zero size cannot make a bitmap.
                    If bResize AndAlso (iDPI = 0 Or dWidth = 0 Or dHeight = 0) Then
                        WarningMsg("You must enter valid numbers for resolution, width, and height.", "", Nothing, False, "WRDB Warning")
                        .Dispose()
                        Exit Sub
                    End If
                    sLayout = .cboLayout.Text

                    bAllGraphs = .chkAllGraphs.Checked
                    .Dispose()

                Else
                    .Dispose()

                    Exit Sub
                End If

            End With
            Dim tl As clsLayout = Nothing
            ' A layout name starting "(Single" means one graph per page, so a temporary 1 x 1
            ' auto-assign layout is built.
            If sLayout.StartsWith("(Single") Then
                tl = New clsLayout("Temp")
                With tl
                    .NumRows = 1
                    .NumCols = 1
                    .AutoAssign = True
                End With
            Else
                ' An unknown layout name ends the export silently.
                If Not Layouts.TryGetValue(sLayout, tl) Then Exit Sub 'shouldn't be, but just in case.
                ActiveLayoutName = sLayout
            End If

            Dim iStartingTab As Integer = 0, iEndingTab As Integer
            If tl.AutoAssign Then
                If bAllGraphs Then
                    'all tabs; go from start to finish
                    iStartingTab = 0
                    ' The last tab page is never exported.
                    iEndingTab = GraphForm.TabGraph.TabPages.Count - 2
                Else
                    'just from tcGraph.SelectedIndex to + tl.PageContents.Count-1 
                    iStartingTab = GraphForm.TabGraph.SelectedIndex
                    iEndingTab = iStartingTab + tl.PageContents.Count - 1
                End If
            Else
                'layout is static; this goes from tl.PageContents(0) to tl.PageContents(end)
                iStartingTab = 0
                ' For a static layout iTab indexes tl.PageContents pages, not tab pages.
                iEndingTab = tl.PageContents.Count - 1
            End If

            Dim iTab As Integer = iStartingTab

            Dim bFirstGraph = False

            'Word helper
            Dim iHwnd As IntPtr = -1, objDoc As clsWord = Nothing

            Do While iTab <= iEndingTab
                If bResize Then
                    'calculate # of pixels needed. Should be dWidth inches wide X iDPI dots per inch
                    'the dpi has to match the screen dpi, else the pixel sizes depend on the resolution, which is 
                    'assumption we can't make. ZedGraph is aware of the parent graphics dpi setting, which is different
                    'from the bitmap's resolution setting
                    Dim bitMap As New Bitmap(CInt(dWidth * iDPI), CInt(dHeight * iDPI))
                    ' The pixel size above is inches times DPI, e.g. 6.5 x 4 in at 300 DPI gives
                    ' 1950 x 1200. Stamping the same DPI on the bitmap lets it print at the
                    ' requested inches.
                    bitMap.SetResolution(iDPI, iDPI)

                    ' A new bitmap starts out transparent. Painting it white gives empty cells and
                    ' the gaps between panes a white background in every output format.
                    Using gWhite As Graphics = Graphics.FromImage(bitMap), brWhite As New SolidBrush(Color.White)
                        gWhite.FillRectangle(brWhite, New Rectangle(0, 0, bitMap.Width, bitMap.Height))
                    End Using

                    'now, we need the page width, page height, and the margins around the graph pane.
                    'both the width and margins are in inches and need to be scaled using the DPI.

                    'calculate size of each pane;
                    If tl.AutoAssign AndAlso tl.NumCols = 1 AndAlso tl.NumRows = 1 Then
                        sFile = GraphForm.TabGraph.TabPages(iTab).Text
                    Else
                        ' Multi-pane pages are named after the layout plus the first non-empty
                        ' cell, scanning row by row. Auto-assign layouts always read page 0.
                        sFile = String.Format("{0}-", tl.Name)

                        Dim sQueryCalName = ""
                        With tl.PageContents(If(tl.AutoAssign, 0, iTab))
                            For r As Integer = 0 To tl.NumRows - 1
                                For c As Integer = 0 To tl.NumCols - 1
                                    'select the first non-empty query name in this page/layout to be the first part of the file name
                                    If Not String.IsNullOrEmpty(.Item(c, r)) And sQueryCalName = "" Then
                                        sQueryCalName = .Item(c, r)
                                    End If

                                Next c
                            Next r
                        End With
                        If sQueryCalName <> "" Then
                            sFile &= sQueryCalName
                        End If

                    End If



                    'Get rid of invalid file-name characters

                    For Each c In System.IO.Path.GetInvalidFileNameChars
                        ' Tab, layout and query names go into file paths, so invalid characters
                        ' become "_".
                        If sFile.Contains(c) Then
                            sFile = sFile.Replace(CStr(c), "_")
                        End If
                    Next

                    ' The first page's name is kept for the closing message and the Explorer
                    ' selection.
                    If iTab = iStartingTab Then
                        sActualFile = sFile

                    End If

                    For iRow As Integer = 0 To tl.NumRows - 1
                        For iCol As Integer = 0 To tl.NumCols - 1
                            ' Checked once per cell. Cancelling throws out of this Async Sub.
                            cts.Token.ThrowIfCancellationRequested()

                            Dim dMasterWidth = dWidth
                            ' Margins only sit between panes, not at the edges. Example: 8 in
                            ' wide, 0.5 in margin, 3 columns gives (8 - 0.5 * 2) / 3 = 2.333 in
                            ' per pane.
                            Dim dPaneWidth = (dWidth - tl.RowColMargin * (tl.NumCols - 1)) / tl.NumCols
                            Dim dPaneHeight = (dHeight - tl.RowColMargin * (tl.NumRows - 1)) / tl.NumRows
                            'want to plot Pane(iRow, iCol) at (col*PaneWidth + Margin*iCol, Row*PaneHeight + MArgin*Row)
                            Dim dTopLeftX = iCol * dPaneWidth + tl.RowColMargin * iCol
                            Dim dTopLeftY = iRow * dPaneHeight + tl.RowColMargin * iRow
                            If tl.AutoAssign Then
                                'just plot the current tab in place of gPane.
                                Using gCell As Graphics = Graphics.FromImage(bitMap)
                                    RenderGraphPane(ActiveGraphTab(iTab), dWidth, dPaneWidth, dPaneHeight, dTopLeftX, dTopLeftY, iDPI, gCell)
                                End Using
                                ' In auto-assign layouts each cell takes the next tab. Once past
                                ' iEndingTab the rest of the page's cells stay blank.
                                iTab += 1
                                If iTab > iEndingTab Then Exit For
                            Else

                                'pull the name of the graph pane from the tl.tabs, and find it in the main tabGraph, and temp plot it.
                                'Pull it from the following tab '(in the layout) otherwise
                                'The information *should* all be in the tl.PageContents(itab).
                                Dim strQueryName = ""
                                Dim strCalName = ""
                                Dim strDataTypeName = ""
                                Dim strQueryCalName = ""
                                ' A cell marked "None" is left blank on the page.
                                If tl.PageContents(iTab)(iCol, iRow) = "None" Then
                                    'no graph pane in this cell
                                    Continue For
                                End If

                                ' Cells holding a calibration string render that calibration's
                                ' detailed report instead of a graph tab.
                                If clsCalibration.TryParseCalibrationString(tl.PageContents(iTab)(iCol, iRow), strQueryName, strCalName, strDataTypeName, strQueryCalName) Then
                                    Dim strCal = CalibrationTable(strQueryName).Calibration

                                    Dim sList As New List(Of String) 'there will only be one.
                                    sList.Add(strDataTypeName)
                                    Dim sList2 As New List(Of String) 'there will only be one.
                                    sList2.Add(strQueryCalName)

                                    Dim sMyHeader = Await strCal.CreateReport(sList, sList2, clsCalibration.enumReportStyle.Detailed, clsHTMLBuilder.enumFontSize.Small, cts.Token)
                                    Using gCell As Graphics = Graphics.FromImage(bitMap)
                                        RenderGraphPane(sMyHeader, dMasterWidth, dPaneWidth, dPaneHeight, dTopLeftX, dTopLeftY, iDPI, gCell)
                                    End Using

                                Else
                                    ' Other cells are matched to a tab by its text. The first
                                    ' match is drawn, and a cell with no match stays blank.
                                    For i As Integer = 0 To TabGraph.TabCount - 1

                                        If TabGraph.TabPages(i).Text = tl.PageContents(iTab)(iCol, iRow) Then

                                            Using gCell As Graphics = Graphics.FromImage(bitMap)
                                                RenderGraphPane(ActiveGraphTab(i), dMasterWidth, dPaneWidth, dPaneHeight, dTopLeftX, dTopLeftY, iDPI, gCell)
                                            End Using
                                            Exit For
                                        End If
                                    Next i
                                End If

                            End If
                        Next iCol
                        ' This stops the row loop as well once the tabs have run out.
                        If iTab > iEndingTab Then Exit For
                    Next iRow
                    iGraphNum += 1
                    ' When all graphs are auto-assigned, the cell loop has already moved iTab past
                    ' every tab drawn on this page; in every other case iTab advances by one more
                    ' here.
                    If Not (bAllGraphs And tl.AutoAssign) Then iTab += 1

                    Select Case myFormat
                        Case frmImage.enumFormat.Metafile 'send the metafile to the clipboard
                            ' A failed metafile copy ends the export.
                            If Not ClipboardMetafileHelper.CopyToClip(bitMap) Then
                                bitMap.Dispose()
                                Exit Sub
                            End If

                        Case frmImage.enumFormat.Bitmap 'send the image as an object to the clipboard
                            ' Each page replaces the previous clipboard contents.
                            Clipboard.SetImage(bitMap)
                        Case frmImage.enumFormat.File 'written to file
                            Dim iFmt As ImageFormat = ImageFormat.Jpeg
                            sFile = IO.Path.Combine(GetSetting("WRDB6", "SendToImage", "Directory", WorkspacePath), sFile & sExt)

                            ' bFirstGraph stays False until a page has gone through the save
                            ' dialog. After that, pages are written straight to the stored folder
                            ' without prompting.
                            If bFirstGraph Then
                                Try
                                    bitMap.Save(sFile, iFmt)
                                Catch gdiException As NotSupportedException
                                    'async:  possible issue with the dialog boxes not staying in front.

                                    WarningMsg(String.Format("The image filename was not valid ({0}); please rename the graph tabs to prevent illegal filenames from being used.", sFile.Replace("\", "\\")), "", Nothing, False, "WRDB Warning")
                                End Try
                            Else
                                'I want to open a save dialog, so that they can catch on to the next part of the sequence.
                                Dim SaveFileDialog1 As New SaveFileDialog()

                                SaveFileDialog1.AddExtension = True
                                SaveFileDialog1.InitialDirectory = GetSetting("WRDB6", "SendToImage", "Directory", WorkspacePath)
                                SaveFileDialog1.FileName = sFile
                                SaveFileDialog1.Filter = "JPEG|*.jpg|BMP|*.bmp|GIF|*.gif|PNG|*.png|TIFF|*.tif"
                                SaveFileDialog1.FileName = sFile

                                ' Process input if the user clicked OK.
                                If SaveFileDialog1.ShowDialog(Me) = DialogResult.OK Then

                                    'determine if they changed the extension; if they did, change the format and extension
                                    sExt = IO.Path.GetExtension(SaveFileDialog1.FileName).ToUpper

                                    ' Any other extension keeps the JPEG format set above. The
                                    ' comparison works because sExt was upper-cased.
                                    Select Case sExt
                                        Case ".JPG" : iFmt = ImageFormat.Jpeg
                                        Case ".BMP" : iFmt = ImageFormat.Bmp
                                        Case ".GIF" : iFmt = ImageFormat.Gif
                                        Case ".PNG" : iFmt = ImageFormat.Png
                                        Case ".TIF" : iFmt = ImageFormat.Tiff
                                    End Select
                                    sFile = SaveFileDialog1.FileName
                                    sActualFile = sFile
                                    bitMap.Save(sFile, iFmt)
                                    ' The chosen folder is stored so later pages in this loop, the
                                    ' closing message and later exports all use it.
                                    SaveSetting("WRDB6", "SendToImage", "Directory", IO.Path.GetDirectoryName(sFile))
                                Else
                                    ' Cancelling the dialog ends the whole export.
                                    SaveFileDialog1.Dispose()
                                    bitMap.Dispose()
                                    Exit Sub
                                End If
                                SaveFileDialog1.Dispose()
                                SaveFileDialog1 = Nothing
                                bFirstGraph = True
                            End If

                        Case frmImage.enumFormat.Application 'written to an application
                            'wow, tougher than i thought. 
                            If iHwnd = -1 Then
                                'It only finds apps that are running.
                                If Not GetWindowHandle(iHwnd) Then
                                    ' No target window means nothing to paste into, so the export
                                    ' ends.
                                    bitMap.Dispose()
                                    Exit Sub
                                End If
                            End If

                            ' The image reaches the other application through the clipboard and a
                            ' Ctrl+V keystroke sent to its window.
                            Clipboard.SetImage(bitMap)

                            Call SetForegroundWindow(iHwnd)

                            ' Gives the target window time to take focus before the keystroke.
                            ' This blocks the UI thread for 200 ms.
                            System.Threading.Thread.Sleep(200)
                            SendKeys.Send("^v")


                        Case frmImage.enumFormat.Word
                            If objDoc Is Nothing Then
                                'open a Word document.
                                objDoc = New clsWord("")
                            End If
                            ' iGraphNum was already incremented, so pages are numbered from 1.
                            Dim sPage = "Graph Page " & iGraphNum
                            sFile = CreateTempFile(sPage, "jpg")
                            bitMap.Save(sFile, ImageFormat.Jpeg)

                            objDoc.InsertImage(sFile, sPage)
                            ' The temporary image is removed once it is in the document.
                            DeleteFileIfExists(sFile)
                    End Select

                    bitMap.Dispose()
                    bitMap = Nothing
                Else

                    'no resize..
                    'set the graph dimensions and export as metafile
                    With ActiveGraphTab(iTab).Zed
                        ' Without resizing, the control's own on-screen size is used, giving an
                        ' exact copy of the screen.
                        Select Case myFormat
                            Case frmImage.enumFormat.Metafile 'send the metafile to the clipboard
                                ClipboardMetafileHelper.CopyToClip(.GraphPane)
                            Case frmImage.enumFormat.Bitmap 'send the image as an object to the clipboard
                                .Copy(False)
                            Case frmImage.enumFormat.File 'written to file
                                .Visible = False
                                sFile = IO.Path.Combine(GetSetting("WRDB6", "SendToImage", "Directory", WorkspacePath), GraphForm.TabGraph.TabPages(iTab).Text & sExt)
                                If ExpertMode And iTab <> iStartingTab Then
                                    .SaveAs(sFile)

                                Else
                                    sFile = .SaveAs(sFile)
                                    ' An empty result means nothing was saved, and the stored
                                    ' folder stays unchanged.
                                    If sFile <> "" Then
                                        SaveSetting("WRDB6", "SendToImage", "Directory",
                                            IO.Path.GetDirectoryName(sFile))
                                    End If
                                    ' The extension chosen for the first tab is reused when naming
                                    ' later tabs.
                                    sExt = System.IO.Path.GetExtension(sFile)
                                    If iTab = iStartingTab Then
                                        sActualFile = sFile
                                    End If

                                End If
                                .Visible = True

                            Case frmImage.enumFormat.Application 'written to an application
                                'wow, tougher than i thought. 
                                If iHwnd = -1 Then
                                    'It only finds apps that are running.
                                    If Not GetWindowHandle(iHwnd) Then
                                        Exit Sub
                                    End If
                                End If

                                'dump it there

                                .Copy(False)

                                Call SetForegroundWindow(iHwnd)

                                System.Threading.Thread.Sleep(200)
                                SendKeys.Send("^v")

                            Case frmImage.enumFormat.Word
                                If objDoc Is Nothing Then
                                    'open a Word document.
                                    objDoc = New clsWord("")
                                End If

                                ' Stops before writing any temporary file if the Word helper
                                ' reports a cancel.
                                If objDoc.Cancel Then
                                    Exit Sub
                                End If
                                Dim sPage = .GraphPane.Title.Text
                                ' Characters from the graph title that cannot appear in a file
                                ' name are replaced.
                                sFile = CreateTempFile(sPage.Replace("\", "_").Replace("/", "_").Replace(":", "_").Replace("=", "_"), sExt)
                                Dim sSaved = .SaveAs(sFile)   'the name picked in the save dialog, or "" on cancel

                                If sSaved <> "" Then objDoc.InsertImage(sSaved, sPage)
                                DeleteFileIfExists(sFile)
                        End Select
                    End With
                    ' The no-resize path exports exactly one tab per pass.
                    iTab += 1
                End If
                Select Case myFormat
                    Case frmImage.enumFormat.Metafile, frmImage.enumFormat.Bitmap
                        ' The modal message appears only while tabs remain, so it pauses the loop
                        ' until the user has pasted the current clipboard image elsewhere.
                        If iTab - 1 < iEndingTab Then WarningMsg("The graph image has been send to the clipboard; " & IIf(bResize, String.Format("if used so that it prints {0} inches wide and {1} inches high, fonts and symbols will be scaled properly.", dWidth, dHeight), "it is an exact replica of the image that appears on your screen.") & If((iTab - 1) < iEndingTab, "\n\nEach tab is being placed on the clipboard sequentially, replacing the prior clipboard contents. The graph has just been copied there.\n\nSwitch to your other application and paste this image at the desired location (hint: use Alt-Tab to switch applications, and Cntl-V to paste). Then return here and click OK or press the Enter key to proceed to the next graph tab.", "\n\nThe graph image has just been copied to the clipboard. " & "Switch to your other application and paste this image at the desired location (hint: use Alt-Tab to switch applications, and Cntl-V to paste).".ToFmt), "", Nothing, False, "WRDB Warning")
                    Case frmImage.enumFormat.File
                        ' Shown at most once per session and never in expert mode.
                        If sFile <> "" And Not mnuFileImageAlreadyWarned And Not ExpertMode Then
                            WarningMsg("The graph image has been send to the graphics file; " & IIf(bResize, String.Format("if used so that it prints {0} inches wide and {1} inches high, fonts and symbols will be scaled properly.", dWidth, dHeight), "it is an exact replica of the image that appears on your screen.") & "\n\nThis message will not reappear this session.".ToFmt(), "", Nothing, False, "WRDB Warning")
                        End If
                    Case frmImage.enumFormat.Application
                        'no action
                End Select
                ' Set after every pass, whatever the format, so the file message cannot repeat.
                mnuFileImageAlreadyWarned = True
            Loop
            Select Case myFormat
                Case frmImage.enumFormat.File
                    'Mimic WRDB5.x here; reduces chatter that was a problem
                    Dim sDirectory = GetSetting("WRDB6", "SendToImage", "Directory", WorkspacePath)
                    ' OK opens Explorer with the first saved file selected.
                    Dim dlgResult = WarningMsg(String.Format("One or more image files have been saved in the folder:\n\n{0}\n\nand given filenames like {1}\n\nDo you want to browse to that folder to view the files?\n\n\t\b Click 'OK' to open containing folder\n\t\b Click 'Cancel' to continue without opening folder", sDirectory.Replace("\", "\\"), sActualFile).ToFmt(), "", Nothing, False, "WRDB Warning")
                    Select Case dlgResult
                        Case DialogResult.OK
                            StartProcess("explorer.exe", String.Format("/select,{0}", sActualFile))
                        Case DialogResult.Cancel
                            'no action.
                    End Select

                Case frmImage.enumFormat.Word
                    If objDoc IsNot Nothing Then
                        ' The document is saved only here, so an early Exit Sub leaves it unsaved.
                        objDoc.Save()
                    End If

            End Select

        End Using
    End Sub
End Class
