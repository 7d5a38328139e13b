' Builds a video from a folder of image frames with the Xabe.FFmpeg library and makes sure the
' ffmpeg and ffprobe executables are available. The constructor clears and recreates the frame
' folder, so frames are written there after construction and before CreateVideoFromImages is
' called. That method reads the folder in sorted name order and sends progress and cancellation
' from the constructor into the conversion. CheckFFmpegAsync is shared and belongs before
' conversion: it points the library at the application folder and downloads the executables there
' if they are absent.
Imports System.IO.Compression
Imports System.Threading
Imports WRDB.Data

Public Class clsMovieMaker
	Implements IDisposable

	''' <summary>
	''' Set only by the constructor; every file in this folder becomes a frame.
	''' </summary>
	Private ReadOnly ImageDirectory = ""
	Private ReadOnly Progress As IProgress(Of Integer)
	Private ReadOnly CancellationToken As CancellationToken
	Private disposedValue As Boolean

	' This class will create a temporary directory to store the images used
	' To make animated movies
	Public Sub New(_ImageDirectory As String, _Progress As IProgress(Of Integer), _CancellationToken As CancellationToken)
		' Clearing first keeps frames left from an earlier run out of this movie.
		DeleteDirectoryIfExists(_ImageDirectory)
		My.Computer.FileSystem.CreateDirectory(_ImageDirectory)
		ImageDirectory = _ImageDirectory
		Me.Progress = _Progress
		Me.CancellationToken = _CancellationToken
	End Sub

	Protected Overridable Sub Dispose(disposing As Boolean)
		If Not disposedValue Then
			' Only records disposal; the frame folder is left in place.
			disposedValue = True
		End If
	End Sub

	Public Sub Dispose() Implements IDisposable.Dispose
		Dispose(True)
		GC.SuppressFinalize(Me)
	End Sub

	Private Sub ConversionProgress(sender As Object, args As Xabe.FFmpeg.Events.ConversionProgressEventArgs)
		Progress.Report(args.Percent)
	End Sub

	Public Async Function CreateVideoFromImages(DestinationFile As String, FrameRate As Double) As Task

		Dim ImageFiles = IO.Directory.EnumerateFiles(ImageDirectory).ToList
		If ImageFiles.Count = 0 Then Throw New ApplicationException($"No images were found in the temporary folder: {ImageDirectory}")

		' The sort is by string, so "frame10.png" comes before "frame2.png"; frame names need zero
		' padding, such as "frame002.png", to play in order.
		ImageFiles.Sort()
		Dim MovieMaker As New Xabe.FFmpeg.Conversion
		If Progress IsNot Nothing Then AddHandler MovieMaker.OnProgress, AddressOf ConversionProgress
		' The input and output rates are the same, so each image becomes one frame: 20 images at 4
		' fps gives 5 seconds.
		MovieMaker.SetInputFrameRate(FrameRate)
		MovieMaker.BuildVideoFromImages(ImageFiles)
		MovieMaker.SetFrameRate(FrameRate)

		' Set the codec depending on file extension
		Select Case IO.Path.GetExtension(DestinationFile).ToUpper
			Case ".AVI" : MovieMaker.SetOutputFormat(Xabe.FFmpeg.Format.avi)
			Case ".M4V" : MovieMaker.SetOutputFormat(Xabe.FFmpeg.Format.m4v)
			Case ".MP4" : MovieMaker.SetOutputFormat(Xabe.FFmpeg.Format.mp4)
			Case ".ASF" : MovieMaker.SetOutputFormat(Xabe.FFmpeg.Format.asf)
			Case ".WEBM" : MovieMaker.SetOutputFormat(Xabe.FFmpeg.Format.webm)
			' Other extensions leave the output format unset.
			Case Else ' Do nothing
		End Select

		MovieMaker.SetOutput(DestinationFile)
		Try
			' Only a missing FFmpeg is caught and shown as a warning; cancellation and other
			' failures reach the caller.
			Await MovieMaker.Start(CancellationToken)
		Catch ex As Xabe.FFmpeg.Exceptions.FFmpegNotFoundException
			WarningMsg("The required FFMPEG executables were not found and are required for this operation. Please check your Preferences (Application Options | Update Repository). If you are using the WRDB website URL and the libraries could not be acquired, contact the developer. If using a local share for the repository, make sure that a folder called FFMPEG exists and that it contains the files FFmpeg.exe and FFprobe.exe.", "", Nothing, False, "WRDB Warning")
		End Try

	End Function

	Public Shared Async Function CheckFFmpegAsync(prog As IProgress(Of clsProgress)) As Task(Of Boolean)

		Try
			' Check for the required executables
			Dim AppPath = My.Application.Info.DirectoryPath
			' The path is set before the existence check, so the library also looks in this folder
			' after a fresh download.
			Xabe.FFmpeg.FFmpeg.SetExecutablesPath(AppPath)
			If My.Computer.FileSystem.FileExists(IO.Path.Combine(AppPath, "ffmpeg.exe")) AndAlso
					My.Computer.FileSystem.FileExists(IO.Path.Combine(AppPath, "ffprobe.exe")) Then
				Return True
			End If

			If WarningMsg("The required FFMPEG executables were not found in the WRDB install folder and are required to create animated movies. The executables are very large and are not included in the WRDB installer. Do you want to download the required executables now?", "", Nothing, False, "WRDB Warning") <> DialogResult.OK Then
				Return False
			End If

			' The temporary folder holds the zip and its extracted files until both executables
			' have been moved out.
			Using TempPath As New clsTempPath
				If Not Await modGraph.Updates.DownloadFileAsync(ApplicationSettings.RepositoryLocation, TempPath.Path, "FFmpeg.zip") Then Return False
				Using fs As New IO.FileStream(IO.Path.Combine(TempPath.Path, "ffmpeg.zip"), IO.FileMode.Open)
					Using zip As New ZipArchive(fs, ZipArchiveMode.Read)
						zip.ExtractToDirectory(TempPath.Path)
					End Using
				End Using
				For i = 1 To 2
					Dim FileName As String = Choose(i, "ffmpeg.exe", "ffprobe.exe")
					' Move fails if the file already exists in the application folder; the catch
					' below then reports it and returns False.
					IO.File.Move(IO.Path.Combine(TempPath.Path, FileName), IO.Path.Combine(AppPath, FileName))
				Next
			End Using

			Return True
		Catch ex As Exception
			WarningMsg("Unable to download and extract FFMPEG executables. If network restrictions prevent automatic download, you can acquire the necessary files using the WRDB website, downloading the file FFMPEG.zip which contents must be extracted to the WRDB installation folder.", "", ex, False, "WRDB Warning")
			Return False
		End Try
	End Function

End Class
