''' <summary>
''' Writes timestamped, tab-separated lines to a log file named after the assembly, or after a given
''' filename with its extension changed to .log. By default the file goes in the all-users
''' application data folder, and an existing file is overwritten. If the writer can't be created,
''' logging turns off and later writes do nothing.
''' </summary>
Public Class clsLogger
    Dim LogDir = ""
    Dim swLog As IO.StreamWriter = Nothing
    Dim isDisabled As Boolean = False

    Public Sub New()
        Me.Initialize(My.Computer.FileSystem.SpecialDirectories.AllUsersApplicationData, "")
    End Sub
    Public Sub New(ByVal LogDir As String, Optional ByVal Filename As String = "")
        Me.Initialize(LogDir, Filename)
    End Sub
    Private Sub Initialize(ByVal LogDir As String, ByVal Filename As String)
        Me.LogDir = LogDir

        Dim LogFile As String = IO.Path.Combine(LogDir, My.Application.Info.AssemblyName & ".log")

        If Filename <> "" Then
            LogFile = IO.Path.Combine(LogDir, IO.Path.ChangeExtension(Filename, ".log"))

        End If

        Try
            swLog = New IO.StreamWriter(LogFile)
            Me.Write("Initialize", "Logger file created: " & LogFile)
        Catch ex As Exception
            ' Setting this flag keeps Write from using the writer that was never created.
            Me.isDisabled = True
        End Try

    End Sub
    Public Sub Write(ByVal MethodName As String, ByVal Message As String)
        If Not Me.isDisabled Then
            Dim LogText As String = $"{Now}{vbTab}{MethodName}{vbTab}{Message}"
            swLog.WriteLine(LogText)
            ' Flushing after each line puts the entry on disk right away rather than leaving it in
            ' the buffer.
            swLog.Flush()
        End If

    End Sub

End Class
