Imports System.IO
Imports System.Drawing.Printing
Imports System.Text

''' <summary>
''' Helpers shared by every part of WRDB: messages, null tests, paths, window and control settings, processes.
''' </summary>
Public Module modCommon

    ''' <summary>Non-breaking space; pick lists show "key NBSP-NBSP description".</summary>
    Public Const NBSP As Char = ChrW(160)

    ''' <summary>When True, date-times are shown with seconds (set from the preferences).</summary>
    Public DisplaySeconds As Boolean = False

    ''' <summary>Page settings shared by every print and print preview.</summary>
    Public PrintDoc As New PrintDocument

    Private LastElapsedTime As Date = Date.MinValue

    Public ReadOnly Property MyDateFormat As String
        Get
            Return Globalization.CultureInfo.CurrentCulture.DateTimeFormat.ShortDatePattern
        End Get
    End Property

    Public ReadOnly Property MyDateTimeFormat As String
        Get
            Return MyDateFormat & CStr(IIf(DisplaySeconds, " HH:mm:ss", " HH:mm"))
        End Get
    End Property

#Region "Null tests"

    ''' <summary>
    ''' Treated as missing: Nothing, DBNull, an empty string, Date.MinValue, any numeric value equal
    ''' to Single.MinValue, and NaN. Zero is not missing.
    ''' </summary>
    Public Function TestNull(Value As Object, Optional DefaultValue As Object = Nothing) As Object

        If IsNothing(Value) OrElse
                IsDBNull(Value) OrElse
                (TypeOf Value Is String AndAlso String.IsNullOrEmpty(CStr(Value))) OrElse
                (TypeOf Value Is Date AndAlso Value = Date.MinValue) OrElse
                (IsNumeric(Value) AndAlso Not TypeOf Value Is String AndAlso Value = Single.MinValue) OrElse
                (TypeOf Value Is Single AndAlso Single.IsNaN(CSng(Value))) OrElse
                (TypeOf Value Is Double AndAlso Double.IsNaN(CDbl(Value))) Then
            Return DefaultValue
        Else
            Return Value
        End If

    End Function

    ''' <summary>As TestNull, but zero is missing too (returns Nothing).</summary>
    Public Function TestZeroNull(Value As Object) As Object
        Dim v As Object = TestNull(Value)
        If v IsNot Nothing AndAlso IsNumeric(v) AndAlso Not TypeOf v Is String AndAlso v = 0 Then Return Nothing
        Return v
    End Function

    ''' <summary>Value as a date, or Date.MinValue when missing or not a date.</summary>
    Public Function TestDate(Value As Object) As Date
        Dim v As Object = TestNull(Value)
        If v Is Nothing OrElse Not IsDate(v) Then Return Date.MinValue
        Return CDate(v)
    End Function

    ''' <summary>Value, or DefaultValue when the value is Nothing or DBNull.</summary>
    Public Function Nz(Value As Object, DefaultValue As Object) As Object
        If IsNothing(Value) OrElse IsDBNull(Value) Then Return DefaultValue
        Return Value
    End Function

    ''' <summary>Sets the target to the value only when the target is Nothing, DBNull or empty.</summary>
    Public Sub SetIfNull(ByRef Target As Object, Value As Object)
        If TestNull(Target) Is Nothing Then Target = Value
    End Sub

    Public Function ItemIn(ByVal Target As Object, ByVal ParamArray Items() As Object) As Boolean

        For Each I As Object In Items
            If Target = I Then
                Return True
            End If
        Next

        Return False

    End Function

    Public Function Max(Of T As IComparable)(Value1 As T, Value2 As T) As T
        Return If(Value1.CompareTo(Value2) >= 0, Value1, Value2)
    End Function

    Public Function Min(Of T As IComparable)(Value1 As T, Value2 As T) As T
        Return If(Value1.CompareTo(Value2) <= 0, Value1, Value2)
    End Function

#End Region

#Region "Messages"

    ''' <summary>
    ''' Button choice: Retry/Cancel when requested; otherwise any "?" in the final text gives OK/Cancel.
    ''' Callers that ask a question check for DialogResult.OK.
    ''' </summary>
    Public Function WarningMsg(WarningText As String, Optional SQLString As String = "", Optional ex As Exception = Nothing,
                Optional ShowRetryCancel As Boolean = False, Optional Caption As String = "WRDB Warning") As DialogResult

        Dim s As String = WarningText

        If SQLString <> "" Then s &= "\n\nThe SQL statement was:\n\n" & SQLString
        If ex IsNot Nothing Then s &= "\n\nThe error message was:\n\n" & ex.Message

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

        Return MessageBox.Show(StringFormat(s.Replace(vbCrLf, vbCr)), Caption, vbButtons, vbIcon)

    End Function

    Public Function WarningMsgFmt(WarningTextFormat As String, ParamArray Args() As Object) As DialogResult
        Return WarningMsg(String.Format(WarningTextFormat, Args), Caption:="WRDB Warning")
    End Function

    ''' <summary>
    ''' String.Format (skipped when there are no arguments) then "\n", "\t" and "\b" (bullet) become characters; "\\" stays a backslash.
    ''' </summary>
    Public Function StringFormat(FormatString As String, ParamArray Arguments() As Object) As String

        Dim OutputText As String = If(Arguments.Length = 0, FormatString, String.Format(FormatString, Arguments))
        OutputText = OutputText.Replace("\\", ChrW(1))
        OutputText = OutputText.Replace("\n", vbCr).Replace("\t", vbTab).Replace("\b", ChrW(&H2022))
        Return OutputText.Replace(ChrW(1), "\")

    End Function

    ''' <summary>SQL text laid out for reading: with MultiLine, each main clause starts a new line, kept after a space (callers look for " WHERE ").</summary>
    Public Function FormatSQL(SQLString As String, MultiLine As Boolean) As String

        If String.IsNullOrEmpty(SQLString) Then Return ""
        Dim s As String = Text.RegularExpressions.Regex.Replace(SQLString.Trim, "\s+", " ")
        If MultiLine Then
            For Each kw As String In {"FROM", "WHERE", "GROUP BY", "HAVING", "ORDER BY", "UNION", "INNER JOIN", "LEFT JOIN", "RIGHT JOIN", "VALUES", "SET"}
                s = Text.RegularExpressions.Regex.Replace(s, "\s+(" & kw.Replace(" ", "\s+") & ")\b", vbCrLf & " $1", Text.RegularExpressions.RegexOptions.IgnoreCase)
            Next
        End If
        Return s

    End Function

    Public Function IsTimeoutException(ex As Exception) As Boolean

        Do While ex IsNot Nothing
            If TypeOf ex Is TimeoutException OrElse ex.Message.IndexOf("timeout", StringComparison.OrdinalIgnoreCase) >= 0 OrElse
                ex.Message.IndexOf("timed out", StringComparison.OrdinalIgnoreCase) >= 0 Then Return True
            ex = ex.InnerException
        Loop
        Return False

    End Function

    ''' <summary>True at most once per interval: when at least the given milliseconds have passed since it last returned True.</summary>
    Public Function IsTimeElapsed(Milliseconds As Integer) As Boolean
        If Now.Subtract(LastElapsedTime).TotalMilliseconds >= Milliseconds Then
            LastElapsedTime = Now
            Return True
        End If
        Return False
    End Function

    ''' <summary>Shows the text in the form's status bar (and a wait cursor); no text clears it.</summary>
    Public Sub WriteProgress(frm As Form, Optional ProgressText As String = "")

        If frm Is Nothing Then Exit Sub
        For Each ss As StatusStrip In frm.Controls.OfType(Of StatusStrip)()
            If ss.Items.Count > 0 Then ss.Items(0).Text = ProgressText
        Next
        frm.Cursor = If(ProgressText = "", Cursors.Default, Cursors.WaitCursor)
        Application.DoEvents()

    End Sub

    Public Function IsDesignMode(ctl As Control) As Boolean
        Do While ctl IsNot Nothing
            If ctl.Site IsNot Nothing AndAlso ctl.Site.DesignMode Then Return True
            ctl = ctl.Parent
        Loop
        Return ComponentModel.LicenseManager.UsageMode = ComponentModel.LicenseUsageMode.Designtime
    End Function

#End Region

#Region "Strings"

    ''' <summary>
    ''' Lowercases everything, then capitalises the first character and any character after a space,
    ''' |, \, ;, _ or (. For example, "SITE_ID" becomes "Site_Id". Lookups below match only if the
    ''' lists hold names in this same form.
    ''' </summary>
    Public Function Proper(s As String) As String

        Dim chars() As Char

        chars = s.ToLower.ToCharArray

        For i = 0 To chars.Length - 1
            If i = 0 OrElse " |\;_(".Contains(chars(i - 1)) Then
                chars(i) = System.Char.ToUpper(chars(i))
            End If
        Next

        Return New String(chars)

    End Function

    Public Function ArrayToCSV(ar() As String, Optional AddTextDelimiters As Boolean = False) As String
        'Converts an array of strings to a comma delimited list
        Dim s = "", sDel As String = IIf(AddTextDelimiters, "'", "")
        For Each sar In ar
            ' The separator depends on s still being empty, so without delimiters leading blank
            ' items leave no trace: {"", "b"} gives "b". Items are trimmed: {"a", " b"} with
            ' delimiters gives 'a','b'.
            s &= IIf(s = "", "", ",") & sDel & sar.Trim & sDel
        Next
        Return s
    End Function

    Public Function ArrayToCSV(List As List(Of String), Optional AddTextDelimiters As Boolean = False) As String
        Return ArrayToCSV(List.ToArray, AddTextDelimiters)
    End Function

#End Region

#Region "Dates and sizes"

    Public Function MyCDate(Value As Object) As Date
        If TypeOf Value Is Date Then Return CDate(Value)
        Dim dt As Date
        If ParseDateTime(CStr(Value), dt) Then Return dt
        Return CDate(Value)
    End Function

    Public Function ParseDateTime(Text As String, ByRef Result As Date) As Boolean
        If String.IsNullOrWhiteSpace(Text) Then Return False
        Return Date.TryParse(Text, Result) OrElse
            Date.TryParse(Text, Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, Result)
    End Function

    ''' <summary>Rounds to the nearest minute (to the nearest second when seconds are displayed).</summary>
    Public Function RoundDateTime(dt As Date) As Date
        Dim unit As Long = If(DisplaySeconds, TimeSpan.TicksPerSecond, TimeSpan.TicksPerMinute)
        Return New Date(CLng(Math.Round(dt.Ticks / unit)) * unit, dt.Kind)
    End Function

    Public Function GetSizeString(Size As Long) As String
        Dim units() As String = {"bytes", "KB", "MB", "GB", "TB"}
        Dim s As Double = Size
        Dim i As Integer = 0
        Do While s >= 1024 AndAlso i < units.Length - 1
            s /= 1024
            i += 1
        Loop
        Return If(i = 0, $"{Size:N0} bytes", $"{s:N1} {units(i)}")
    End Function

#End Region

#Region "Files, folders and processes"

    ''' <summary>My Documents\WRDB, created on demand.</summary>
    Public Function WRDBPath() As String

        Dim WRDBDir = Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, "WRDB")
        CreateDirectoryIfNotExists(WRDBDir)
        Return WRDBDir

    End Function

    ''' <summary>The user's data folder (the workspace folder when one is set).</summary>
    Public Function MyDataPath() As String
        Dim ws As String = GetSetting("WRDB6", "General", "WorkspacePath", "")
        If ws <> "" AndAlso Directory.Exists(ws) Then Return ws
        Return WRDBPath()
    End Function

    Public Sub CreateDirectoryIfNotExists(DirName As String)
        If Not String.IsNullOrEmpty(DirName) AndAlso Not Directory.Exists(DirName) Then Directory.CreateDirectory(DirName)
    End Sub

    Public Sub DeleteFileIfExists(FileName As String)
        If Not String.IsNullOrEmpty(FileName) AndAlso File.Exists(FileName) Then File.Delete(FileName)
    End Sub

    Public Sub DeleteDirectoryIfExists(DirName As String)
        If Not String.IsNullOrEmpty(DirName) AndAlso Directory.Exists(DirName) Then Directory.Delete(DirName, True)
    End Sub

    ''' <summary>Name of a new file in %TEMP%\WRDB made from the base name and the extension (with or without its dot).</summary>
    Public Function CreateTempFile(BaseName As String, Extension As String) As String
        Dim dir As String = Path.Combine(Path.GetTempPath, "WRDB")
        CreateDirectoryIfNotExists(dir)
        Dim ext As String = "." & Extension.TrimStart("."c)
        Dim fn As String = Path.Combine(dir, BaseName & ext)
        Dim i As Integer = 1
        Do While File.Exists(fn)
            fn = Path.Combine(dir, $"{BaseName}_{i}{ext}")
            i += 1
        Loop
        Return fn
    End Function

    ''' <summary>True when another process holds the file open (it can't be opened for exclusive writing).</summary>
    Public Function IsFileOpen(FileName As String) As Boolean
        If Not File.Exists(FileName) Then Return False
        Try
            Using fs As New FileStream(FileName, FileMode.Open, FileAccess.ReadWrite, FileShare.None)
            End Using
            Return False
        Catch ex As IOException
            Return True
        End Try
    End Function

    ''' <summary>Full path: a relative path is taken from the base folder (from WRDBPath when no base is given).</summary>
    Public Function AbsolutePath(PathName As String, BaseDir As String) As String
        If String.IsNullOrEmpty(PathName) Then Return PathName
        If Path.IsPathRooted(PathName) Then Return PathName
        Return Path.GetFullPath(Path.Combine(If(String.IsNullOrEmpty(BaseDir), WRDBPath(), BaseDir), PathName))
    End Function

    ''' <summary>The path relative to WRDBPath when it lies under it; otherwise unchanged.</summary>
    Public Function RelativePath(PathName As String) As String
        If String.IsNullOrEmpty(PathName) Then Return PathName
        Return GetRelativePath(WRDBPath(), PathName)
    End Function

    ''' <summary>The file's path relative to the base folder when it lies under it; otherwise unchanged.</summary>
    Public Function GetRelativePath(BaseDir As String, FileName As String) As String
        If String.IsNullOrEmpty(BaseDir) OrElse String.IsNullOrEmpty(FileName) Then Return FileName
        Dim b As String = BaseDir.TrimEnd("\"c, "/"c) & Path.DirectorySeparatorChar
        If FileName.StartsWith(b, StringComparison.OrdinalIgnoreCase) Then Return FileName.Substring(b.Length)
        Return FileName
    End Function

    ''' <summary>Opens a file, folder or URL in its default program (or runs a program with arguments).</summary>
    Public Sub StartProcess(FileName As String, Optional Arguments As String = Nothing)
        ' a program beside WRDB is found first, as Windows looks in the program's folder first (Mono looks only in the current folder and PATH)
        Dim Beside As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, FileName)
        If Not Path.IsPathRooted(FileName) AndAlso File.Exists(Beside) Then FileName = Beside
        Dim psi As New ProcessStartInfo(FileName) With {.UseShellExecute = True}
        If Not String.IsNullOrEmpty(Arguments) Then psi.Arguments = Arguments
        ' Mono's shell execute opens no document or URL on Linux: the desktop's opener (xdg-open) does what the Windows shell does.
        If Environment.OSVersion.Platform = PlatformID.Unix AndAlso String.IsNullOrEmpty(Arguments) AndAlso Not FileName.EndsWith(".exe", StringComparison.OrdinalIgnoreCase) Then
            psi = New ProcessStartInfo("xdg-open", $"""{FileName}""") With {.UseShellExecute = False}
        End If
        Process.Start(psi)
    End Sub

    ''' <summary>
    ''' Runs a program found beside WRDB, at the path saved before, or in the default folder; asks the user for it when none is found
    ''' (NotFoundMessage is shown first) and remembers the answer.
    ''' </summary>
    Public Sub RunProgram(RegAppName As String, ExeName As String, DefaultDir As String, Arguments As String, NotFoundMessage As String,
                          Optional WorkingDir As String = "", Optional Caption As String = "")

        Dim exe As String = GetSetting(RegAppName, "Programs", ExeName, "")
        If exe = "" OrElse Not File.Exists(exe) Then
            For Each d As String In {My.Application.Info.DirectoryPath, DefaultDir}
                If Not String.IsNullOrEmpty(d) AndAlso File.Exists(Path.Combine(d, ExeName)) Then exe = Path.Combine(d, ExeName) : Exit For
            Next
        End If
        If exe = "" OrElse Not File.Exists(exe) Then
            If WarningMsg($"Unable to find {ExeName}. {NotFoundMessage}\n\nDo you want to locate it?", Caption:=If(Caption = "", "WRDB Warning", Caption)) <> DialogResult.OK Then Exit Sub
            Using ofd As New OpenFileDialog With {.FileName = ExeName, .Filter = "Programs|*.exe|All files|*.*"}
                If ofd.ShowDialog <> DialogResult.OK Then Exit Sub
                exe = ofd.FileName
            End Using
        End If
        SaveSetting(RegAppName, "Programs", ExeName, exe)
        Dim psi As New ProcessStartInfo(exe, Arguments) With {.UseShellExecute = False}
        If WorkingDir <> "" Then psi.WorkingDirectory = WorkingDir
        Process.Start(psi)

    End Sub

    Public Function GetLoginName() As String
        Return Environment.UserName
    End Function

    ''' <summary>Web requests use the system proxy with the user's credentials.</summary>
    Public Sub SetDefaultProxy()
        Dim proxy As Net.IWebProxy = Net.WebRequest.GetSystemWebProxy()
        proxy.Credentials = Net.CredentialCache.DefaultCredentials
        Net.WebRequest.DefaultWebProxy = proxy
    End Sub

#End Region

#Region "Passwords"

    ''' <summary>Password as stored in the INI file (protected for the current user, Base64 text).</summary>
    Public Function EncryptText(PlainText As String) As String
        If String.IsNullOrEmpty(PlainText) Then Return ""
        Dim bytes As Byte() = Security.Cryptography.ProtectedData.Protect(Encoding.UTF8.GetBytes(PlainText), Nothing, Security.Cryptography.DataProtectionScope.CurrentUser)
        Return Convert.ToBase64String(bytes)
    End Function

    Public Function DecryptText(EncryptedText As String) As String
        If String.IsNullOrEmpty(EncryptedText) Then Return ""
        Dim bytes As Byte() = Security.Cryptography.ProtectedData.Unprotect(Convert.FromBase64String(EncryptedText), Nothing, Security.Cryptography.DataProtectionScope.CurrentUser)
        Return Encoding.UTF8.GetString(bytes)
    End Function

#End Region

#Region "Clipboard"

    ''' <summary>Clipboard access runs on an STA thread so that it works from any caller.</summary>
    Public Function SetClipboardTextSafe(Text As String) As Task
        Return RunSTA(Function()
                          Clipboard.SetText(If(Text, ""))
                          Return True
                      End Function)
    End Function

    Public Function GetClipboardTextSafe() As Task(Of String)
        Return RunSTA(Function() Clipboard.GetText())
    End Function

    Private Function RunSTA(Of T)(f As Func(Of T)) As Task(Of T)
        Dim tcs As New TaskCompletionSource(Of T)
        Dim th As New Threading.Thread(Sub()
                                           Try
                                               tcs.SetResult(f())
                                           Catch ex As Exception
                                               tcs.SetException(ex)
                                           End Try
                                       End Sub)
        th.SetApartmentState(Threading.ApartmentState.STA)
        th.Start()
        Return tcs.Task
    End Function

#End Region

#Region "Window and control settings"

    Public Sub GetWindowPos(ByRef RegAppName As String, FormName As String,
                            ByRef x As Integer, ByRef y As Integer,
                            ByRef w As Integer, ByRef h As Integer,
                            ByRef WindowState As FormWindowState,
                            SingleScreen As Boolean)

        'Take specified width and height of a window and adjust the x and y position so that it
        'appears entirely within the workspace area of the combined screens.
        Dim sw, sh, mr, mb As Integer
        Dim Screens() As Screen = If(SingleScreen, New Screen() {Screen.PrimaryScreen}, Screen.AllScreens)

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

        If SingleScreen Then
            x = CInt((mr - sw - w) / 2)
            y = CInt((mb - sh - h) / 2)
        Else
            If x + w > mr Then x = mr - w
            x = Math.Max(sw, x)
            If y + h > mb Then y = mb - h
            y = Math.Max(sh, y)
        End If

        If CInt(GetSetting(RegAppName, FormName, "Maximized", 0)) = 1 Then WindowState = FormWindowState.Maximized

    End Sub

    Public Sub GetWindowPos(ByRef RegAppName As String, ByRef f As Form, SingleScreen As Boolean)

        With f
            Dim WindowState As FormWindowState
            Dim zero As Integer
            If .IsMdiChild Then
                GetWindowPos(RegAppName, .Name, zero, zero, .Width, .Height, WindowState, SingleScreen)
            ElseIf .FormBorderStyle = FormBorderStyle.Sizable Or .FormBorderStyle = FormBorderStyle.SizableToolWindow Then
                GetWindowPos(RegAppName, .Name, .Left, .Top, .Width, .Height, WindowState, SingleScreen)
                If .MinimizeBox And .MaximizeBox Then .WindowState = WindowState
            Else
                GetWindowPos(RegAppName, .Name, .Left, .Top, zero, zero, WindowState, SingleScreen)
            End If
        End With

    End Sub

    Public Sub SaveWindowPos(RegAppName As String, FormName As String,
                            x As Integer, y As Integer, w As Integer, h As Integer,
                            ByRef WindowState As FormWindowState)

        If FormName = "" Then FormName = "PrintPreview"

        If WindowState = FormWindowState.Normal Then
            SaveSetting(RegAppName, FormName, "W", CStr(w))
            SaveSetting(RegAppName, FormName, "H", CStr(h))
            SaveSetting(RegAppName, FormName, "X", CStr(x))
            SaveSetting(RegAppName, FormName, "Y", CStr(y))
        End If

        SaveSetting(RegAppName, FormName, "Maximized", CStr(IIf(WindowState = FormWindowState.Maximized, 1, 0)))

    End Sub

    Public Sub SaveWindowPos(RegAppName As String, ByRef f As Form)

        With f
            .SuspendLayout()
            Dim WindowState As FormWindowState = .WindowState
            If .WindowState <> FormWindowState.Normal Then .WindowState = FormWindowState.Normal
            SaveWindowPos(RegAppName, .Name, .Left, .Top, .Width, .Height, WindowState)
            .WindowState = WindowState
            .ResumeLayout()
        End With

    End Sub

    ''' <summary>Restores a control's saved value (section: the form's name, key: the control's name).</summary>
    Public Sub GetControlValue(RegAppName As String, ByRef Cntl As Control, Optional DefaultValue As String = "")

        If String.IsNullOrEmpty(Cntl.Name) OrElse Cntl.FindForm Is Nothing Then Exit Sub

        Dim v As String = GetSetting(RegAppName, Cntl.FindForm.Name, Cntl.Name, DefaultValue)
        If TypeOf Cntl Is TextBox Then
            CType(Cntl, TextBox).Text = v
        ElseIf TypeOf Cntl Is CheckBox Then
            If v = "" Then v = "False"
            CType(Cntl, CheckBox).Checked = CBool(v)
        ElseIf TypeOf Cntl Is RadioButton Then
            If v = "" Then v = "False"
            If CBool(v) Then CType(Cntl, RadioButton).Checked = True
        ElseIf TypeOf Cntl Is ComboBox Then
            If v = "" Then v = "0"
            Dim i As Integer = CInt(Val(v))
            Dim c As ComboBox = CType(Cntl, ComboBox)
            If c.Items.Count = 0 Then
                For Each l As String In GetSetting(RegAppName, Cntl.FindForm.Name, Cntl.Name & "_Items", "").Split(";")
                    If l <> "" Then c.Items.Add(l)
                Next
            End If
            If i > c.Items.Count - 1 Then
                c.SelectedIndex = If(c.Items.Count > 0, 0, -1)
            ElseIf c.SelectedIndex = -1 Then
                c.SelectedIndex = i
            End If
        ElseIf TypeOf Cntl Is ListBox Then
            If v = "" Then v = "0"
            Dim i As Integer = CInt(Val(v))
            Dim c As ListBox = CType(Cntl, ListBox)
            If c.Items.Count = 0 Then
                For Each l As String In GetSetting(RegAppName, Cntl.FindForm.Name, Cntl.Name & "_Items", "").Split(";")
                    If l <> "" Then c.Items.Add(l)
                Next
            End If
            c.SelectedIndex = If(i > c.Items.Count - 1, -1, i)
        ElseIf TypeOf Cntl Is DateTimePicker Then
            Dim dt As Date
            If ParseDateTime(v, dt) Then CType(Cntl, DateTimePicker).Value = dt
        ElseIf TypeOf Cntl Is NumericUpDown Then
            If v <> "" Then CType(Cntl, NumericUpDown).Value = CDec(Val(v))
        End If

    End Sub

    ''' <summary>Restores the saved values of all controls in the container, in tab order.</summary>
    Public Sub GetControlValues(RegAppName As String, ByRef Container As Control)

        For i = 0 To Container.Controls.Cast(Of Control).Select(Function(c) c.TabIndex).DefaultIfEmpty(-1).Max()
            For Each ctl As Control In Container.Controls
                If ctl.TabIndex = i Then
                    GetControlValue(RegAppName, ctl, "")
                    GetControlValues(RegAppName, ctl)
                End If
            Next
        Next

    End Sub

    ''' <summary>Saves a control's value (section: the form's name, key: the control's name).</summary>
    Public Sub SetControlValue(RegAppName As String, ByRef Cntl As Control)

        If String.IsNullOrEmpty(Cntl.Name) OrElse Cntl.FindForm Is Nothing Then Exit Sub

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
                SaveSetting(RegAppName, Cntl.FindForm.Name, Cntl.Name & "_Items", String.Join(";", .Items.Cast(Of Object).Select(Function(o) o.ToString)))
            End With
        ElseIf TypeOf Cntl Is ListBox Then
            v = CType(Cntl, ListBox).SelectedIndex.ToString
        ElseIf TypeOf Cntl Is DateTimePicker Then
            v = CType(Cntl, DateTimePicker).Value.ToString("o")
        ElseIf TypeOf Cntl Is NumericUpDown Then
            v = CType(Cntl, NumericUpDown).Value.ToString
        Else
            Return
        End If

        SaveSetting(RegAppName, Cntl.FindForm.Name, Cntl.Name, v)

    End Sub

    ''' <summary>Saves the values of all controls in the container, in tab order.</summary>
    Public Sub SetControlValues(RegAppName As String, ByRef Container As Control)

        For i = 0 To Container.Controls.Cast(Of Control).Select(Function(c) c.TabIndex).DefaultIfEmpty(-1).Max()
            For Each ctl As Control In Container.Controls
                If ctl.TabIndex = i Then
                    SetControlValue(RegAppName, ctl)
                    SetControlValues(RegAppName, ctl)
                End If
            Next
        Next

    End Sub

    Public Sub SaveControlValues(RegAppName As String, ByRef Container As Control)
        SetControlValues(RegAppName, Container)
    End Sub

#End Region

End Module
