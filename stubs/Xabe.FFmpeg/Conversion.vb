' Stand-in for Xabe.FFmpeg (not to be used, licence): a video built from image files by the machine's ffmpeg program (Debian package ffmpeg).
Imports System.Globalization
Imports System.IO
Imports System.Threading

Namespace Xabe.FFmpeg

    ''' <summary>Container formats of the output file (ffmpeg's muxer names).</summary>
    Public Enum Format
        avi
        m4v
        mp4
        asf
        webm
    End Enum

    ''' <summary>Where the ffmpeg program is looked for first (else on the PATH).</summary>
    Public NotInheritable Class FFmpeg

        Private Shared ExecutablesPath As String = ""

        Public Shared Sub SetExecutablesPath(DirectoryWithFFmpegAndFFprobe As String)
            ExecutablesPath = If(DirectoryWithFFmpegAndFFprobe, "")
        End Sub

        ''' <summary>Full name of the ffmpeg program: in ExecutablesPath, else on the PATH; FFmpegNotFoundException where none is installed.</summary>
        Friend Shared Function FindFFmpeg() As String
            Dim Folders As New List(Of String)
            If ExecutablesPath <> "" Then Folders.Add(ExecutablesPath)
            Folders.AddRange(If(Environment.GetEnvironmentVariable("PATH"), "").Split(Path.PathSeparator).Where(Function(f) f <> ""))
            For Each Folder In Folders
                For Each Name In {"ffmpeg", "ffmpeg.exe"}
                    Dim fn As String = Path.Combine(Folder, Name)
                    If File.Exists(fn) Then Return fn
                Next
            Next
            Throw New Exceptions.FFmpegNotFoundException($"No ffmpeg program is installed on this machine (looked in {String.Join(", ", Folders)}); install one (Debian: apt-get install ffmpeg) to make movies.")
        End Function

    End Class

    ''' <summary>One run of ffmpeg: a video of a series of images, written to the output file.</summary>
    Public Class Conversion

        Public Event OnProgress As Events.ConversionProgressEventHandler

        Private InputFrameRate As Double = 25
        Private FrameRate As Double = 0
        Private Images As New List(Of String)
        Private OutputFormat As Format? = Nothing
        Private Output As String = ""

        Public Function SetInputFrameRate(Rate As Double) As Conversion
            InputFrameRate = Rate
            Return Me
        End Function

        Public Function SetFrameRate(Rate As Double) As Conversion
            FrameRate = Rate
            Return Me
        End Function

        Public Function BuildVideoFromImages(ImageFiles As IEnumerable(Of String)) As Conversion
            Images = ImageFiles.ToList
            Return Me
        End Function

        Public Function SetOutputFormat(OutputFormat As Format) As Conversion
            Me.OutputFormat = OutputFormat
            Return Me
        End Function

        Public Function SetOutput(OutputPath As String) As Conversion
            Output = OutputPath
            Return Me
        End Function

        ''' <summary>Runs ffmpeg on the images (in the order given) and reports the percentage of frames written.</summary>
        Public Async Function Start(CancellationToken As CancellationToken) As Task
            Dim Exe As String = FFmpeg.FindFFmpeg()
            If Images.Count = 0 Then Throw New ArgumentException("No images were given for the video.")
            ' ffmpeg reads an image sequence by a numbered name pattern: the images are copied under numbered names.
            Dim Folder As String = Path.Combine(Path.GetTempPath, $"ffmpeg_{Guid.NewGuid:N}")
            Directory.CreateDirectory(Folder)
            Try
                Dim Ext As String = Path.GetExtension(Images(0))
                For i As Integer = 0 To Images.Count - 1
                    File.Copy(Images(i), Path.Combine(Folder, $"{i:D6}{Ext}"))
                Next
                Dim ci As CultureInfo = CultureInfo.InvariantCulture
                Dim Args As String = $"-y -nostdin -nostats -progress pipe:1 -framerate {InputFrameRate.ToString(ci)} -i ""{Path.Combine(Folder, "%06d" & Ext)}"""
                If FrameRate > 0 Then Args &= $" -r {FrameRate.ToString(ci)}"
                ' Players need an even frame size in 4:2:0 colour.
                Args &= " -vf ""pad=ceil(iw/2)*2:ceil(ih/2)*2"" -pix_fmt yuv420p"
                If OutputFormat.HasValue Then Args &= " -f " & If(OutputFormat.Value = Format.m4v, "mp4", OutputFormat.Value.ToString)
                Args &= $" ""{Output}"""
                Dim psi As New ProcessStartInfo(Exe, Args) With {.UseShellExecute = False, .CreateNoWindow = True, .RedirectStandardOutput = True, .RedirectStandardError = True}
                Dim Errors As New Text.StringBuilder
                Using p As New Process With {.StartInfo = psi}
                    AddHandler p.OutputDataReceived, Sub(s, e)
                                                         ' -progress writes key=value lines; frame=N counts the frames written.
                                                         If e.Data IsNot Nothing AndAlso e.Data.StartsWith("frame=") Then
                                                             Dim n As Integer
                                                             If Integer.TryParse(e.Data.Substring(6).Trim, n) Then
                                                                 RaiseEvent OnProgress(Me, New Events.ConversionProgressEventArgs(CInt(Math.Min(100, 100 * n / Images.Count))))
                                                             End If
                                                         End If
                                                     End Sub
                    AddHandler p.ErrorDataReceived, Sub(s, e)
                                                        If e.Data IsNot Nothing Then SyncLock Errors : Errors.AppendLine(e.Data) : End SyncLock
                                                    End Sub
                    p.Start()
                    p.BeginOutputReadLine()
                    p.BeginErrorReadLine()
                    Using CancellationToken.Register(Sub()
                                                         Try
                                                             p.Kill()
                                                         Catch
                                                         End Try
                                                     End Sub)
                        Await Task.Run(Sub() p.WaitForExit())
                    End Using
                    CancellationToken.ThrowIfCancellationRequested()
                    If p.ExitCode <> 0 Then
                        Dim Lines = Errors.ToString.Split({vbCr, vbLf}, StringSplitOptions.RemoveEmptyEntries)
                        Throw New ApplicationException($"ffmpeg failed (exit code {p.ExitCode}): {String.Join(" ", Lines.Skip(Math.Max(0, Lines.Length - 3)))}")
                    End If
                End Using
            Finally
                Try
                    Directory.Delete(Folder, True)
                Catch
                End Try
            End Try
        End Function

    End Class

End Namespace

Namespace Xabe.FFmpeg.Events

    Public Delegate Sub ConversionProgressEventHandler(sender As Object, args As ConversionProgressEventArgs)

    ''' <summary>How far a conversion has come, in percent of the frames written.</summary>
    Public Class ConversionProgressEventArgs
        Inherits EventArgs

        Public ReadOnly Property Percent As Integer

        Public Sub New(Percent As Integer)
            Me.Percent = Percent
        End Sub

    End Class

End Namespace

Namespace Xabe.FFmpeg.Exceptions

    ''' <summary>No ffmpeg program was found.</summary>
    Public Class FFmpegNotFoundException
        Inherits Exception

        Public Sub New(Message As String)
            MyBase.New(Message)
        End Sub

    End Class

End Namespace
