Imports System.IO
Imports System.Net
Imports System.Net.Mail
Imports System.Reflection
Imports System.Runtime.InteropServices
Imports System.Text
Imports WRDB.Controls
Imports WRDB.Data
Imports WRDB.Tasks.clsAppContext

Module modWRDBTasks

    ''' <summary>
    ''' Name used for every SaveSetting/GetSetting call; changing it means settings saved before can
    ''' no longer be found.
    ''' </summary>
    Friend Const REGAPP As String = "WRDBTasks"

    Friend SWLog As StreamWriter = Nothing

    Friend CurrentProject As String = ""
    Friend CurrentTable As String = ""

    Friend WithEvents Tray As NotifyIcon 'Tray icon and menu object

    Friend LogFile As String = ""
    Friend ProgressForm As frmProgress = Nothing 'Progress form
    Friend ImportForm As frmImportScheduled = Nothing
    Friend BackupForm As frmArchiveScheduled = Nothing
    Friend DashboardForm As frmDashboard = Nothing

    Friend StartTime As DateTime = Now 'Start of program; used for progress calcs
    Friend LastBackup As DateTime = Date.MinValue
    Friend BackupSuccess As Boolean = True
    Friend LastImport As DateTime = Date.MinValue
    Friend ImportSuccess As Boolean = True

    Friend ProgressCancelled As Boolean = False

    Public Mail As MailStruct

    ''' <summary>
    ''' Read once, when the module is first used; later SetKey calls do not change these fields.
    ''' </summary>
    Public HideProgress As Boolean = CBool(GetKey(enumTaskKey.HideProgress, CStr(False)))
    Public HideBalloons As Boolean = CBool(GetKey(enumTaskKey.HideBalloons, CStr(False)))

    Friend WithEvents TaskTimer As New Timer

    Friend AppContext As clsAppContext = Nothing
    Friend cts As Threading.CancellationTokenSource = Nothing
    Friend Cancellation As New clsCancellation

    ''' <summary>
    ''' The exception handlers and SetUnhandledExceptionMode must be set before any form or control
    ''' is created; Windows Forms rejects a mode change after that point.
    ''' </summary>
    Public Sub Main()

        Try

            AddHandler Application.ThreadException, AddressOf ThreadExceptionHandler
            Application.SetUnhandledExceptionMode(UnhandledExceptionMode.CatchException)
            AddHandler AppDomain.CurrentDomain.UnhandledException, AddressOf UnhandledExceptionHandler

            Application.EnableVisualStyles()

            'Create clsAppContext to throw/handle the multiple start and exit events, which are handled in clsAppContext
            AppContext = New clsAppContext

            'Since we are using clsAppContext, there MUST be a messageloop, so this MUST be in place. That's why we have the Main routine!
            'This app uses a form-based message loop implemented by ApplicationContext. This way the message loop will not automatically exit
            'when the first form closes but only if OnMainFormClosed is handled and sets ExitThread().
            Application.Run(AppContext)

        Catch ex As Exception

            frmError.ErrorMsg("", ex, Nothing)
            ' Rethrown after the dialog so that a failure during startup still ends the process
            ' with the exception.
            Throw

        End Try

    End Sub

    ''' <summary>
    ''' Clears ImportActive so that a crash in the middle of an import does not leave the import
    ''' marked as running.
    ''' </summary>
    Private Sub HandleException(ex As Exception)

        If AppContext IsNot Nothing Then AppContext.ImportActive = False
        AppendLog($"Unhandled exception: {ex.ToString}")

    End Sub

    Friend Sub ThreadExceptionHandler(sender As Object, t As Threading.ThreadExceptionEventArgs)

        HandleException(t.Exception)

    End Sub

    Friend Sub UnhandledExceptionHandler(sender As Object, e As UnhandledExceptionEventArgs)

        HandleException(DirectCast(e.ExceptionObject, Exception))

    End Sub

    ''' <summary>
    ''' This function parses the StackTrace to focus on the first match of a WRDB entry from the top of the stack,
    ''' and concatenates to lines after that. Otherwise, the StackTrace would be too cluttered
    ''' </summary>
    ''' <param name="StackTrace"></param>
    ''' <returns></returns>
    Friend Function ParseStackTrace(StackTrace As String) As String

        Dim sb As New StringBuilder
        Dim lst() As String = StackTrace.Split(vbCrLf)

        For Each line As String In lst

            line = line.Trim
            'If line starts with At System, skip it
            If line.StartsWith("at System") Or line.StartsWith("at Interop") Then
                Continue For
            End If

            'If line contains WRDB or ":line", append to output
            If line.Contains("WRDB") OrElse line.Contains(":line ") Then

                'Find location of the ':line'
                Dim ColonPos1 As Integer = line.Trim.IndexOf(" in C:\")
                Dim ColonPos2 As Integer = line.IndexOf(":line")

                'Trim long path in the line to just the application and filename
                If ColonPos1 <> -1 AndAlso ColonPos2 <> -1 Then
                    line = line.Substring(3, ColonPos1 - 3) & " at " & line.Substring(ColonPos2 + 1, line.Length - (ColonPos2 + 1))
                End If

                'Finally, remove the 'at' from the beginning
                If line.StartsWith("at ") Then line = line.Substring(3, line.Length - 3)

                'Append the modified line to the output
                sb.AppendLine(line)

            End If

        Next

        Return sb.ToString

    End Function

    Private Sub Tray_Click(sender As Object, e As System.EventArgs) Handles Tray.Click

        ' Calls the NotifyIcon's private ShowContextMenu so that a left click opens the same menu
        ' as a right click. If that private method is not found, m is Nothing and the Invoke call
        ' throws.
        Dim t As Type = GetType(NotifyIcon)
        Dim m As MethodInfo = t.GetMethod("ShowContextMenu", BindingFlags.Instance Or BindingFlags.NonPublic)

        m.Invoke(Tray, Nothing)

    End Sub

    ''' <summary>
    ''' The dashboard is preferred over the progress form. Returns Nothing when neither is open, so
    ''' callers must accept a missing progress reporter.
    ''' </summary>
    Friend Function prog() As IProgress(Of clsProgress)

        If DashboardForm IsNot Nothing Then Return DashboardForm.progDashboard
        If ProgressForm IsNot Nothing Then Return ProgressForm.progProgress
        Return Nothing

    End Function

    Friend Function progDetail() As IProgress(Of clsProgress)

        If DashboardForm IsNot Nothing Then Return DashboardForm.progDashboardDetail
        If ProgressForm IsNot Nothing Then Return ProgressForm.progProgressDetail
        Return Nothing

    End Function

    ''' <summary>
    ''' NotifyIcon limits the length of its tooltip text. Here anything of 127 characters or more is
    ''' cut to its first 126.
    ''' </summary>
    Friend Sub SetTrayText(Text As String)

        Dim s As String = Text
        If s.Length >= 127 Then s = s.Substring(0, 126)

        Tray.Text = s

    End Sub

    Friend Sub SetTrayBalloon(Text As String)

        ' Balloons are suppressed while the dashboard is open or when the user has turned them
        ' off.
        If DashboardForm Is Nothing And Not HideBalloons Then
            Tray.ShowBalloonTip(1000, "WRDB Tasks", Text, ToolTipIcon.Info)
        End If

    End Sub

    ''' <summary>
    ''' The writer is opened, written and closed on every call, so the log file is never held open
    ''' between entries while other code reads or rewrites it. LogFile must already be set.
    ''' </summary>
    Friend Sub AppendLog(text As String)

        SWLog = New StreamWriter(LogFile, True)
        ' Example line: "2024/03/05 14:07:09" followed by a tab and the message.
        SWLog.WriteLine(Now.ToString("yyyy/MM/dd HH:mm:ss") & vbTab & text.ToFmt)
        SWLog.Close()
        SWLog.Dispose()

    End Sub

    Friend Sub AppendError(text As String, Optional ex As Exception = Nothing)

        ' VB has no backslash escapes, so "\n" stays as two characters in this text until it is
        ' formatted. The details are framed by two rows of 80 "!" characters.
        If ex IsNot Nothing Then text &= String.Format("\n{0}\n{1}\n{2}{3}", "".PadRight(80, "!"c), ex.ToString, ParseStackTrace(ex.StackTrace), "".PadRight(80, "!"c))
        AppendLog(text)
        Tray.Icon = My.Resources.WrdbError
        If DashboardForm IsNot Nothing Then DashboardForm.TabPage2.Text = "Log File (Errors)"

        ' EnableEMails gates every alert; SendMessage then sends it as an e-mail or a Teams
        ' message depending on MessageType.
        If Mail.EnableEMails Then SendMessage("An error occurred in the WRDB Task program:\n\n" & text.ToFmt & "\n\nPlease review the log to troubleshoot the error.")

    End Sub

    Public Function ShortCutExists(ShortcutName As String, Folder As Environment.SpecialFolder) As Boolean

        Try

            If File.Exists(Path.Combine(Environment.GetFolderPath(Folder), ShortcutName & ".lnk")) Then
                Return True
            Else
                Return False
            End If

        Catch ex As Exception

            ' Returns True when the check itself fails, after showing the error.
            MessageBox.Show(ex.Message)
            Return True

        End Try

    End Function

    Public Sub DeleteShortCut(ShortcutName As String, Folder As Environment.SpecialFolder)

        Try

            If ShortCutExists(ShortcutName, Folder) Then
                File.Delete(Path.Combine(Environment.GetFolderPath(Folder), ShortcutName & ".lnk"))
            End If

        Catch ex As Exception

            MessageBox.Show(ex.Message)

        End Try

    End Sub

    Public Sub CreateShortcut(ShortcutName As String, FullAppPath As String, Folder As Environment.SpecialFolder)

        Try

            Dim FullPath = Path.Combine(Environment.GetFolderPath(Folder), ShortcutName & ".lnk")

            Using writer As New BinaryWriter(System.IO.File.Create(FullPath))

                ' Shell link header.
                writer.Write(&H4C) '76 
                writer.Write(New Byte(2) {})
                ' CLSID.
                writer.Write(New Byte() {1, &H14, 2, 0, 0, 0, 0, 0, &HC0, 0, 0, 0, 0, 0, 0, &H46})
                ' Flags.
                writer.Write(&H1) '1
                ' File attributes.
                writer.Write(&H0)
                writer.Write(0)
                ' Creation time, access time, write time (zeroed = not specified).
                writer.Write(0L)
                writer.Write(0L)
                writer.Write(0L)
                ' File length.
                writer.Write(0)
                ' Icon number.
                writer.Write(0)
                ' ShowWnd value.
                writer.Write(1)
                ' Hot key.
                writer.Write(CShort(0))
                ' Reserved.
                writer.Write(0)
                writer.Write(0L)

            End Using

            ' When WScript.Shell is not registered, t is Nothing and the file keeps only the
            ' header written above, with no target.
            Dim t As Type = Type.GetTypeFromProgID("WScript.Shell")

            If t IsNot Nothing Then

                Dim Shell As Object = Activator.CreateInstance(t)
                Dim Shortcut = Shell.GetType().InvokeMember("CreateShortcut", BindingFlags.InvokeMethod, Nothing, Shell, New Object() {FullPath})

                With Shortcut
                    .GetType().InvokeMember("TargetPath", BindingFlags.SetProperty, Nothing, Shortcut, New Object() {FullAppPath})
                    .GetType().InvokeMember("Description", BindingFlags.SetProperty, Nothing, Shortcut, New Object() {ShortcutName})
                    ' ", 0" selects the first icon in the target executable.
                    .GetType().InvokeMember("IconLocation", BindingFlags.SetProperty, Nothing, Shortcut, New Object() {FullAppPath & ", 0"})
                    .GetType().InvokeMember("WindowStyle", BindingFlags.SetProperty, Nothing, Shortcut, New Object() {1})
                    .GetType().InvokeMember("Save", BindingFlags.InvokeMethod, Nothing, Shortcut, Nothing)
                End With

                ' Not reached when an exception occurs earlier in the Try block.
                Marshal.ReleaseComObject(Shortcut)
                Marshal.ReleaseComObject(Shell)

            End If

        Catch ex As Exception

            MessageBox.Show("Error creating shortcut: " & ex.Message)

        End Try

    End Sub

    Public Function WRDBPath() As String

        Dim WRDBDir = Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, "WRDB")
        ' The folder is created on every call if it does not exist.
        CreateDirectoryIfNotExists(WRDBDir)

        Return WRDBDir

    End Function

    ''' <summary>
    ''' Treated as missing: Nothing, DBNull, an empty string, Date.MinValue, any numeric value equal
    ''' to Single.MinValue, and NaN. Zero is not missing. For example, TestNull(Single.MinValue, 0)
    ''' returns 0.
    ''' </summary>
    Friend Function TestNull(Value As Object, DefaultValue As Object) As Object

        If IsNothing(Value) OrElse
                IsDBNull(Value) OrElse
                (TypeOf Value Is String AndAlso String.IsNullOrEmpty(CStr(Value))) OrElse
                (TypeOf Value Is Date AndAlso Value = Date.MinValue) OrElse
                (IsNumeric(Value) AndAlso Value = Single.MinValue) OrElse
                (TypeOf Value Is Single AndAlso Single.IsNaN(CSng(Value))) OrElse
                (TypeOf Value Is Double AndAlso Double.IsNaN(CDbl(Value))) Then

            Return DefaultValue

        Else
            Return Value
        End If

    End Function

    ''' <summary>
    ''' Button choice: Retry/Cancel when requested; otherwise any "?" anywhere in the final text
    ''' (including the SQL or the exception message) gives OK/Cancel. Callers that ask a question
    ''' check for DialogResult.OK.
    ''' </summary>
    Public Function WarningMsg(WarningText As String, Optional SQLString As String = "", Optional ex As Exception = Nothing,
                Optional ShowRetryCancel As Boolean = False, Optional Caption As String = "WRDB Warning") As DialogResult

        Dim s As String = WarningText

        If SQLString <> "" Then s &= "\n\nThe SQL statement was:\n\n" & SQLString
        If ex IsNot Nothing Then s &= "\n\nThe error message was:\n\n" & ex.Message

        'Return the display
        Dim vbButtons As MessageBoxButtons
        Dim vbIcon As MessageBoxIcon

        If ShowRetryCancel Then
            s &= "\n\nIf the database or table is locked, you can click Retry in a moment to try the query again."
            vbButtons = MessageBoxButtons.RetryCancel
            vbIcon = MessageBoxIcon.Warning
        ElseIf s.Contains("?") Then
            vbButtons = MessageBoxButtons.OKCancel
            vbIcon = MessageBoxIcon.Question
        Else
            vbButtons = MessageBoxButtons.OK
            vbIcon = MessageBoxIcon.Warning
        End If

        Return MessageBox.Show(s.Replace(vbCrLf, vbCr).ToFmt, Caption, vbButtons, vbIcon)

    End Function

    Public Function WarningMsgFmt(WarningTextFormat As String, ParamArray Args() As Object) As DialogResult

        Return WarningMsg(String.Format(WarningTextFormat, Args), Caption:="WRDB Warning")

    End Function

    ''' <summary>
    ''' With no arguments the text skips String.Format, so literal braces such as "{x}" pass through
    ''' instead of throwing a FormatException.
    ''' </summary>
    Friend Function StringFormat(FormatString As String, ParamArray Arguments() As Object) As String

        Dim OutputText As String

        If Arguments.Length = 0 Then
            OutputText = FormatString
        Else
            OutputText = String.Format(FormatString, Arguments)
        End If

        'Handle double backslashes in the string to prevent them being treated as escape sequences
        OutputText = OutputText.Replace("\\", ChrW(1))

        ' "\b" becomes a bullet character, not a backspace.
        OutputText = OutputText.Replace("\n", vbCr).Replace("\t", vbTab).Replace("\b", ChrW(&H2022))

        Return OutputText.Replace(ChrW(1), "\")

    End Function

    Public Sub ErrorMsg(Optional ErrorText As String = "", Optional ex As Exception = Nothing)

        Beep()
        Dim err As New frmError(ErrorText, ex, Nothing)
        err.ShowDialog()

    End Sub

    ''' <summary>
    ''' Blank or Nothing entries appear as "&lt;NULL&gt;". For example, {"a", "", "b"} gives "a,
    ''' &lt;NULL&gt;, b"; an empty list gives "".
    ''' </summary>
    Public Function GetCSVList(lst As List(Of String)) As String

        GetCSVList = ""

        For Each s As String In lst

            If GetCSVList <> "" Then GetCSVList &= ", "
            GetCSVList &= TestNull(s, "<NULL>")

        Next

    End Function

    ''' <summary>
    ''' Set key values in a string-based Windows registry
    ''' </summary>
    ''' <param name="Key">Key name of entry to set</param>
    ''' <param name="KeyText">Text of entry</param>
    ''' <param name="IniFile"></param>
    Friend Sub SetKey(Key As enumTaskKey, KeyText As Object, Optional ByVal IniFile As clsIniFile = Nothing)

        If IniFile Is Nothing Then
            SaveSetting(REGAPP, "Settings", Key.ToString, KeyText)
        Else
            IniFile.SetKeyText("Settings", Key.ToString, KeyText, "alwayscreate")
        End If

    End Sub

    ''' <summary>
    ''' Get string-based key values from a Windows registry
    ''' </summary>
    ''' <param name="Key">Key name corresponding to one in the Config database table</param>
    ''' <param name="IniFile"></param>
    ''' <returns></returns> 
    Friend Function GetKey(Key As enumTaskKey, DefaultKeyText As Object, Optional ByVal IniFile As clsIniFile = Nothing) As String

        If IniFile Is Nothing Then
            Return GetSetting(REGAPP, "Settings", Key.ToString, DefaultKeyText)
        Else
            Return IniFile.GetKeyText("Settings", Key.ToString, DefaultKeyText)
        End If

    End Function

    'Same as above but allows user to set add'l section
    Friend Sub SetKey(Section As String, Key As enumTaskKey, KeyText As String, Optional ByVal IniFile As clsIniFile = Nothing)

        If IniFile Is Nothing Then
            SaveSetting(REGAPP, Section, Key.ToString, KeyText)
        Else
            IniFile.SetKeyText(Section, Key.ToString, KeyText, "alwayscreate")
        End If

    End Sub

    'Same as above but allows user to set add'l section
    Friend Function GetKey(Section As String, Key As enumTaskKey, DefaultKeyText As String, Optional ByVal IniFile As clsIniFile = Nothing) As String

        If IniFile Is Nothing Then
            GetKey = GetSetting(REGAPP, Section, Key.ToString, DefaultKeyText)
        Else
            GetKey = IniFile.GetKeyText(Section, Key.ToString, DefaultKeyText)
        End If

    End Function

    ''' <summary>
    ''' Get Tooltip and HelpText and replace "\n" with CR for output to screen
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough()>
    Friend Sub ReplaceTooltipAndHelpText(CtlParent As Control, Tool As ToolTip, Help As HelpProvider)

        For Each Ctl As Control In CtlParent.Controls

            'Replace tooltip text
            If Tool IsNot Nothing Then
                Dim s As String = Tool.GetToolTip(Ctl)
                s = s.Replace("\n", Environment.NewLine)
                s = s.Replace("\t", vbTab)
                Tool.SetToolTip(Ctl, s)
            End If

            'Replace text in labels
            If TypeOf Ctl Is Label Then CType(Ctl, Label).Text = CType(Ctl, Label).Text.Replace("\n", Environment.NewLine)
            If TypeOf Ctl Is TextBox Then CType(Ctl, TextBox).Text = CType(Ctl, TextBox).Text.Replace("\n", Environment.NewLine)

            If Help IsNot Nothing Then

                Dim s As String = Help.GetHelpString(Ctl)
                If s IsNot Nothing Then
                    s = s.Replace("\n", Environment.NewLine)
                    s = s.Replace("\t", vbTab)
                    Help.SetHelpString(Ctl, s)
                End If

            End If

            'Iterate through all child controls
            ReplaceTooltipAndHelpText(Ctl, Tool, Help)

        Next

    End Sub

    ''' <summary>
    ''' Divides by 1024 until the value drops below 1024 or the unit reaches TB. For example, 500
    ''' bytes gives "500 B", 1536 bytes gives "1.50 KB", and 2048 TB stays "2048.00 TB". A missing
    ''' file throws FileNotFoundException.
    ''' </summary>
    Public Function GetAutomaticFileSize(filePath As String) As String

        If Not File.Exists(filePath) Then Throw New FileNotFoundException()

        ' Get the size of the file in bytes.

        Dim aFile As New FileInfo(filePath)
        Dim fileSizeInBytes As Long = aFile.Length

        ' Define an array of strings representing the different units of measure for file size.
        Dim sizes As String() = {"B", "KB", "MB", "GB", "TB"}

        ' Initialize a variable to track the current unit of measure.
        Dim unitIndex As Integer = 0

        ' Initialize a variable to store the converted file size.
        Dim convertedSize As Double = fileSizeInBytes

        ' Use a while loop to convert the file size to the largest possible unit of measure.
        While convertedSize >= 1024 AndAlso unitIndex < sizes.Length - 1
            unitIndex += 1
            convertedSize /= 1024
        End While

        'Return into a string value formatted to 0 or 2 decimal places as appropriate
        Dim c = IIf(unitIndex = 0, String.Format("{0:0}", convertedSize), String.Format("{0:0.00}", convertedSize))
        Return $"{c} {sizes(unitIndex)}"

    End Function

    Friend Function SendMessage(MessageText As String) As Boolean

        'Return able to send project and output error string
        If Mail.MessageType = enumMessageType.EMail Then
            Return SendMailMessage(MessageText)
        ElseIf Mail.MessageType = enumMessageType.Teams Then
            Return SendTeamsMessage(MessageText)
        Else
            AppendLog("Invalid message type configured")
            Return False
        End If

    End Function

    Friend Function SendMailMessage(MessageText As String) As Boolean

        Try

            With Mail

                Using msg As New MailMessage

                'Build list of recipients
                If .ToList.Trim = "" Then Return False
                For Each email As String In .ToList.Split(","c)
                    msg.To.Add(email.Trim)
                Next

                'Fill in from, subject, and body
                msg.From = New MailAddress(.FromEMail, .FromName)
                msg.Subject = "WRDB Task Error Reporting Message"

                'Display info about the executing assembly.
                Dim ExecutingAssembly As Assembly = Assembly.GetExecutingAssembly()

                Dim ExeInfo As String = $"Information about the executing assembly:\n\tFull Name: {ExecutingAssembly.Location.Replace("\", "\\")}\n\tVersion: {ExecutingAssembly.GetName().Version}\n\tLast Updated: {File.GetLastWriteTime(ExecutingAssembly.Location):g}\n\n"

                msg.Body = (ExeInfo & MessageText).ToFmt
                msg.IsBodyHtml = False

                'Set default service and enable SSL
                Using client As New SmtpClient
                ' 15 seconds, in milliseconds; SSL is always on.
                client.Timeout = 15000
                client.Host = Mail.URL
                client.Port = Mail.Port
                client.EnableSsl = True

                ' With no user name, the SMTP login uses the credentials of the Windows account
                ' running this program.
                If String.IsNullOrEmpty(Mail.UserName) Then
                    'Use default credentials
                    client.DeliveryMethod = SmtpDeliveryMethod.Network
                    client.UseDefaultCredentials = True
                Else
                    'Use collected username and password for the sender's email account
                    client.UseDefaultCredentials = False
                    client.Credentials = New NetworkCredential(Mail.UserName, Mail.Password)
                End If

                client.Send(msg)

                Return True

                End Using
                End Using

            End With

        Catch ex As Exception

            AppendLog("Error occurred while trying to send error email: " & ex.ToString)
            Return False

        End Try

    End Function

    ''' <summary>
    ''' The shape of the payload depends on the webhook host. Power Automate and Logic Apps URLs get
    ''' a flat title/text/timestamp object; any other URL gets a MessageCard.
    ''' </summary>
    Friend Function SendTeamsMessage(MessageText As String) As Boolean

        Try

            With Mail

                ' Get webhook URL from Mail struct
                If String.IsNullOrEmpty(.TeamsURL) Then
                    AppendLog("Teams webhook URL not configured")
                    Return False
                End If

                ' Display info about the executing assembly for context
                Dim ExecutingAssembly As Assembly = Assembly.GetExecutingAssembly()

                ' Backslashes in the path become "/" because the JSON below is escaped only for
                ' quotes, line breaks and tabs, not for backslashes.
                Dim ExeInfo As String = "**Information about the executing assembly:**\n\n" &
                                        $"Full Name: {ExecutingAssembly.Location.Replace("\", "/")}\n\n" &
                                        $"Version: {ExecutingAssembly.GetName().Version}\n\n" &
                                        $"Last Updated: {File.GetLastWriteTime(ExecutingAssembly.Location):g}\n\n"

                ' Format message text for Teams (replace line breaks)
                Dim teamsMessage As String = (ExeInfo & MessageText).ToFmt

                'Write everything in a Json string to be deserialized at the other end
                Dim json As String

                'Detect which webhook type we're posting to based on the webhook domain, and build the appropriate JSON string for each type
                If .TeamsURL.Contains("powerplatform.com") OrElse
                        .TeamsURL.Contains("logic.azure.com") OrElse
                        .TeamsURL.Contains("powerautomate") Then

                    'Power Automate payload
                    json = "{" &
                        """title"": ""WRDB Task Error Reporting Message""," &
                        """text"": """ & teamsMessage.Replace("""", "\""").Replace(vbCrLf, "\n").Replace(vbCr, "\n").Replace(vbLf, "\n").Replace(vbTab, "    ") & """," &
                        """timestamp"": """ & Now.ToString("yyyy-MM-dd HH:mm:ss") & """" &
                        "}"

                Else

                    'Teams webhook payload
                    json = "{" &
                          """@type"": ""MessageCard""," &
                          """@context"": ""https://schema.org/extensions""," &
                          """summary"": ""WRDB Task Error Notification""," &
                          """themeColor"": ""FF0000""," &
                          """title"": ""WRDB Task Error Reporting Message""," &
                          """sections"": [{" &
                              """activityTitle"": ""Error Notification""," &
                              """activitySubtitle"": """ & Now.ToString("yyyy-MM-dd HH:mm:ss") & """," &
                              """text"": """ & teamsMessage.Replace("""", "\""").Replace(vbCrLf, "\n").Replace(vbCr, "\n").Replace(vbLf, "\n").Replace(vbTab, "    ") & """" &
                          "}]}"

                End If

                ' Log the webhook host and message for troubleshooting
                Dim webhookUri As Uri = Nothing
                ' Only the host is logged, not the full webhook URL.
                Dim webhookHost As String = If(Uri.TryCreate(.TeamsURL, UriKind.Absolute, webhookUri), webhookUri.Host, "(invalid URL)")
                AppendLog($"Attempting to send Teams webhook to: {webhookHost}...")
                AppendLog($"JSON Payload: {json}")

                Dim request As HttpWebRequest = WebRequest.Create(.TeamsURL)
                request.Method = "POST"
                request.ContentType = "application/json; charset=utf-8"
                request.Accept = "application/json"
                request.Timeout = 15000
                request.UserAgent = "WRDB-Tasks"

                ' Write JSON data
                Dim byteArray As Byte() = (New UTF8Encoding).GetBytes(json)
                ' ContentLength is a count of bytes, not characters; for example, "é" is one
                ' character but two UTF-8 bytes.
                request.ContentLength = byteArray.Length

                Using requestStream As Stream = request.GetRequestStream
                    requestStream.Write(byteArray, 0, byteArray.Length)
                    requestStream.Flush()
                End Using

                ' Get the webhook response.
                Using Response As HttpWebResponse = request.GetResponse()

                    Dim responseBody As String = ""

                    Using Reader As New StreamReader(Response.GetResponseStream)
                        responseBody = Reader.ReadToEnd()
                    End Using

                    ' Log response details
                    AppendLog($"Teams webhook response - Status: {Response.StatusCode} ({CInt(Response.StatusCode)})")
                    If Not String.IsNullOrEmpty(responseBody) Then
                        AppendLog($"Response body: {responseBody}")
                    End If

                    ' Webhook returns 200 OK or 202 Accepted for successful delivery
                    If Response.StatusCode = HttpStatusCode.OK OrElse Response.StatusCode = HttpStatusCode.Accepted Then
                        AppendLog("Teams message sent successfully to webhook endpoint")
                        AppendLog("NOTE: If message doesn't appear in Teams, check Power Automate workflow configuration")
                        Return True
                    Else
                        AppendLog($"Teams message failed with status code: {Response.StatusCode}")
                        Return False
                    End If

                End Using

            End With

        Catch ex As WebException

            Dim errMsg As String = "Error occurred while trying to send Teams message: " & ex.Message

            If ex.Response IsNot Nothing Then

                Using reader As New StreamReader(ex.Response.GetResponseStream())
                    errMsg &= vbCrLf & "Response: " & reader.ReadToEnd()
                End Using

            End If

            AppendLog(errMsg)

            Return False

        Catch ex As Exception

            AppendLog("Error occurred while trying to send Teams message: " & ex.ToString)
            Return False

        End Try

    End Function

    Friend Sub TruncateLogFile()

        ' With no log file, the single empty entry makes this write one blank line, which creates
        ' the file.
        Dim LastLines() As String = {""}
        Dim fsLog = My.Computer.FileSystem

        'Read all lines of the log file
        If fsLog.FileExists(LogFile) Then LastLines = IO.File.ReadAllLines(LogFile)

        'Write the last X lines to the log file
        Using w As New StreamWriter(LogFile)

            If LastLines.Length > 100000 Then w.WriteLine($"The last {100000:N0} lines of the WRDB Tasks log file are shown below...")
            For i As Integer = Math.Max(0, LastLines.Length - 100000) To LastLines.Length - 1
                w.WriteLine(LastLines(i))
            Next

        End Using

    End Sub

    Friend Sub ClearLogFile()

        ' Needs the "?" in the prompt to get an OK/Cancel box. The log file must exist, and the
        ' dashboard must be open, because the refresh call assumes DashboardForm is set.
        If WarningMsg("Are you sure you want to permanently clear the contents of the log file?") = DialogResult.OK Then
            My.Computer.FileSystem.DeleteFile(LogFile)
            DashboardForm.btnRefresh.PerformClick()
        End If

    End Sub

    Friend Sub CopyLogFile()

        ' Clipboard.SetText rejects an empty string, so this fails when the log file is empty.
        My.Computer.Clipboard.SetText(My.Computer.FileSystem.ReadAllText(LogFile))

    End Sub

    ''' <summary>
    ''' Saved W, H, X and Y override the values passed in, which act as defaults. An empty FormName
    ''' uses the "PrintPreview" section, the same one SaveWindowPos writes.
    ''' </summary>
    Public Sub GetWindowPos(ByRef RegAppName As String, FormName As String,
                            ByRef x As Integer, ByRef y As Integer,
                            ByRef w As Integer, ByRef h As Integer,
                            ByRef WindowState As FormWindowState,
                            SingleScreen As Boolean)

        'Take specified width and height of a window and adjust the x and y position so that it
        'appears entirely within the workspace area of the combined screens.
        Dim i As Integer
        Dim sw As Integer
        Dim sh As Integer
        Dim mr As Integer
        Dim mb As Integer

        Dim Screens() As Screen

        If SingleScreen Then
            Screens = New Screen() {Screen.PrimaryScreen}
        Else
            Screens = Screen.AllScreens
        End If

        ' sw, sh, mr and mb start at 0, so the box always includes the origin. For example, a
        ' 1920-wide primary screen with a 1280-wide screen to its left gives sw = -1280 and mr =
        ' 1920.
        For i = 0 To Screens.GetUpperBound(0)
            With Screens(i).WorkingArea
                sw = Math.Min(sw, .Left)
                sh = Math.Min(sh, .Top)
                mr = Math.Max(mr, .Right)
                mb = Math.Max(mb, .Bottom)
            End With
        Next

        If FormName = "" Then FormName = "PrintPreview"
        w = GetSetting(RegAppName, FormName, "W", w)
        h = GetSetting(RegAppName, FormName, "H", h)
        x = GetSetting(RegAppName, FormName, "X", x)
        y = GetSetting(RegAppName, FormName, "Y", y)

        'Adjust for entire window is visible on a screen
        If SingleScreen Then
            ' In single-screen mode the saved X and Y are ignored and the window is centred. For
            ' example, mr = 1920 and w = 800 gives x = 560.
            x = CInt((mr - sw - w) / 2)
            y = CInt((mb - sh - h) / 2)
        Else
            ' First the right and bottom edges are pulled inside the box, then the left and top
            ' edges. A window wider than the box ends up aligned to its left edge.
            If x + w > mr Then x = mr - w
            x = Math.Max(sw, x)
            If y + h > mb Then y = mb - h
            y = Math.Max(sh, y)
        End If

        If CInt(GetSetting(RegAppName, FormName, "Maximized", 0)) = 1 Then
            WindowState = FormWindowState.Maximized
        End If

    End Sub

    ''' <summary>
    ''' Form properties passed ByRef are copied back after the call, which is how the form is moved
    ''' and resized.
    ''' </summary>
    Public Sub GetWindowPos(ByRef RegAppName As String, ByRef f As Form, SingleScreen As Boolean)

        With f

            'If this is an MDI child, just get the width and height
            If .IsMdiChild Then
                Dim zero As Integer
                Dim WindowState As FormWindowState
                GetWindowPos(RegAppName, .Name, zero, zero, .Width, .Height, WindowState, SingleScreen)
            Else
                Dim WindowState As FormWindowState
                If .FormBorderStyle = FormBorderStyle.Sizable Or
                        .FormBorderStyle = FormBorderStyle.SizableToolWindow Then
                    GetWindowPos(RegAppName, .Name, .Left, .Top, .Width, .Height, WindowState, SingleScreen)
                    ' A saved maximized state is applied only to forms that have both minimize and
                    ' maximize boxes.
                    If .MinimizeBox And .MaximizeBox Then .WindowState = WindowState
                Else
                    ' Forms that cannot be resized keep their designed size; only their position
                    ' is restored.
                    Dim zero As Integer
                    GetWindowPos(RegAppName, .Name, .Left, .Top, zero, zero, WindowState, SingleScreen)
                End If
            End If

        End With

    End Sub

    <System.Diagnostics.DebuggerStepThrough()>
    Friend Sub SaveWindowPos(RegAppName As String, FormName As String,
                            x As Integer, y As Integer, w As Integer, h As Integer,
                            ByRef WindowState As FormWindowState)

        If FormName = "" Then FormName = "PrintPreview"

        If FormWindowState.Minimized Or WindowState = FormWindowState.Normal Then
            SaveSetting(RegAppName, FormName, "W", CStr(w))
            SaveSetting(RegAppName, FormName, "H", CStr(h))
            SaveSetting(RegAppName, FormName, "X", CStr(x))
            SaveSetting(RegAppName, FormName, "Y", CStr(y))
        End If

        SaveSetting(RegAppName, FormName, "Maximized", CStr(IIf(WindowState = FormWindowState.Maximized, 1, 0)))

    End Sub

    <System.Diagnostics.DebuggerStepThrough()>
    Public Sub SaveWindowPos(RegAppName As String, ByRef f As Form)

        With f
            .SuspendLayout()

            'Save current window position if it's not minimized or maximized
            Dim WindowState As FormWindowState = .WindowState
            ' Switching to Normal for a moment makes Left, Top, Width and Height report the
            ' restored bounds rather than the maximized ones. The original state is put back
            ' afterwards.
            If .WindowState <> FormWindowState.Normal Then .WindowState = FormWindowState.Normal

            SaveWindowPos(RegAppName, .Name, .Left, .Top, .Width, .Height, WindowState)

            .WindowState = WindowState
            .ResumeLayout()

        End With

    End Sub

    ''' <summary>
    ''' The settings section is the form's name, so the control must already be on a form (FindForm
    ''' must not return Nothing).
    ''' </summary>
    Public Sub GetControlValue(RegAppName As String, ByRef Cntl As Control, DefaultValue As String)

        If String.IsNullOrEmpty(Cntl.Name) Then Exit Sub

        Dim v As String = GetSetting(RegAppName, Cntl.FindForm.Name, Cntl.Name, DefaultValue)
        If TypeOf Cntl Is TextBox Then
            CType(Cntl, TextBox).Text = v
        ElseIf TypeOf Cntl Is CheckBox Then
            If v = "" Then v = "False"
            CType(Cntl, CheckBox).Checked = CBool(v)
        ElseIf TypeOf Cntl Is RadioButton Then
            Dim r As RadioButton = CType(Cntl, RadioButton)
            If v = "" Then v = "False"
            ' A saved False never unchecks a radio button; only a saved True sets one.
            If CBool(v) Then r.Checked = True
        ElseIf TypeOf Cntl Is ComboBox Then
            If v = "" Then v = "0"
            Dim i As Integer = CInt(Val(v))
            Dim c As ComboBox = CType(Cntl, ComboBox)
            ' Stored items are restored only into an empty combo. Items are joined with ";", so an
            ' item containing ";" comes back as several items.
            If c.Items.Count = 0 Then
                Dim savedItems As String = GetSetting(RegAppName, Cntl.FindForm.Name, Cntl.Name & "_Items", "")
                Dim list As String() = If(savedItems = "", New String() {}, savedItems.Split(";"))
                For Each l As String In list
                    c.Items.Add(l)
                Next
            End If
            ' A saved index past the end falls back to the first item. An existing selection is
            ' never replaced.
            If i > c.Items.Count - 1 Then
                If c.Items.Count > 0 Then
                    c.SelectedIndex = 0
                Else
                    c.SelectedIndex = -1
                End If
            Else
                If c.SelectedIndex = -1 Then c.SelectedIndex = i
            End If
        ElseIf TypeOf Cntl Is ListBox Then
            Dim s As String = GetSetting(RegAppName, Cntl.FindForm.Name, Cntl.Name & "_Items", "")
            If v = "" Then v = "0"
            Dim i As Integer = CInt(Val(v))
            Dim c As ListBox = CType(Cntl, ListBox)
            If c.Items.Count = 0 Then
                Dim list As String() = s.Split(";")
                For Each l As String In list
                    c.Items.Add(l)
                Next
            End If
            If i > c.Items.Count - 1 Then
                c.SelectedIndex = -1
            Else
                c.SelectedIndex = i
            End If
        ElseIf TypeOf Cntl Is NumericUpDown Then
            ' NumericUpDown throws when the saved value is outside its Minimum and Maximum.
            If v <> "" Then CType(Cntl, NumericUpDown).Value = CDec(Val(v))
        End If

    End Sub

    Public Sub GetControlValues(RegAppName As String, ByRef Container As Control) 'Fill all control values based on form name and control name

        ' Controls are visited in TabIndex order by matching each TabIndex against 0 to the highest
        ' TabIndex in the container.
        ' Children are handled recursively right after their parent.
        For i = 0 To Container.Controls.Cast(Of Control).Select(Function(c) c.TabIndex).DefaultIfEmpty(-1).Max()
            For Each ctl As Control In Container.Controls

                'Use tabindex to index in order of tabs, so any array controls will show up in the order they were created.
                If ctl.TabIndex = i Then
                    GetControlValue(RegAppName, ctl, "")
                    GetControlValues(RegAppName, ctl)
                End If
            Next
        Next

    End Sub

    Public Sub SaveControlValue(RegAppName As String, ByRef Cntl As Control)

        If String.IsNullOrEmpty(Cntl.Name) Then Exit Sub

        Dim v As String
        If TypeOf Cntl Is TextBox Then
            v = CType(Cntl, TextBox).Text
        ElseIf TypeOf Cntl Is CheckBox Then
            v = CType(Cntl, CheckBox).Checked.ToString
        ElseIf TypeOf Cntl Is RadioButton Then
            v = CType(Cntl, RadioButton).Checked.ToString
        ElseIf TypeOf Cntl Is ComboBox Then
            With CType(Cntl, ComboBox)
                v = .SelectedIndex.ToString
                Dim sList As String = ""
                ' Every item must be a String, or the loop's cast fails.
                For Each item As String In .Items
                    sList &= CStr(IIf(sList = "", "", ";")) & item
                Next
                SaveSetting(RegAppName, Cntl.FindForm.Name, Cntl.Name & "_Items", sList)
            End With
        ElseIf TypeOf Cntl Is ListBox Then
            With CType(Cntl, ListBox)
                v = .SelectedIndex.ToString
            End With
        ElseIf TypeOf Cntl Is NumericUpDown Then
            With CType(Cntl, NumericUpDown)
                v = .Value
            End With
        Else
            Return
        End If

        SaveSetting(RegAppName, Cntl.FindForm.Name, Cntl.Name, v)

    End Sub

    Public Sub SaveControlValues(RegAppName As String, ByRef Container As Control) 'Fill all control values based on form name and control name

        ' Uses the same TabIndex ordering as GetControlValues, so values are saved and restored in
        ' the same order.
        For i = 0 To Container.Controls.Cast(Of Control).Select(Function(c) c.TabIndex).DefaultIfEmpty(-1).Max()
            For Each ctl As Control In Container.Controls

                'Use tabindex to index in order of tabs, so any array controls will show up in the order they were created.
                If ctl.TabIndex = i Then
                    SaveControlValue(RegAppName, ctl)
                    SaveControlValues(RegAppName, ctl)
                End If
            Next
        Next

    End Sub

    ''' <summary>
    ''' The timer is stopped for the whole async run so that a new tick cannot start a second backup
    ''' or import while this one is awaiting. The Finally block restarts it on every path, including
    ''' Exit Try and errors.
    ''' </summary>
    Private Async Sub TaskTimer_Tick(sender As Object, e As EventArgs) Handles TaskTimer.Tick

        Try

            TaskTimer.Stop()
            If AppContext Is Nothing Then Exit Try

            ' Backup always runs before import, and both can run in the same tick. Only a
            ' successful import resets the tray text.
            If AppContext.AutoBackupActivated Then

                If Not Await AppContext.RunBackup(False, prog, progDetail) Then
                    SetTrayText("WRDB error occurred; check settings and log file")
                End If

            End If

            If AppContext.AutoImportActivated Then

                If Await AppContext.RunImport(clsAppContext.enumRunOption.Timer, "", prog, progDetail) Then
                    AppContext.ResetTrayText()
                Else
                    SetTrayText("WRDB error occurred; check settings and log file")
                End If

            End If

        Catch ex As Exception

            AppendError("Error occurred during automatic archive/import.", ex)
            SetTrayText("WRDB error occurred; check settings and log file")

        Finally
            ' The timer's Interval is not set here, so ticks follow whatever interval it was given
            ' elsewhere.
            TaskTimer.Start()
        End Try

    End Sub

    ''' <summary>
    ''' Settings are stored under the member's name (Key.ToString), not its number, so members can
    ''' be reordered freely, but renaming one loses the value already saved under the old name.
    ''' </summary>
    Friend Enum enumTaskKey
        BackupActivated 'old

        ProjectList 'old
        OverrideList  'old

        Folder
        BackupTime
        MaxArchives
        AllProjects
        LastWarned
        LastConnection
        NumConnections
        ConnectionName
        ConnectionType

        ImportActivated
        ImportFolder
        ImportTime

        WRDBProjectName
        WRDBTable
        MinDays
        MaxDays

        DatabaseTypeName 'deprecated, but kept for backward compatibility with old versions
        DatabaseType 'deprecated, but kept for backward compatibility with old versions
        ServerName 'deprecated, but kept for backward compatibility with old versions
        DatabaseName 'deprecated, but kept for backward compatibility with old versions
        UserName 'deprecated, but kept for backward compatibility with old versions
        Password 'deprecated, but kept for backward compatibility with old versions

        SourceTable
        MappingFile
        NumLastRows
        APIVer 'no longer used
        Activated
        Resample
        ResampleInterval
        IncrementalPrecip
        OverrideDateRange
        FirstDate
        LastDate
        ImportTimes
        ImportTimeOption
        ImportInterval
        HideProgress
        HideBalloons
        LastImportDates
        IgnoreZeros
        RunWRDBTasks
        ImportFrom
        ServerNameHydrolynx
        UserNameHydrolynx
        PasswordHydrolynx
        MissingActivated
        MissingMethod
        MissingThreshold
        MissingTimestep
        ExtrapBasis
        ScanDays
        MissingQCode
        CheckValues

        EMailUsername
        EMailPassword
        EMailURL
        EMailPort
        EMailToList
        EMailActivated

        MessageType 'enumMessageType
        TeamsURL

        DashboardVisible

    End Enum

    Friend Enum enumMessageType
        EMail
        Teams
    End Enum

    ''' <summary>
    ''' A structure, so copying Mail copies its values, while the With Mail blocks work on the
    ''' module field itself.
    ''' </summary>
    Friend Structure MailStruct
        Public MessageType As enumMessageType
        Public EnableEMails As Boolean
        Public PreviewAlerts As Boolean
        Public URL As String
        Public Port As Integer
        Public UserName As String
        Public Password As String
        Public FromName As String
        Public FromEMail As String
        Public FromAddress As String
        Public ToList As String
        Public TeamsURL As String
    End Structure

End Module
