''' <summary>
''' Holds the settings for mapping one table: connection and table names, a bypass flag, field
''' names, available and selected station and parameter lists, and a minimum and maximum date. The
''' full constructor fills every field through the public properties. The one-argument constructor
''' sets only the connection name and leaves the field initializers in place. Validate scans all
''' five lists and both names, and returns False as soon as any of them contains a backtick.
''' </summary>
Public Class clsTableMapping
    Private _alAvailParameters As New ArrayList
    Private _alAvailStations As New ArrayList
    Private _alFieldNames As New ArrayList
    Private _alSelectedParameters As New ArrayList
    Private _alSelectedStations As New ArrayList
    Private _BypassMapping As Boolean = False
    Private _MaxDate As Date = Date.MaxValue
    ''' <summary>
    ''' The defaults Date.MinValue and Date.MaxValue span the whole range that Date allows, so the
    ''' date window sets no limit until a caller changes it.
    ''' </summary>
    Private _MinDate As Date = Date.MinValue
    ''' <summary>
    ''' Typed as Object, so Validate's call to Contains on this value is bound at run time. It works
    ''' when the stored value is a String.
    ''' </summary>
    Private _TableConnectionName As Object = ""
    Private _TableName As Object = ""

    Public Sub New(ByVal _TableConnectionName As String, ByVal _TableName As String, ByVal _BypassMapping As Boolean, ByVal _alFieldNames As ArrayList, ByVal _alAvailStations As ArrayList, ByVal _alSelectedStations As ArrayList, ByVal _alAvailParameters As ArrayList, ByVal _alSelectedParameters As ArrayList, ByVal _MinDate As Date, ByVal _MaxDate As Date)
        Me.TableConnectionName = _TableConnectionName
        Me.TableName = _TableName
        Me.BypassMapping = _BypassMapping
        ' Each ArrayList is stored by reference, not copied. Later changes the caller makes to the
        ' passed list are seen by this object and by Validate.
        Me.alFieldNames = _alFieldNames
        Me.alAvailStations = _alAvailStations
        Me.alSelectedStations = _alSelectedStations
        Me.alAvailParameters = _alAvailParameters
        Me.alSelectedParameters = _alSelectedParameters
        Me.MinDate = _MinDate
        Me.MaxDate = _MaxDate
    End Sub

    Public Sub New(ByVal _TableMappingName As String)
        ' Only the connection name is assigned here. The lists stay as new empty ArrayLists,
        ' BypassMapping stays False and the dates keep the full Date range.
        Me.TableConnectionName = _TableMappingName
    End Sub


    Public Property alAvailParameters As ArrayList
        Get
            Return Me._alAvailParameters
        End Get
        Set(ByVal value As ArrayList)
            Me._alAvailParameters = value
        End Set
    End Property


    Public Property alAvailStations As ArrayList
        Get
            Return Me._alAvailStations
        End Get
        Set(ByVal value As ArrayList)
            Me._alAvailStations = value
        End Set
    End Property


    Public Property alFieldNames As ArrayList
        Get
            Return Me._alFieldNames
        End Get
        Set(ByVal value As ArrayList)
            Me._alFieldNames = value
        End Set
    End Property


    Public Property alSelectedParameters As ArrayList
        Get
            Return Me._alSelectedParameters
        End Get
        Set(ByVal value As ArrayList)
            Me._alSelectedParameters = value
        End Set
    End Property


    Public Property alSelectedStations As ArrayList
        Get
            Return Me._alSelectedStations
        End Get
        Set(ByVal value As ArrayList)
            Me._alSelectedStations = value
        End Set
    End Property


    Public Property BypassMapping As Boolean
        Get
            Return Me._BypassMapping
        End Get
        Set(ByVal value As Boolean)
            Me._BypassMapping = value
        End Set
    End Property


    Public Property MaxDate As Date
        Get
            Return Me._MaxDate
        End Get
        Set(ByVal value As Date)
            Me._MaxDate = value
        End Set
    End Property


    Public Property MinDate As Date
        Get
            Return Me._MinDate
        End Get
        Set(ByVal value As Date)
            Me._MinDate = value
        End Set
    End Property


    Public Property TableConnectionName As Object
        Get
            Return Me._TableConnectionName
        End Get
        Set(ByVal value As Object)
            Me._TableConnectionName = value
        End Set
    End Property


    Public Property TableName As Object
        Get
            Return Me._TableName
        End Get
        Set(ByVal value As Object)
            Me._TableName = value
        End Set
    End Property

    Public Function Validate() As Boolean
        Dim BadChar As String = "`"
        ' The counter and Select Case visit the lists in a fixed order: field names, available
        ' stations, selected stations, available parameters, then selected parameters. For
        ' example, if alSelectedStations holds "A`B", the call returns False during case 3, and
        ' the parameter lists are never read.
        For i As Integer = 1 To 5
            Select Case i
                Case 1
                    ' For Each with "As String" converts each element to String, so every list is
                    ' expected to hold strings. An empty list adds no check and passes.
                    For Each _string As String In alFieldNames
                        If _string.Contains(BadChar) Then Return False
                    Next
                Case 2
                    For Each _string As String In alAvailStations
                        If _string.Contains(BadChar) Then Return False
                    Next
                Case 3
                    For Each _string As String In alSelectedStations
                        If _string.Contains(BadChar) Then Return False
                    Next
                Case 4
                    For Each _string As String In alAvailParameters
                        If _string.Contains(BadChar) Then Return False
                    Next
                Case 5
                    For Each _string As String In alSelectedParameters
                        If _string.Contains(BadChar) Then Return False
                    Next
            End Select
        Next

        ' Or evaluates both operands without short-circuiting, so both names are always tested.
        ' The result is the same as with OrElse.
        If TableConnectionName.Contains(BadChar) Or TableName.Contains(BadChar) Then Return False

        ' Reached only when no list element and neither name contains a backtick.
        Return True
    End Function

End Class
