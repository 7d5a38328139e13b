''' <summary>
''' Replaces each formatted argument with "NOTHING" or "SOMETHING" depending only on whether it is
''' null, ignoring the format string. GetFormat offers itself only when asked for ICustomFormatter.
''' </summary>
Public Class BlobFormatProvider
    Implements IFormatProvider, ICustomFormatter

    Public Function GetFormat(formatType As System.Type) As Object Implements System.IFormatProvider.GetFormat
        If formatType Is GetType(ICustomFormatter) Then Return Me
        Return Nothing
    End Function

    Public Function Format(fmt As String, arg As Object, formatProvider As System.IFormatProvider) As String Implements System.ICustomFormatter.Format
        If arg Is Nothing Then
            Return "NOTHING"
        Else
            Return "SOMETHING"
        End If
    End Function

End Class
