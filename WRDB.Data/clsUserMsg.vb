''' <summary>
''' Carries a message with a Reminder, Standard or Urgent priority, a recipient, a sender and a
''' timestamp. The constructor sets the text and recipient to empty strings, the priority to
''' Standard, the sender to GetLoginName() and the timestamp to the current local time. All
''' properties are plain get/set pairs with no checks. Message and Recipient are untyped and held as
''' Object, so any value can be assigned to them.
''' </summary>
<CLSCompliantAttribute(True)> Public Class clsUserMsg


    Public Enum enumPriority
        Reminder
        Standard
        Urgent
    End Enum

    Public Sub New()

        Message = ""
        Priority = enumPriority.Standard
        Recipient = ""
        Sender = GetLoginName()
        TimeStamp = Now

    End Sub

    Public Property Message()
        Get
            Return _Message
        End Get
        Set(ByVal Value)
            _Message = Value
        End Set
    End Property
    Private _Message

    Public Property Priority() As enumPriority
        Get
            Return _Priority
        End Get
        Set(ByVal Value As enumPriority)
            _Priority = Value
        End Set
    End Property
    Private _Priority As enumPriority

    Public Property Recipient()
        Get
            Return _Recipient
        End Get
        Set(ByVal Value)
            _Recipient = Value
        End Set
    End Property
    Private _Recipient As Object

    Public Property Sender() As String
        Get
            Return _Sender
        End Get
        Set(ByVal Value As String)
            _Sender = Value
        End Set
    End Property
    Private _Sender As String

    Public Property TimeStamp() As Date
        Get
            Return _TimeStamp
        End Get
        Set(ByVal Value As Date)
            _TimeStamp = Value
        End Set
    End Property
    Private _TimeStamp As Date

End Class
