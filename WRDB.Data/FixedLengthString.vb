''' <summary>A string of fixed length (padded with spaces or cut), in place of the VB6 compatibility library's FixedLengthString.</summary>
Public Class FixedLengthString

    Private ReadOnly _Length As Integer
    Private _Value As String

    Public Sub New(Length As Integer)
        _Length = Length
        _Value = New String(" "c, Length)
    End Sub

    Public Property Value As String
        Get
            Return _Value
        End Get
        Set(v As String)
            v = If(v, "")
            _Value = If(v.Length >= _Length, v.Substring(0, _Length), v.PadRight(_Length))
        End Set
    End Property

    Public Overrides Function ToString() As String
        Return _Value
    End Function

End Class
