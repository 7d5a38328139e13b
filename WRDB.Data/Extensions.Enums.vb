Imports System.Runtime.CompilerServices

Partial Public Module Extensions_String

    ''' <summary>
    ''' Gets an Enum value formatted (replacing underscores with spaces and trimming the result).
    ''' </summary>
    ''' <param name="e">The Enum value to be formatted.</param>
    ''' <returns>A string representing the formatted Enum value.</returns>
    ''' <remarks>
    ''' This extension method is commonly used to convert Enum values into a more readable format.
    ''' It replaces underscores, if any, with spaces and trims any leading or trailing white spaces.
    ''' This ensures that the Enum value is presented in a human-friendly manner, making it easier to
    ''' display or use within user interfaces or reporting scenarios. It is particularly useful when
    ''' Enum values are designed with underscores to represent spaces.
    ''' </remarks>
    <Extension()>
    Public Function ToFmt(e As [Enum]) As String

        ' Only underscores are replaced, e.g. "Water_Quality_" becomes "Water Quality" once the
        ' trailing space is trimmed.
        Return e.ToString().Replace("_", " ").Trim()

    End Function

End Module
