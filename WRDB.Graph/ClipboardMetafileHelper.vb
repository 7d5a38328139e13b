Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices
Imports WRDB.Data
Imports WRDB.Controls

Public Class ClipboardMetafileHelper

    Public Declare Function OpenClipboard Lib "user32.dll" (ByVal hWnd As IntPtr) As Boolean
    Public Declare Function EmptyClipboard Lib "user32.dll" () As Boolean
    Public Declare Function SetClipboardData Lib "user32.dll" (ByVal uFormat As Integer, ByVal hWnd As IntPtr) As IntPtr
    Public Declare Function CloseClipboard Lib "user32.dll" () As Boolean
    Public Declare Function CopyEnhMetaFile Lib "gdi32.dll" Alias "CopyEnhMetaFileA" (ByVal hemfSrc As IntPtr, ByVal hNULL As IntPtr) As IntPtr
    Public Declare Function DeleteEnhMetaFile Lib "gdi32.dll" (ByVal hemfSrc As IntPtr) As Boolean
    '
    ' Puts a Metafile on the clipboard.
    '
    '
    ' Returns: True on success, false otherwise
    '
    ' Parameters:
    ' [in] hWnd
    ' The window that opens the clipboard.
    '
    ' [in] mf
    ' The metafile to place on the clipboard.
    '
    Public Shared Function PutImageOnClipboard(ByVal hWnd As IntPtr, ByVal mf As System.Drawing.Imaging.Metafile) As Boolean
        Try
            Dim bSuccess As Boolean = Nothing
            bSuccess = False
            Dim hEmf, hEmfClip As IntPtr
            Try
                hEmf = mf.GetHenhmetafile
                'throws an argumentexception if there are no valid metafile header info
            Catch ex As ArgumentException
                WarningMsg("An error occurred in GDI+ trying to create the metafile. This is likely due to a bug in Microsoft's GDI+ library and is not WRDB's fault.", "", Nothing, False, "WRDB Warning")
                Return False
            End Try
            ' A zero handle skips the clipboard entirely and the call returns False.
            If Not hEmf.Equals(New IntPtr(0)) Then
                ' Put the image on the clipboard
                hEmfClip = CopyEnhMetaFile(hEmf, New IntPtr(0))
                If Not hEmfClip.Equals(New IntPtr(0)) Then
                    If OpenClipboard(hWnd) Then
                        If EmptyClipboard() Then
                            ' Success means the clipboard returned the same handle it was
                            ' given.
                            bSuccess = SetClipboardData(14, hEmfClip).Equals(hEmfClip)
                        End If
                        CloseClipboard()
                    End If
                    If Not bSuccess Then DeleteEnhMetaFile(hEmfClip)
                End If
                ' GetHenhmetafile leaves the Metafile object unusable and the caller owns the
                ' handle, so it is deleted here on every path that obtained one.
                DeleteEnhMetaFile(hEmf)
            End If
            Return bSuccess
        Catch ex As Exception
            frmError.ErrorMsg("", ex, Nothing)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' create a Hdc to put down a metafile from the ZedGrpahPane
    ''' </summary>
    ''' <param name="ZedGraphPane"></param>
    ''' <returns></returns>
    Public Shared Function CopyToClip(ByVal ZedGraphPane As ZedGraph.GraphPane) As Boolean
        'this code is modified from:
        'http://www.codeproject.com/KB/recipes/Clipboard.aspx?display=Print

        'Copy to clipboard
        Dim g As Graphics = GraphForm.CreateGraphics()
        Dim ptr As IntPtr = g.GetHdc()
        Dim mf As Metafile = New Metafile(ptr, EmfType.EmfOnly)
        ' The form's device context only serves as the reference for the metafile's resolution
        ' and size, so it is released and disposed before drawing starts.
        g.ReleaseHdc(ptr)
        g.Dispose()

        'Create a new graphics object that will draw to the MetaFile
        Dim gDraw As Graphics = Graphics.FromImage(mf)

        'Draw all the items to the metafile, making sure to draw the background
        ZedGraphPane.Draw(gDraw)
        ' The metafile recording is only complete once this Graphics is disposed, so this must
        ' come before the handle is taken.
        gDraw.Dispose()
        Return PutImageOnClipboard(GraphForm.Handle, mf)

    End Function

    Public Shared Function CopyToClip(ByVal PageImage As System.Drawing.Bitmap) As Boolean
        'this code is modified from:
        'http://www.codeproject.com/KB/recipes/Clipboard.aspx?display=Print

        'Copy to clipboard
        Dim g As Graphics = GraphForm.CreateGraphics()
        Dim ptr As IntPtr = g.GetHdc()
        Dim mf As Metafile = New Metafile(ptr, EmfType.EmfOnly)
        g.ReleaseHdc(ptr)
        g.Dispose()

        'Create a new graphics object that will draw to the MetaFile
        Dim gDraw As Graphics = Graphics.FromImage(mf)

        'Draw the page image to the metafile
        gDraw.DrawImage(PageImage, 0, 0)
        ' Disposing here completes the recording before the handle is taken, the same as for
        ' the chart.
        gDraw.Dispose()
        Return PutImageOnClipboard(GraphForm.Handle, mf)

    End Function

End Class
