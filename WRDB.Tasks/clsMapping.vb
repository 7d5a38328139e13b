''' <summary>
''' Holds one record of six values, a station ID, a depth and four code strings, each kept in a
''' private field behind a property that stores and returns it unchanged, with no checks.
''' </summary>
Public Class clsMapping
    'Class var
    Private _CCode As String
    ''' <summary>
    ''' Left unset, depth stays 0, so a zero cannot be told apart from a depth never given.
    ''' </summary>
    Private _Depth As Double
    Private _LCode As String
    Private _PCode As String
    Private _QCode As String
    ''' <summary>
    ''' Like the four code fields, this stays Nothing until set, so an unassigned station reads back
    ''' as Nothing, not an empty string.
    ''' </summary>
    Private _StationID As String

    Public Property CCode As String
        Get
            Return _CCode
        End Get
        Set(value As String)
            _CCode = value
        End Set
    End Property

    Public Property Depth As Double
        Get
            Return _Depth
        End Get
        Set(value As Double)
            _Depth = value
        End Set
    End Property

    Public Property LCode As String
        Get
            Return _LCode
        End Get
        Set(value As String)
            _LCode = value
        End Set
    End Property

    Public Property PCode As String
        Get
            Return _PCode
        End Get
        Set(value As String)
            _PCode = value
        End Set
    End Property

    Public Property QCode As String
        Get
            Return _QCode
        End Get
        Set(value As String)
            _QCode = value
        End Set
    End Property

    Public Property StationID As String
        Get
            Return _StationID
        End Get
        Set(value As String)
            _StationID = value
        End Set
    End Property

End Class
