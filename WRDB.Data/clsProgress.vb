'Inform user of task progress. When progress params are changed, ProgressHasChanged event fires.
<CLSCompliant(True)> Public Class clsProgress
    Public Property CanCancel As Boolean
    Public Property DisplaySeconds As Integer
    Public Property IsCancellationRequested As Boolean
    Public Property Pct As Integer
    Public Property ProgressStyle As enumProgressStyle
    Public Property Text '<< String but might be XmlElement

    Public Enum enumProgressStyle
        Hidden = -1
        Normal = 1
        Marquee = 2
    End Enum


    Public Sub New()
        CanCancel = False
        DisplaySeconds = -1
        IsCancellationRequested = False
        ' -1 means no percentage; the num/maxNum constructor can also give -2 or other negatives.
        Pct = -1
        ProgressStyle = enumProgressStyle.Hidden
        Text = ""
    End Sub

    Public Sub New(text As String)
        Me.New()
        Me.Text = text
    End Sub

    Public Sub New(text As String, canCancel As Boolean)
        Me.New()
        Me.Text = text
        ProgressStyle = enumProgressStyle.Marquee
        Me.CanCancel = canCancel
    End Sub

    Public Sub New(text As String, displaySeconds As Integer)
        Me.New()
        Me.Text = text
        ProgressStyle = enumProgressStyle.Hidden
        CanCancel = False
        Me.DisplaySeconds = displaySeconds
    End Sub

    Public Sub New(text As String, num As Long, maxNum As Long, canCancel As Boolean)
        Me.New()
        Me.Text = text
        If maxNum = -1 Then
            Pct = -2
        ElseIf maxNum = 0 Then
            Pct = 0
        ElseIf num < 0 Then
            Pct = CInt(num)
        Else
            ' Here num is zero or more and maxNum is neither -1 nor 0. For example, 25 of 200
            ' gives 12.5, which CInt rounds to 12. Results are not clamped, so 300 of 200 gives
            ' 150, and any other negative maxNum is replaced by 1.
            Pct = CInt(num * 100 / Math.Max(maxNum, 1))
        End If
        ProgressStyle = enumProgressStyle.Normal
        Me.CanCancel = canCancel
    End Sub

    Public Sub New(text As String, pct As Integer, canCancel As Boolean)
        Me.New()
        Me.Text = text
        ' Clamped to 0 to 100, so 130 becomes 100 and -5 becomes 0.
        Me.Pct = Math.Max(0, Math.Min(100, pct))
        ProgressStyle = enumProgressStyle.Normal
        Me.CanCancel = canCancel
    End Sub


    Public Sub Cancel()
        IsCancellationRequested = True
    End Sub


    Public Overloads Function Equals(OtherProg As clsProgress) As Boolean
        If OtherProg Is Nothing Then Return False
        With OtherProg
            ' DisplaySeconds and IsCancellationRequested take no part in the comparison.
            Return (.Text = Text AndAlso .Pct = Pct AndAlso .ProgressStyle = ProgressStyle AndAlso .CanCancel = CanCancel)
        End With
    End Function


    Public ReadOnly Property IsEmpty() As Boolean
        Get
            ' True for a fresh progress and also for any with empty text, Hidden style, Pct -1 and
            ' CanCancel False. The display-seconds constructor with empty text is one example,
            ' whatever its DisplaySeconds.
            Return Equals(New clsProgress())
        End Get
    End Property


    Public Overrides Function ToString() As String
        Return String.Format("Text: {0}; Pct: {1}; ProgressStyle: {2}; CanCancel: {3}", Text, Pct, ProgressStyle.ToString, CanCancel.ToString)
    End Function
End Class
