''' <summary>
''' Carries a project name, an Active/Closed status, a timestamp, a user name and an application
''' version. The constructor gives every property a value: an empty project name, Active, the
''' current local time, the result of GetLoginName() and the running application's version. A new
''' instance therefore describes the current session before any caller sets anything. Every property
''' is a plain get/set over its backing field with no validation. ProjectName and _ProjectName are
''' declared without a type, so they are Object and accept any value.
''' </summary>
<CLSCompliantAttribute(True)> Public Class clsUserInfo

    '------------------------------------------

    Public Enum enumStatus
        Active
        Closed
    End Enum

    '------------------------------------------

    Public Sub New()

        ProjectName = ""
        Status = enumStatus.Active
        TimeStamp = Now
        UserName = GetLoginName()
        Version = My.Application.Info.Version

    End Sub

    '------------------------------------------

    Public Property ProjectName()
        Get
            Return _ProjectName
        End Get
        Set(ByVal Value)
            _ProjectName = Value
        End Set
    End Property
    Private _ProjectName

    '------------------------------------------

    Public Property Status() As enumStatus
        Get
            Return _Status
        End Get
        Set(ByVal Value As enumStatus)
            _Status = Value
        End Set
    End Property
    Private _Status As enumStatus

    '------------------------------------------

    Public Property TimeStamp() As Date
        Get
            Return _TimeStamp
        End Get
        Set(ByVal Value As Date)
            _TimeStamp = Value
        End Set
    End Property
    Private _TimeStamp As Date

    '------------------------------------------

    Public Property UserName() As String
        Get
            Return _UserName
        End Get
        Set(ByVal Value As String)
            _UserName = Value
        End Set
    End Property
    Private _UserName As String

    '------------------------------------------

    Public Property Version() As System.Version
        Get
            Return _Version
        End Get
        Set(ByVal Value As System.Version)
            _Version = Value
        End Set
    End Property
    Private _Version As System.Version

End Class
