' Keeps the program's user preferences as shared properties and stores them with the Visual Basic
' SaveSetting and GetSetting functions, under the application name WRDB6. Most values live in the
' "Settings" section, and the workspace path lives in "General". LoadSettings must run before the
' properties hold stored values, because until then they keep their declared defaults.
' SaveSettings writes them back, and ClearSettings deletes most of the keys. The user name and
' workspace path are read lazily and cached in private fields.
Imports System.IO
Imports System.Globalization
Imports System.Drawing
Public Class ApplicationSettings

    Private Shared _UserName As Object = ""
    Public Shared Property UserName() As String
        Get
            ' The cache is filled only on first read: the stored name, or the login name, is cut
            ' to three characters and upper-cased, so "smith" becomes "SMI".
            If _UserName = "" Then _UserName = Strings.Left(GetKey(enumKey.UserName, GetLoginName()), 3).ToUpper
            Return _UserName
        End Get
        Set(value As String)
            ' The cache and the stored copy are both cut and upper-cased, so a Nothing value
            ' throws on the next line.
            _UserName = Strings.Left(value.ToUpper, 3)
            SetKey(enumKey.UserName, Strings.Left(value.ToUpper, 3))
            ' Records the Windows account that set the name, with "_Debug" appended when a
            ' debugger is attached.
            LastLoginName = Environment.UserName & IIf(System.Diagnostics.Debugger.IsAttached, "_Debug", "")
        End Set
    End Property
    Public Shared Property LastLoginName() As String
        Get
            Return GetKey(enumKey.LoginName, "")
        End Get
        Set(value As String)
            SetKey(enumKey.LoginName, value)
        End Set
    End Property

    Private ReadOnly _LoginName As Object = ""

    Public Shared Property TimeoutOverride As Integer = 0

    Private Shared _WorkspacePath As String = Nothing
    Public Shared Property WorkspacePath() As String
        Get
            ' A path given to SetTempWorkspacePath wins over the stored one for the rest of the
            ' session, and it is never written to the store.
            If Not String.IsNullOrEmpty(_WorkspacePath) Then
                Return _WorkspacePath
            Else
                Dim Path As String = GetKey("General", enumKey.WorkspacePath, "")
                'This just moves the workspace path key data from the wrdb6 settings into the General settings. For backwards compatability.
                If Path = "" Then Path = GetKey("General", enumKey.AppDataPath, "")

                ' A stored path that is all blanks is treated as unset. A non-blank path that no
                ' longer exists yields "" rather than a default.
                If Not String.IsNullOrEmpty(Path.Trim) Then
                    If My.Computer.FileSystem.DirectoryExists(Path) Then
                        Return Path
                    Else
                        Return ""
                    End If
                Else
                    ' Both branches below persist the chosen default, so this getter can write to
                    ' the store. DoNotVerify lets My Documents resolve even when the folder itself
                    ' is absent.
                    If My.Computer.FileSystem.FileExists(System.IO.Path.Combine(My.Application.Info.DirectoryPath, "WRDB.ini")) Then
                        'This case excitsd for a 'portable-only' WRDB install, with no 'My Documents' folder.
                        SetKey("General", enumKey.WorkspacePath, My.Application.Info.DirectoryPath)
                        Return My.Application.Info.DirectoryPath
                    ElseIf Not String.IsNullOrEmpty(System.Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments, Environment.SpecialFolderOption.DoNotVerify)) Then
                        SetKey("General", enumKey.WorkspacePath, WRDBPath)
                        Return WRDBPath()
                    Else
                        Throw New DirectoryNotFoundException("Could Not find 'My Documents' folder.")
                    End If

                End If
            End If
        End Get

        Set(ByVal Path As String)
            ' Only the stored key changes; a temporary path set earlier still takes precedence in
            ' the getter.
            SetKey("General", enumKey.WorkspacePath, Path)
        End Set
    End Property
    Public Shared Property ExpertMode() As Boolean
    Public Shared Property AdvancedMenusVisible() As Boolean = False
    Public Shared Property ShowStartup() As Boolean
    Public Shared Property ShowGettingStarted() As Boolean
    Public Shared Property ShowNewProject() As Boolean
    Public Shared Property CheckUpdates() As Boolean
    Public Shared Property GridFont() As Font
    Public Shared Property GridForeColor() As Color
    Public Shared Property GridBackColor() As Color
    Public Shared Property SingleScreen() As Boolean = False
    Public Shared Property PromptJournal() As enumJournalPrompt

    Public Enum enumJournalPrompt
        Never
        Validate_Transfer
        Import
        Always
    End Enum

    Public Enum enumSelectOption
        SelectActiveCreate
        SelectAllCreate
        SelectActiveAppend
        SelectDrilldown
    End Enum
    Public Shared Property ScriptDir() As String
    Public Shared Property RStudioDir() As String
    Public Shared Property RBinaryDir() As String
    Public Shared Property PyCharmDir() As String
    Public Shared Property PyBinaryDir() As String
    Public Enum enumRDataFrameFormat
        WRDB_Records
        Cross_Tab
    End Enum
    Public Shared Property DataFrameFormat As enumRDataFrameFormat = enumRDataFrameFormat.WRDB_Records
    Public Shared Property RunWithIDE() As Boolean = False
    Public Shared Property EnableMessaging() As Boolean = True
    Public Shared Sub LoadSettings()
        ShowStartup = GetKey(enumKey.ShowStartup, "True")
        ShowNewProject = GetKey(enumKey.ShowNewProject, "True")
        ShowGettingStarted = GetKey(enumKey.ShowGettingStarted, "True")
        CheckUpdates = CBool(GetKey(enumKey.CheckUpdates, "False"))
        UpdateLocation = GetKey(enumKey.UpdateLocation, "http://downloads.example/download/v7/")

        ExpertMode = GetKey(enumKey.ExpertMode, "False")
        SingleScreen = GetKey(enumKey.SingleScreen, "False")
        AdvancedMenusVisible = True
        ' Stored text parses by name or number, so "Always" or "3" both give Always. Text that
        ' fails to parse falls back to Never, not to the Validate_Transfer default.
        If Not [Enum].TryParse(GetType(enumJournalPrompt), GetKey(enumKey.PromptJournal, enumJournalPrompt.Validate_Transfer.ToString), PromptJournal) Then PromptJournal = enumJournalPrompt.Never

        PrintDoc.DefaultPageSettings.Margins.Left = GetKey(enumKey.PrintMarginsLeft, "100")
        PrintDoc.DefaultPageSettings.Margins.Right = GetKey(enumKey.PrintMarginsRight, "100")
        PrintDoc.DefaultPageSettings.Margins.Top = GetKey(enumKey.PrintMarginsTop, "100")
        PrintDoc.DefaultPageSettings.Margins.Bottom = GetKey(enumKey.PrintMarginsBottom, "100")

        ' SaveSettings stores the style through an implicit enum-to-string conversion, which
        ' yields its number, so Bold Or Italic is saved as "3" and Val reads it back.
        Dim Style As FontStyle = Val(GetKey(enumKey.GridFontStyle, "0"))
        GridFont = New Font(GetKey(enumKey.GridFontName, "Segoe UI"), CSng(GetKey(enumKey.GridFontSize, "9")), Style)
        ' Known colour names resolve by name. A colour built from ARGB saves as a hex name,
        ' which is read back as its ARGB value.
        GridForeColor = clsApplicationSettings.ColorFromName(GetKey(enumKey.GridForeColor, Color.Blue.Name))
        GridBackColor = clsApplicationSettings.ColorFromName(GetKey(enumKey.GridBackColor, Color.White.Name))

        ScriptDir = GetKey(enumKey.Path_Script, "")
        ' An unset or vanished script folder falls back to a Scripts folder under WRDBPath.
        If ScriptDir = "" OrElse Not My.Computer.FileSystem.DirectoryExists(ScriptDir) Then ScriptDir = Path.Combine(WRDBPath(), "Scripts")
        RBinaryDir = GetKey(enumKey.Path_RBinary, "C:\Program Files\R\R-4.0.2\bin")
        RStudioDir = GetKey(enumKey.Path_RStudio, "C:\Program Files\RStudio\bin")

        PyBinaryDir = GetKey(enumKey.Path_PyBinary, "C:\Users\username\AppData\Local\Programs\Python\Python38")
        PyCharmDir = GetKey(enumKey.Path_PyCharm, "C:\Program Files\JetBrains\PyCharm Community Edition 2020.1.1\bin")
        ' The enum default becomes its numeric text "0", and SaveSettings also stores the number,
        ' so the value round-trips by number rather than by name.
        DataFrameFormat = GetKey(enumKey.DataFrameFormat, enumRDataFrameFormat.WRDB_Records)

        ' Stored under the RunWithRStudio key, though the property covers either IDE.
        RunWithIDE = GetKey(enumKey.RunWithRStudio, False)
        EnableMessaging = GetKey(enumKey.EnableMessaging, "True")
        TimeoutOverride = GetKey(enumKey.TimeoutOverride, 0)

    End Sub
    Public Shared Sub ResetEditTime()
        ' Invariant culture keeps the stored time readable regardless of the user's regional
        ' settings.
        SetKey(enumKey.LastEditTime, Now.ToString(DateTimeFormatInfo.InvariantInfo))
    End Sub
    Public Shared Sub SaveSettings()

        ' Booleans are saved as "True" or "False", which is the text LoadSettings converts back.
        SetKey(enumKey.ShowStartup, ShowStartup.ToString)
        SetKey(enumKey.ShowNewProject, ShowNewProject.ToString)
        SetKey(enumKey.ShowGettingStarted, ShowGettingStarted.ToString)
        SetKey(enumKey.CheckUpdates, CheckUpdates.ToString)
        SetKey(enumKey.UpdateLocation, UpdateLocation)

        SetKey(enumKey.ExpertMode, ExpertMode.ToString)
        SetKey(enumKey.SingleScreen, SingleScreen.ToString)
        ' LoadSettings does not read this key; it sets AdvancedMenusVisible to True directly.
        SetKey(enumKey.AdvancedMenus, AdvancedMenusVisible.ToString)
        SetKey(enumKey.PromptJournal, PromptJournal.ToString)
        ' Reading UserName here can trigger its lazy load, so the three-letter upper-case form is
        ' what gets stored.
        SetKey(enumKey.UserName, UserName)


        SetKey(enumKey.PrintMarginsLeft, PrintDoc.DefaultPageSettings.Margins.Left.ToString)
        SetKey(enumKey.PrintMarginsRight, PrintDoc.DefaultPageSettings.Margins.Right.ToString)
        SetKey(enumKey.PrintMarginsTop, PrintDoc.DefaultPageSettings.Margins.Top.ToString)
        SetKey(enumKey.PrintMarginsBottom, PrintDoc.DefaultPageSettings.Margins.Bottom.ToString)

        ' The backing field is Nothing until LoadSettings or a caller assigns a font, and in that
        ' case the font keys are left untouched.
        If _GridFont IsNot Nothing Then
            SetKey(enumKey.GridFontName, _GridFont.Name)
            SetKey(enumKey.GridFontSize, _GridFont.SizeInPoints.ToString)
            SetKey(enumKey.GridFontStyle, _GridFont.Style)
        End If
        SetKey(enumKey.GridForeColor, GridForeColor.Name)
        SetKey(enumKey.GridBackColor, GridBackColor.Name)

        ' Each path goes through clsProject.ReplaceMyDocs before storage.
        SetKey(enumKey.Path_Script, clsProject.ReplaceMyDocs(ScriptDir))
        SetKey(enumKey.Path_RBinary, clsProject.ReplaceMyDocs(RBinaryDir))
        SetKey(enumKey.Path_RStudio, clsProject.ReplaceMyDocs(RStudioDir))
        SetKey(enumKey.Path_PyBinary, clsProject.ReplaceMyDocs(PyBinaryDir))
        SetKey(enumKey.Path_PyCharm, clsProject.ReplaceMyDocs(PyCharmDir))

        SetKey(enumKey.DataFrameFormat, DataFrameFormat)
        SetKey(enumKey.RunWithRStudio, RunWithIDE)
        SetKey(enumKey.EnableMessaging, EnableMessaging.ToString)
        SetKey(enumKey.TimeoutOverride, TimeoutOverride)

    End Sub
    ''' <summary>
    ''' Only the listed keys are removed. Others, such as SingleScreen, GridFontStyle, the grid
    ''' colours, TimeoutOverride and the login name, keep their stored values.
    ''' </summary>
    Public Shared Sub ClearSettings()
        DeleteKey(enumKey.ShowStartup)
        DeleteKey(enumKey.ShowNewProject)
        DeleteKey(enumKey.ShowGettingStarted)
        DeleteKey(enumKey.CheckUpdates)
        DeleteKey(enumKey.UpdateLocation)

        DeleteKey(enumKey.ExpertMode)
        DeleteKey(enumKey.AdvancedMenus)
        DeleteKey(enumKey.PromptJournal)
        DeleteKey(enumKey.UserName)

        DeleteKey(enumKey.PrintMarginsLeft)
        DeleteKey(enumKey.PrintMarginsRight)
        DeleteKey(enumKey.PrintMarginsTop)
        DeleteKey(enumKey.PrintMarginsBottom)

        DeleteKey(enumKey.GridFontName)
        DeleteKey(enumKey.GridFontSize)

        DeleteKey(enumKey.Path_Script)
        DeleteKey(enumKey.Path_RBinary)
        DeleteKey(enumKey.Path_RStudio)
        DeleteKey(enumKey.Path_PyBinary)
        DeleteKey(enumKey.Path_PyCharm)

        DeleteKey(enumKey.DataFrameFormat)
        DeleteKey(enumKey.RunWithRStudio)

        DeleteKey(enumKey.EnableMessaging)

    End Sub
    Public Shared Sub SetKey(ByVal Key As enumKey, ByVal KeyText As String)
        ' SaveSetting writes under the current user's VB program-settings registry area, keyed by
        ' application, section and key name.
        SaveSetting("WRDB6", "Settings", Key.ToString, KeyText)
    End Sub
    Public Shared Function GetKey(ByVal Key As enumKey, ByVal DefaultKeyText As String) As String
        ' Returns the default text when the key or section is absent, so callers never receive
        ' Nothing for a missing key.
        Return GetSetting("WRDB6", "Settings", Key.ToString, DefaultKeyText)
    End Function
    Public Shared Sub DeleteKey(ByVal Key As enumKey)
        Try
            ' DeleteSetting raises an error when the key does not exist; swallowing it lets
            ' ClearSettings run on a partly empty store.
            DeleteSetting("WRDB6", "Settings", Key.ToString)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Section-aware overloads, used for the "General" section that holds the workspace path.
    ''' </summary>
    Public Shared Sub SetKey(ByVal Section As String, ByVal Key As enumKey, ByVal KeyText As String)
        SaveSetting("WRDB6", Section, Key.ToString, KeyText)
    End Sub
    Public Shared Function GetKey(ByVal Section As String, ByVal Key As enumKey, ByVal DefaultKeyText As String) As String
        Return GetSetting("WRDB6", Section, Key.ToString, DefaultKeyText)
    End Function


    Public Shared Function IsWorkspacePathValid() As Boolean
        ' Reads WorkspacePath twice, so this check can also persist a default path or throw
        ' DirectoryNotFoundException when no My Documents folder is found.
        If String.IsNullOrEmpty(WorkspacePath) Then Return False
        Return My.Computer.FileSystem.DirectoryExists(WorkspacePath)
    End Function

    Public Shared Sub SetTempWorkspacePath(Path As String)
        ' Passing Nothing or "" clears the override, and the getter then goes back to the stored
        ' path.
        _WorkspacePath = Path
    End Sub
End Class
