' Checks an update location, either a web folder listing or a local or network directory, for
' installer files whose names carry a version, and offers to download and start a newer one.
' UpdatesInstalled and UpdatesInstalledAsync each build a list of candidate file names and pick
' the highest version with the same major.minor as the running assembly. After the user confirms,
' they call DownloadFile to copy that installer into a "Setup Files" folder under the application
' directory and launch it. They also track the highest release with a greater major.minor and
' offer the configured website for it, remembering a declined one in per-user settings. The
' progress reporter given to the constructor is used by every method.
Imports System.IO
Imports System.Net
Imports System.Reflection
Imports System.Text.RegularExpressions
Imports WRDB.Data

Public Class clsUpdates
    ''' <summary>
    ''' Application name used as the section key for GetSetting and SaveSetting when remembering
    ''' declined major upgrades.
    ''' </summary>
    Private ReadOnly REGAPP As String = My.Application.Info.AssemblyName
    Private ReadOnly _BaseName As String
    Private ReadOnly _WebsiteURL As String
    ''' <summary>
    ''' Every method calls Report on this without a null check, so the constructor must receive a
    ''' non-null reporter; Report(Nothing) is sent before dialogs and in each Finally block.
    ''' </summary>
    Private prog As IProgress(Of clsProgress)

    ''' <summary>
    ''' Stores the settings shared by both update checks and by DownloadFile.
    ''' </summary>
    Sub New(BaseName As String, WebsiteURL As String, prog As IProgress(Of clsProgress))
        _BaseName = BaseName
        _WebsiteURL = WebsiteURL
        Me.prog = prog
        ' Runs once here, so it comes before any web request the other methods make.
        Call SetDefaultProxy()
    End Sub
    ''' <summary>
    ''' IsUpdated is True only when an installer process was started, not when installation
    ''' finished; Reason is always "" in the shown code. Everything, including the listing request
    ''' and the download, runs on the caller's thread and shows message boxes, so this is meant for
    ''' the UI thread.
    ''' </summary>
    Public Function UpdatesInstalled(UpdateLocation As String, ShowIsUpdatedMsg As Boolean) As (IsUpdated As Boolean, Reason As String)
        Try
            'Returns true if there is an update found and subsequently installed. False if there are no updates or no updates are installed.
            Dim InstalledUpdate As Boolean = False

            prog.Report(New clsProgress("Checking for updates...", False))

            'Make a list of available updates in the Update Location website
            Dim AvailableUpdates As New List(Of String)
            ' A "/" marks a web location; a UNC or drive path uses backslashes and takes the
            ' directory branch.
            If UpdateLocation.Contains("/") Then
                'http case
                Dim UpdateLocationWebsite As String = UpdateLocation
                If Not UpdateLocationWebsite.ToUpper.StartsWith("HTTPS://") AndAlso Not UpdateLocationWebsite.ToUpper.StartsWith("HTTP://") Then UpdateLocationWebsite = "https://" & UpdateLocationWebsite
                If Not UpdateLocationWebsite.EndsWith("/") Then UpdateLocationWebsite &= "/"
                ' Any network failure here throws to the outer Catch, which offers the manual
                ' download page instead.
                Dim ServerStream As Stream = CType(CType(WebRequest.Create(UpdateLocationWebsite), HttpWebRequest).GetResponse, HttpWebResponse).GetResponseStream()
                Dim SR As New StreamReader(ServerStream)
                Dim FileList = SR.ReadToEnd
                ' Takes the link text (the name group), not the href, so the listing page must
                ' show bare file names as link text. RegexOptions.Singleline is not set, so "."
                ' does not cross line breaks and an anchor split over lines is not matched.
                Dim filesPattern As String = "<a.*?href=[""'](?<url>.*?)[""'].*?>(?<name>.*?)</a>"
                Dim filesRegex As New Regex(filesPattern, RegexOptions.IgnoreCase)
                Dim matches As MatchCollection = filesRegex.Matches(FileList)
                For Each match As Match In matches
                    If match.Success Then
                        AvailableUpdates.Add(match.Groups("name").Value)
                    End If
                Next match
                SR.Close()
                SR.Dispose()
                ServerStream.Dispose()
            Else
                'File directory case
                Dim UpdateLocationDir As String = UpdateLocation
                If Not UpdateLocationDir.EndsWith("\") Then UpdateLocationDir &= "\"
                ' A missing directory ends the check with (False, ""); the Finally block still
                ' sends its Report(Nothing).
                If Not My.Computer.FileSystem.DirectoryExists(UpdateLocationDir) Then
                    prog.Report(Nothing)
                    MessageBox.Show(String.Format("The update location you specified ({0}) does not exist. Please check your project preferences.", UpdateLocationDir), "Program Update",
                                    MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Return (False, "")
                End If
                ' The trailing "*" after .exe keeps both "name.exe" and "name.exe_rename" files.
                For Each fle In My.Computer.FileSystem.GetFiles(UpdateLocationDir, FileIO.SearchOption.SearchTopLevelOnly, $"Setup {_BaseName} *.exe*")
                    AvailableUpdates.Add(Path.GetFileName(fle))
                Next
            End If

            'Get the latest version in the Update Location and install if greater version than current version
            Dim CurrentVersion As Version = Assembly.GetExecutingAssembly().GetName().Version
            Dim InstallerVersion As New Version(0, 0, 0, 0)
            Dim UpgradeVersion As New Version(0, 0, 0, 0)
            Dim UpgradeAvailable As Boolean = False
            Dim NewInstaller As String = ""
            ' Pass 1 matches names ending ".exe_rename", pass 2 names ending ".exe". A replacement
            ' needs a strictly greater version, so on a tie the "_rename" file found in pass 1 is
            ' kept.
            For basenm = 1 To 2
                For Each Item In AvailableUpdates
                    If Item Like $"Setup {_BaseName} *.exe{Choose(basenm, "_rename", "")}" Then
                        'Installer file with appropriate format of file name found in update location
                        Dim InstallerVers = Item.Split(".")(0).Split(" ")(2).Split("_")
                        ' include becomes True when any part is not numeric, for example an empty
                        ' part from a doubled underscore, and such files are skipped.
                        Dim include As Boolean = False
                        For Each InstallerVersNo In InstallerVers
                            If IsNumeric(InstallerVersNo) = False Then include = True
                        Next InstallerVersNo
                        If include = False Then
                            Dim InstallerVersion1 As Version
                            ' The number of parts picks the Version constructor; a single part "8"
                            ' becomes 8.0.
                            Select Case InstallerVers.Length
                                Case = 1
                                    InstallerVersion1 = New Version(CInt(InstallerVers(0)), 0)
                                Case = 2
                                    InstallerVersion1 = New Version(CInt(InstallerVers(0)), CInt(InstallerVers(1)))
                                Case = 3
                                    InstallerVersion1 = New Version(CInt(InstallerVers(0)), CInt(InstallerVers(1)), CInt(InstallerVers(2)))
                                Case = 4
                                    InstallerVersion1 = New Version(CInt(InstallerVers(0)), CInt(InstallerVers(1)), CInt(InstallerVers(2)), CInt(InstallerVers(3)))
                                Case Else
                                    InstallerVersion1 = New Version(0)
                            End Select
                            If InstallerVersion1.CompareTo(InstallerVersion) > 0 And InstallerVersion1.ToString(2) = CurrentVersion.ToString(2) Then
                                InstallerVersion = InstallerVersion1
                                NewInstaller = Item
                            End If
                            ' Rebuilding both sides from ToString(2) compares only major.minor,
                            ' and numerically, so 7.10 ranks above 7.9. In the example above, 8_0
                            ' sets UpgradeVersion to 8.0.
                            If InstallerVersion1.CompareTo(UpgradeVersion) > 0 AndAlso New Version(InstallerVersion1.ToString(2)) > New Version(CurrentVersion.ToString(2)) Then
                                UpgradeVersion = InstallerVersion1
                                UpgradeAvailable = True
                            End If
                        End If
                    End If
                Next Item
            Next basenm
            If AvailableUpdates.Count > 0 AndAlso InstallerVersion.CompareTo(CurrentVersion) > 0 Then
                Dim AlertString As String = ""
                If CurrentVersion < InstallerVersion Then
                    'Version is going to increase by upgrading
                    AlertString = String.Format("A newer version of {0} ({1}) is available in the update repository located at:\n\n{2}\n\nThis is newer than your currently installed version ({3}). Do you want to install this newer version?" &
                        "\n\n\b Click 'OK' to download and install this new version; WRDB will automatically shut down and restart, however you must be sure that all applications that reference the libraries associated with {4} are also shut down (e.g., Graph, GIS, Tasks)." &
                        "\n\n\b Click 'Cancel' to keep your currently installed version of WRDB." &
                        "\n\nNote: use File | Preferences | Application Options | Auto-check for New Versions to configure automatic updates.",
                        _BaseName, InstallerVersion, UpdateLocation, CurrentVersion, _BaseName).ToFmt()
                Else
                    'Version number will actually decrease by updating 
                    AlertString = String.Format("Your current version of WRDB ({0}) is no longer available in the update repository possibly due to issues reported by some users. The most recent available and supported version of {1} is version {2} currently available in the update repository located at:" &
                        "\n\n{3}\n\nYou may continue to use version {4} at your own discretion, noting that it may be unstable. If you prefer to use the stable and supported release, you may downgrade to version {5}." &
                        "\n\n\b Click 'OK' to download and downgrade to the latest stable and supported version, overwriting the version you currently have installed; WRDB will automatically shut down and restart, however you must be sure that all applications that reference the libraries associated with {6} are also shut down (e.g., Graph, GIS, Tasks)." &
                        "\n\n\b Click 'Cancel' to keep your currently installed version of WRDB." &
                        "\n\nNote: use File | Preferences | Application Options | Auto-check for New Versions to configure automatic updates.",
                        CurrentVersion, _BaseName, InstallerVersion, UpdateLocation, CurrentVersion, InstallerVersion, _BaseName).ToFmt()
                End If

                Dim AppDir As String = My.Application.Info.DirectoryPath
                prog.Report(Nothing)
                ' Nothing is downloaded unless the user clicks OK.
                If MessageBox.Show(AlertString, "Version Management Alert", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning,
                                   MessageBoxDefaultButton.Button1) = DialogResult.OK Then
                    ' Installers are always stored under the application's own folder, whatever
                    ' the update location is.
                    Dim SetupFileDir As String = $"{AppDir}\Setup Files"
                    CreateDirectoryIfNotExists(SetupFileDir)
                    Dim NewInstFiles As Integer = My.Computer.FileSystem.GetFiles(SetupFileDir, FileIO.SearchOption.SearchTopLevelOnly, $"Setup {_BaseName}*.exe").Count
                    prog.Report(New clsProgress("Downloading installer", False))
                    ' DownloadFile returns False rather than throwing when the source file is
                    ' missing or the transfer fails.
                    Dim Downloaded As Boolean = DownloadFile(UpdateLocation, SetupFileDir, NewInstaller)
                    prog.Report(Nothing)
                    If Downloaded Then
                        ' DownloadFile saved the file without "_rename", so the name is changed
                        ' the same way to find it on disk.
                        NewInstaller = NewInstaller.Replace("_rename", "")
                        Try
                            prog.Report(Nothing)
                            ' Targets the Zone.Identifier alternate data stream of the saved
                            ' installer; File.Delete does not throw when that stream is absent.
                            File.Delete($"{SetupFileDir}\{NewInstaller}:Zone.Identifier") 'If setup file is marked as downloaded from Internet, attempt to delete the zone information so it won't be blocked
                            ' Runs the installer silently and passes the current application
                            ' folder as its install directory.
                            Dim InstallerArgs As String = $" /SP- /RESTARTAPPLICATIONS /SILENT /NOICONS /TYPE=update /DIR=""{AppDir}"""
                            StartProcess($"""{SetupFileDir}\{NewInstaller}""", InstallerArgs)
                            ' Set as soon as the process starts; the method does not wait for the
                            ' installer to finish.
                            InstalledUpdate = True
                        Catch ex As Exception
                            ' Opens the Setup Files folder so the user can unblock and run the
                            ' installer by hand.
                            StartProcess(SetupFileDir)
                            MessageBox.Show("Unable to run the setup file that was just downloaded. This may be due to fact that the setup file was downloaded from the Internet and your system is preventing you from running the installer.\n\nThe download location has been opened so that you can unblock the file (right-click on installer file, then Properties, then Unblock) and try again.".ToFmt(),
                                            "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        End Try
                    ElseIf MessageBox.Show($"Unable to download new setup file from Update Location specified in program preferences ({UpdateLocation}); do you want to download and install the updates manually?",
                                           "Warning", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = DialogResult.OK Then
                        ' When the download fails, the user can still choose to open the
                        ' configured website.
                        StartProcess(_WebsiteURL)
                    End If
                End If
            Else
                'Dialog to indicate program is up-to-date - only shows when called by the "Check for updates" ribbon command
                If ShowIsUpdatedMsg Then
                    ' DoEvents lets pending UI messages run before the modal box appears.
                    prog.Report(Nothing)
                    Application.DoEvents()
                    MessageBox.Show($"No updates are available for this version of {_BaseName}; your version ({CurrentVersion}) is up-to-date!", "Check for Updates", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If

            'Check for major version upgrade available
            If UpgradeAvailable AndAlso Not CBool(TestNull(GetSetting(REGAPP, "IgnoreUpgrade", UpgradeVersion.ToString(2), ""), False)) Then
                ' Prompts only when no "true" flag is stored for this major.minor. The key is
                ' UpgradeVersion.ToString(2), for example "8.0", so declining 8.0 does not silence
                ' a later 9.0.
                Select Case MessageBox.Show($"Attention: a major upgrade for {_BaseName} is available (Version {UpgradeVersion.ToString(2)}) but cannot be automatically updated. Do you want to download and install the new version manually (if you have not already done so)? " &
                                   $"Note that the new and current versions will coexist on your computer.{vbCr}{vbCr}  - Click Yes to open Internet browser to application download page{vbCr}  - Click No to continue without updating{vbCr}  - Click Cancel to stop being reminded about this new major version",
                                   "Notice", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Information)
                    Case DialogResult.Yes
                        StartProcess(_WebsiteURL)
                    Case DialogResult.No
                    Case DialogResult.Cancel
                        ' Cancel stores the flag, so later checks skip this major.minor; Yes and
                        ' No leave nothing stored and the prompt returns next time.
                        SaveSetting(REGAPP, "IgnoreUpgrade", UpgradeVersion.ToString(2), "true")
                    Case Else
                        'Do nothing - ignore the new version
                End Select
            End If
            ' Reached after the update dialogs and the upgrade check whatever the user chose;
            ' InstalledUpdate records whether an installer was started.
            Return (InstalledUpdate, "") 'End of successful update
        Catch ex As Exception
            ' Any exception from listing, parsing, downloading or dialogs ends here, with the same
            ' offer to open the website.
            If MessageBox.Show($"Unable to download new setup file from Update Location specified in program preferences ({UpdateLocation}); do you want to download and install the updates manually?{vbCr}{vbCr}(The detailed error message was: {ex.Message}){vbCr}{vbCr}If this message reoccurs, you can disable automatic checking for updates under program preferences.",
                                                                "Warning", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = DialogResult.OK Then StartProcess(_WebsiteURL)
            Return (False, "")
        Finally
            ' Runs on every exit, including the early Return statements.
            prog.Report(Nothing)
        End Try
    End Function
    ''' <summary>
    ''' Copies FileName from a web folder or directory into DestPath, dropping "_rename" from the
    ''' saved name. It returns True on success, and False when the source is missing, when a request
    ''' fails or when any other exception occurs.
    ''' </summary>
    Public Function DownloadFile(SourcePath As String, DestPath As String, FileName As String) As Boolean
        prog.Report(New clsProgress($"Downloading {FileName} from {SourcePath}"))
        Dim WriteStream As FileStream = Nothing
        Dim ReadStream As Stream = Nothing
        Try
            ' Both branches build the destination by plain concatenation, so it needs a trailing
            ' backslash.
            If Not DestPath.EndsWith("\") Then DestPath &= "\"
            If SourcePath.Contains("/") Then
                'http case
                Dim CloudPath As String = SourcePath
                If Not CloudPath.ToUpper.StartsWith("HTTPS://") AndAlso Not CloudPath.ToUpper.StartsWith("HTTP://") Then CloudPath = "https://" & CloudPath
                If Not CloudPath.EndsWith("/") Then CloudPath &= "/"
                ' A HEAD request first reads only the file size, for percentage reporting; if it
                ' fails, the exception goes to the Catch and the result is False.
                Dim request As HttpWebRequest = WebRequest.Create(CloudPath & FileName)
                request.Method = "HEAD"
                'Added timeout because default timeout is too short for large files
                request.Timeout = 15000
                Dim response As WebResponse = request.GetResponse()
                Dim filesize As Long = 0
                ' TryParse leaves filesize at 0 when Content-Length is missing or invalid, and
                ' then the loop sends no percentage reports.
                Long.TryParse(response.Headers.Get("Content-Length"), filesize)
                response.Close()
                Dim request1 As HttpWebRequest = WebRequest.Create(New Uri(CloudPath & FileName))
                request1.Timeout = 15000
                Dim response1 As WebResponse = Nothing
                ' A failed GET returns False at once; the Finally block still runs, with both
                ' streams still Nothing.
                Try
                    response1 = request1.GetResponse()
                Catch ex As Exception
                    Return False
                End Try
                'Downloads the file
                WriteStream = New FileStream(DestPath & FileName.Replace("_rename", ""), FileMode.Create)
                ReadStream = response1.GetResponseStream()
                ' Upper bound 102399 gives a 102400-byte buffer.
                Dim buffer As Byte() = New Byte(102399) {}
                Dim intBytesRead As Integer = ReadStream.Read(buffer, 0, buffer.Length)
                Dim totalBytesRead As Integer = intBytesRead
                ' Read returns 0 only at end of stream, which ends the loop; a partial read writes
                ' just the bytes received.
                While intBytesRead > 0
                    WriteStream.Write(buffer, 0, intBytesRead)
                    intBytesRead = ReadStream.Read(buffer, 0, buffer.Length)
                    totalBytesRead += intBytesRead
                    ' "/" yields a Double percentage; for example 51200 bytes read of a
                    ' 204800-byte file reports 25.
                    If filesize > 0 Then prog.Report(New clsProgress($"Downloading {FileName} from {SourcePath}", totalBytesRead * 100 / filesize, False))
                End While
                request1 = Nothing
            Else
                'File directory case
                If Not SourcePath.EndsWith("\") Then SourcePath &= "\"
                ' A missing folder or file gives False without raising an error.
                If Not My.Computer.FileSystem.DirectoryExists(SourcePath) OrElse Not My.Computer.FileSystem.FileExists(SourcePath & FileName) Then Return False
                ' Overwrite is True, matching the FileMode.Create behaviour of the web branch.
                My.Computer.FileSystem.CopyFile(SourcePath & FileName, DestPath & FileName.Replace("_rename", ""), True)
            End If

            Return True
        Catch ex As Exception
            Return False
        Finally
            ' Streams are closed on every path so that the installer file is released before it is
            ' started.
            If WriteStream IsNot Nothing Then
                WriteStream.Close()
                WriteStream.Dispose()
            End If
            If ReadStream IsNot Nothing Then
                ReadStream.Close()
                ReadStream.Dispose()
            End If
            prog.Report(Nothing)
        End Try
    End Function

    ''' <summary>
    ''' Same flow as UpdatesInstalled, with three differences: it warns and stops on an empty web
    ''' listing or a blank location, it offers any same-major.minor installer whose version differs
    ''' from the running one (older as well as newer), and it runs only the download on a worker
    ''' thread. The listing request still blocks the calling thread.
    ''' </summary>
    Public Async Function UpdatesInstalledAsync(UpdateLocation As String, ShowIsUpdatedMsg As Boolean) As Task(Of (IsUpdated As Boolean, Reason As String))
        Try
            'Returns true if there is an update found and subsequently installed. False if there are no updates or no updates are installed.
            Dim InstalledUpdate As Boolean = False

            prog.Report(New clsProgress("Checking for updates...", False))

            'Make a list of available updates in the Update Location website
            Dim AvailableUpdates As New List(Of String)
            If UpdateLocation.Contains("/") Then
                'http case
                Dim UpdateLocationWebsite As String = UpdateLocation
                If Not UpdateLocationWebsite.ToUpper.StartsWith("HTTPS://") AndAlso Not UpdateLocationWebsite.ToUpper.StartsWith("HTTP://") Then UpdateLocationWebsite = "https://" & UpdateLocationWebsite
                If Not UpdateLocationWebsite.EndsWith("/") Then UpdateLocationWebsite &= "/"
                Dim ServerStream As Stream = CType(CType(WebRequest.Create(UpdateLocationWebsite), HttpWebRequest).GetResponse, HttpWebResponse).GetResponseStream()
                Dim SR As New StreamReader(ServerStream)
                Dim FileList = SR.ReadToEnd
                Dim filesPattern As String = "<a.*?href=[""'](?<url>.*?)[""'].*?>(?<name>.*?)</a>"
                Dim filesRegex As New Regex(filesPattern, RegexOptions.IgnoreCase)
                Dim matches As MatchCollection = filesRegex.Matches(FileList)
                For Each match As Match In matches
                    If match.Success Then
                        AvailableUpdates.Add(match.Groups("name").Value)
                    End If
                Next match
                SR.Close()
                SR.Dispose()
                ServerStream.Dispose()
                ' An unreachable page throws to the Catch, but a page with no matching links ends
                ' up here.
                If AvailableUpdates.Count = 0 Then
                    prog.Report(Nothing)
                    MessageBox.Show(String.Format("The update location you specified:\n\n{0}\n\ndoes not exist or does not contain any update files. Please check your project preferences.", UpdateLocationWebsite).ToFmt(), "Program Update",
                                    MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Return (False, "")
                End If
            Else
                'File directory case
                Dim UpdateLocationDir As String = UpdateLocation
                ' A blank location skips the trailing backslash so that the Trim check below
                ' catches it.
                If UpdateLocationDir <> "" AndAlso Not UpdateLocationDir.EndsWith("\") Then UpdateLocationDir &= "\"
                If UpdateLocationDir.Trim = "" OrElse Not My.Computer.FileSystem.DirectoryExists(UpdateLocationDir) Then
                    prog.Report(Nothing)
                    MessageBox.Show(String.Format("The update location you specified:\n\n{0}\n\nhas not been specified or does not exist. Please check your project preferences.", UpdateLocationDir).ToFmt(), "Program Update",
                                    MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Return (False, "")
                End If
                For Each fle In My.Computer.FileSystem.GetFiles(UpdateLocationDir, FileIO.SearchOption.SearchTopLevelOnly, $"Setup {_BaseName} *.exe*")
                    AvailableUpdates.Add(Path.GetFileName(fle))
                Next
            End If

            'Get the latest version in the Update Location and install if greater version than current version
            Dim CurrentVersion As Version = Assembly.GetExecutingAssembly().GetName().Version
            Dim InstallerVersion As New Version(0, 0, 0, 0)
            Dim UpgradeVersion As New Version(0, 0, 0, 0)
            Dim UpgradeAvailable As Boolean = False
            Dim NewInstaller As String = ""
            For basenm = 1 To 2
                For Each Item In AvailableUpdates
                    If Item Like $"Setup {_BaseName} *.exe{Choose(basenm, "_rename", "")}" Then
                        'Installer file with appropriate format of file name found in update location
                        Dim InstallerVers = Item.Split(".")(0).Split(" ")(2).Split("_")
                        Dim include As Boolean = False
                        For Each InstallerVersNo In InstallerVers
                            If IsNumeric(InstallerVersNo) = False Then include = True
                        Next InstallerVersNo
                        If include = False Then
                            Dim InstallerVersion1 As Version
                            Select Case InstallerVers.Length
                                Case = 1
                                    InstallerVersion1 = New Version(CInt(InstallerVers(0)), 0)
                                Case = 2
                                    InstallerVersion1 = New Version(CInt(InstallerVers(0)), CInt(InstallerVers(1)))
                                Case = 3
                                    InstallerVersion1 = New Version(CInt(InstallerVers(0)), CInt(InstallerVers(1)), CInt(InstallerVers(2)))
                                Case = 4
                                    InstallerVersion1 = New Version(CInt(InstallerVers(0)), CInt(InstallerVers(1)), CInt(InstallerVers(2)), CInt(InstallerVers(3)))
                                Case Else
                                    InstallerVersion1 = New Version(0)
                            End Select
                            If InstallerVersion1.CompareTo(InstallerVersion) > 0 And InstallerVersion1.ToString(2) = CurrentVersion.ToString(2) Then
                                InstallerVersion = InstallerVersion1
                                NewInstaller = Item
                            End If
                            If InstallerVersion1.CompareTo(UpgradeVersion) > 0 AndAlso New Version(InstallerVersion1.ToString(2)) > New Version(CurrentVersion.ToString(2)) Then
                                UpgradeVersion = InstallerVersion1
                                UpgradeAvailable = True
                            End If
                        End If
                    End If
                Next
            Next
            If AvailableUpdates.Count > 0 AndAlso NewInstaller <> "" AndAlso Not InstallerVersion.CompareTo(CurrentVersion) = 0 Then
                Dim AlertString As String = ""
                ' Chooses between the upgrade and the downgrade text; both lead to the same
                ' download and install steps.
                If CurrentVersion < InstallerVersion Then
                    'Version is going to increase by upgrading
                    AlertString = String.Format("A newer version of {0} ({1}) is available in the update repository located at:\n\n{2}\n\nThis is newer than your currently installed version ({3}). Do you want to install this newer version?" &
                        "\n\n\b Click 'OK' to download and install this new version; WRDB will automatically shut down and restart, however you must be sure that all applications that reference the libraries associated with {4} are also shut down (e.g., Graph, GIS, Tasks)." &
                        "\n\n\b Click 'Cancel' to keep your currently installed version of WRDB." &
                        "\n\nNote: use File | Preferences | Application Options | Auto-check for New Versions to configure automatic updates.",
                        _BaseName, InstallerVersion, UpdateLocation, CurrentVersion, _BaseName).ToFmt()
                Else
                    'Version number will actually decrease by updating 
                    AlertString = String.Format("Your current version of WRDB ({0}) is no longer available in the update repository possibly due to issues reported by some users. The most recent available and supported version of {1} is version {2} currently available in the update repository located at:" &
                        "\n\n{3}\n\nYou may continue to use version {4} at your own discretion, noting that it may be unstable. If you prefer to use the stable and supported release, you may downgrade to version {5}." &
                        "\n\n\b Click 'OK' to download and downgrade to the latest stable and supported version, overwriting the version you currently have installed; WRDB will automatically shut down and restart, however you must be sure that all applications that reference the libraries associated with {6} are also shut down (e.g., Graph, GIS, Tasks)." &
                        "\n\n\b Click 'Cancel' to keep your currently installed version of WRDB." &
                        "\n\nNote: use File | Preferences | Application Options | Auto-check for New Versions to configure automatic updates.",
                        CurrentVersion, _BaseName, InstallerVersion, UpdateLocation, CurrentVersion, InstallerVersion, _BaseName).ToFmt()
                End If

                Dim AppDir As String = My.Application.Info.DirectoryPath
                prog.Report(Nothing)
                If MessageBox.Show(AlertString, "Version Management Alert", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning,
                                   MessageBoxDefaultButton.Button1) = DialogResult.OK Then
                    ' The initial True is always replaced by the result of DownloadFile inside the
                    ' lambda before it is read.
                    Dim Downloaded As Boolean = True
                    Dim SetupFileDir As String = $"{AppDir}\Setup Files"
                    CreateDirectoryIfNotExists(SetupFileDir)
                    Dim NewInstFiles As Integer = My.Computer.FileSystem.GetFiles(SetupFileDir, FileIO.SearchOption.SearchTopLevelOnly, $"Setup {_BaseName}*.exe").Count
                    prog.Report(New clsProgress("Downloading installer", False))
                    ' Only the download runs on the thread pool; the awaited result comes back
                    ' through the captured Downloaded variable, and DownloadFile's own progress
                    ' reports come from that worker thread.
                    Await Task.Run(Sub() Downloaded = DownloadFile(UpdateLocation, SetupFileDir, NewInstaller))
                    prog.Report(Nothing)
                    If Downloaded Then
                        NewInstaller = NewInstaller.Replace("_rename", "")
                        Try
                            prog.Report(Nothing)
                            File.Delete($"{SetupFileDir}\{NewInstaller}:Zone.Identifier") 'If setup file is marked as downloaded from Internet, attempt to delete the zone information so it won't be blocked
                            Dim InstallerArgs As String = $" /SP- /RESTARTAPPLICATIONS /SILENT /NOICONS /TYPE=update /DIR=""{AppDir}"""
                            StartProcess($"""{SetupFileDir}\{NewInstaller}""", InstallerArgs)
                            InstalledUpdate = True
                        Catch ex As Exception
                            StartProcess(SetupFileDir)
                            MessageBox.Show("Unable to run the setup file that was just downloaded. This may be due to fact that the setup file was downloaded from the Internet and your system is preventing you from running the installer.\n\nThe download location has been opened so that you can unblock the file (right-click on installer file, then Properties, then Unblock) and try again.".ToFmt(),
                                            "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        End Try
                    Else
                        ' Same fallback as the synchronous version: the user may open the
                        ' configured website instead.
                        If MessageBox.Show($"Unable to download new setup file from Update Location specified in program preferences ({UpdateLocation}); do you want to download and install the updates manually?",
                                           "Warning", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = DialogResult.OK Then StartProcess(_WebsiteURL)
                    End If
                End If
            Else
                'Dialog to indicate program is up-to-date - only shows when called by the "Check for updates" ribbon command
                If ShowIsUpdatedMsg Then
                    prog.Report(Nothing)
                    Application.DoEvents()
                    MessageBox.Show($"No updates are available for this version of {_BaseName}; your version ({CurrentVersion}) is up-to-date!", "Check for Updates", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If

            'Check for major version upgrade available
            If UpgradeAvailable AndAlso Not CBool(TestNull(GetSetting(REGAPP, "IgnoreUpgrade", UpgradeVersion.ToString(2), ""), False)) Then
                Select Case MessageBox.Show($"Attention: a major upgrade for {_BaseName} is available (Version {UpgradeVersion.ToString(2)}) but cannot be automatically updated. Do you want to download and install the new version manually (if you have not already done so)? " &
                                   $"Note that the new and current versions will coexist on your computer.{vbCr}{vbCr}  - Click Yes to open Internet browser to application download page{vbCr}  - Click No to continue without updating{vbCr}  - Click Cancel to stop being reminded about this new major version",
                                   "Notice", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Information)
                    Case DialogResult.Yes
                        StartProcess(_WebsiteURL)
                    Case DialogResult.No
                    Case DialogResult.Cancel
                        ' Same per-major.minor flag as in UpdatesInstalled, so both methods honour
                        ' one stored choice.
                        SaveSetting(REGAPP, "IgnoreUpgrade", UpgradeVersion.ToString(2), "true")
                    Case Else
                        'Do nothing - ignore the new version
                End Select
            End If
            Return (InstalledUpdate, "") 'End of successful update
        Catch ex As Exception
            If MessageBox.Show($"Unable to download new setup file from Update Location specified in program preferences ({UpdateLocation}); do you want to download and install the updates manually?{vbCr}{vbCr}(The detailed error message was: {ex.Message}){vbCr}{vbCr}If this message reoccurs, you can disable automatic checking for updates under program preferences.",
                                                               "Warning", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = DialogResult.OK Then StartProcess(_WebsiteURL)
            Return (False, "")
        Finally
            ' Runs after any awaited download has finished, on every exit path.
            prog.Report(Nothing)
        End Try
    End Function

    ''' <summary>
    ''' Runs the blocking DownloadFile on the thread pool and passes its Boolean result through
    ''' unchanged.
    ''' </summary>
    Public Async Function DownloadFileAsync(SourcePath As String, DestPath As String, FileName As String) As Task(Of Boolean)
        Return Await Task.Run(Function() DownloadFile(SourcePath, DestPath, FileName))
    End Function

End Class
