' Stand-in for the outside library WindowsAPICodePack (not served here): only the types and members that the project's files call.
Namespace Microsoft.WindowsAPICodePack.Taskbar

    Public Enum TaskbarProgressBarState
        NoProgress = 0
        Indeterminate = 1
        Normal = 2
        [Error] = 4
        Paused = 8
    End Enum

    ''' <summary>
    ''' Taskbar progress of the application's button. There is no Windows taskbar here, so the state and value are only
    ''' kept; IsPlatformSupported tells the callers whether a taskbar exists (Windows 7 or later).
    ''' </summary>
    Public Class TaskbarManager
        Private Shared _instance As TaskbarManager

        Public Shared ReadOnly Property IsPlatformSupported As Boolean
            Get
                Return Environment.OSVersion.Platform = PlatformID.Win32NT AndAlso Environment.OSVersion.Version >= New Version(6, 1)
            End Get
        End Property

        Public Shared ReadOnly Property Instance As TaskbarManager
            Get
                If _instance Is Nothing Then _instance = New TaskbarManager
                Return _instance
            End Get
        End Property

        Public Property ApplicationId As String

        Public ReadOnly Property ProgressState As TaskbarProgressBarState = TaskbarProgressBarState.NoProgress
        Public ReadOnly Property ProgressValue As Integer
        Public ReadOnly Property ProgressMaximum As Integer = 100

        Public Sub SetProgressState(state As TaskbarProgressBarState)
            _ProgressState = state
        End Sub

        Public Sub SetProgressValue(currentValue As Integer, maximumValue As Integer)
            _ProgressValue = currentValue
            _ProgressMaximum = maximumValue
        End Sub
    End Class

End Namespace
