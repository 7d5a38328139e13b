Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices
Imports PdfSharpCore
Imports WRDB.Data

Public Class clsWord

    Private Const TempCaption As String = "WRDB WORD"

    Public Declare Function EndTask Lib "user32.dll" (ByVal hWnd As IntPtr) As Integer

    Public Declare Function FindWindow Lib "user32.dll" Alias "FindWindowA" (ByVal lpClassName As String, ByVal lpWindowName As String) As IntPtr

    Public Declare Function GetWindowThreadProcessId Lib "user32.dll" (ByVal hWnd As IntPtr, ByRef lpdwProcessId As Integer) As Integer

    Public Declare Function SetLastError Lib "kernel32.dll" (ByVal dwErrCode As Integer) As IntPtr

    Public Event ProgressChanged(sender As Object, Percent As Integer)
    ''' <summary>
    ''' Cancel is set only when the user dismisses the save dialog, and the constructor then exits
    ''' before opening fs, so callers should check it before calling Save.
    ''' </summary>
    Public Cancel As Boolean

    Private ReadOnly Doc As Object = Nothing
    Private ReadOnly fs As System.IO.FileStream = Nothing
    ''' <summary>
    ''' Holds either the path passed to the constructor or the path chosen in the dialog.
    ''' </summary>
    Private ReadOnly mFileName As String

    Public ReadOnly Property FileName As String
        Get
            Return mFileName
        End Get
    End Property
    Public Sub New(FileName As String)
        mFileName = FileName
        ' An empty name lets the user choose the path, and the dialog appends .docx when the typed
        ' name has no extension.
        If mFileName = "" Then
            Dim sfdReport As New SaveFileDialog
            sfdReport.DefaultExt = "docx"
            sfdReport.CheckFileExists = False
            sfdReport.SupportMultiDottedExtensions = False
            sfdReport.Filter = "Word File|*.docx"
            sfdReport.AddExtension = True
            sfdReport.ValidateNames = True
            If sfdReport.ShowDialog = DialogResult.Cancel Then
                Cancel = True
                Exit Sub
            End If

            mFileName = sfdReport.FileName
            sfdReport = Nothing
            DeleteFileIfExists(mFileName)
        End If


        ' A supplied name that already exists is opened and emptied; otherwise CreateNew
        ' throws if the file appears in between.
        If My.Computer.FileSystem.FileExists(mFileName) Then
            ' The stream opened here stays open for the object's lifetime until Save closes it.
            fs = New System.IO.FileStream(mFileName, IO.FileMode.Truncate)
        Else
            fs = New System.IO.FileStream(mFileName, IO.FileMode.CreateNew)
        End If

    End Sub


    Public Sub Show()
        StartProcess(mFileName, Nothing)
    End Sub
    ''' <summary>
    ''' Writes the document into the stream opened by the constructor and closes it in Finally, so
    ''' the file handle is released even if writing throws; after that, a second Save has no open
    ''' stream to write to.
    ''' </summary>
    Public Sub Save()
        Try
            Doc.Write(fs)
        Finally
            fs.Close()
            fs.Dispose()
        End Try
    End Sub


    Public Sub InsertImage(FileName As String, Optional Caption As String = "")
        ' Opened for reading only, with the default read sharing, so other readers of the image
        ' file are not blocked.
        Dim fsImage As New System.IO.FileStream(FileName, IO.FileMode.Open, IO.FileAccess.Read)
        Dim img As New Bitmap(fsImage)
        fsImage.Close()
        fsImage.Dispose()
    End Sub
End Class
