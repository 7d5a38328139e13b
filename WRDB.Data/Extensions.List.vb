Imports System.Runtime.CompilerServices
Imports System.Text
Imports WRDB.Data

''' <summary>
''' Contains is true when value is empty, because IndexOf finds an empty string at position 0.
''' </summary>
Public Module Extensions_List

    ''' <summary>
    ''' Determines whether the source string contains the specified value, using the provided comparison type.
    ''' </summary>
    ''' <param name="source">The source string to check for containment.</param>
    ''' <param name="value">The value to be checked for containment in the source string.</param>
    ''' <param name="comparisonType">Specifies the culture, case, and sort rules to be used when comparing strings.</param>
    ''' <returns>True, if the source string contains the specified value; otherwise, False.</returns>
    ''' <remarks>
    ''' This extension method is used to check whether a given string contains another string,
    ''' providing flexibility in terms of comparison options such as case sensitivity or ignoring culture-specific rules.
    ''' It utilizes the String.IndexOf method internally, comparing the source string with the value according to the specified comparison type.
    ''' </remarks>
    <Extension()>
    Public Function Contains(source As String, value As String, comparisonType As StringComparison) As Boolean

        ' Returns False if source.IndexOf(value) = -1 (not found); True otherwise
        Return source.IndexOf(value, comparisonType) <> -1

    End Function

    ''' <summary>
    ''' Removes one or all occurrences of a specified value from a list of strings, based on a specified comparison type.
    ''' </summary>
    ''' <param name="words">The list of strings from which the value should be removed.</param>
    ''' <param name="value">The string to remove from the list.</param>
    ''' <param name="compareType">One of the enumeration values that specifies how the strings will be compared.</param>
    ''' <param name="removeAll">Optional. If set to True, removes all occurrences of the value; if False, removes only the first occurrence. Defaults to True.</param>
    ''' <remarks>
    ''' This extension method modifies the given list by removing the specified value. 
    ''' The comparison type can be used to perform case-insensitive searches, for example.
    ''' The method can either remove all instances of the value or just the first one, based on the 'removeAll' parameter.
    ''' This is implemented using the built-in List.RemoveAll or List.RemoveAt methods, depending on the 'removeAll' parameter.
    ''' </remarks>
    <Extension()>
    Public Sub Remove(words As List(Of String), value As String, compareType As StringComparison,
                      Optional removeAll As Boolean = True)

        If removeAll Then
            ' Every item equal to value under compareType is removed, e.g. both "Flow" and "FLOW"
            ' with OrdinalIgnoreCase.
            words.RemoveAll(Function(x As String) x.Equals(value, compareType))
        Else
            ' Without removeAll, only the first match in list order is removed.
            Dim index As Integer = words.FindIndex(Function(x As String) x.Equals(value, compareType))
            ' FindIndex gives -1 when nothing matches, and the list is then left unchanged.
            If index >= 0 Then words.RemoveAt(index)
        End If

    End Sub

    ''' <summary>
    ''' Converts a list of strings to a single string, with each item separated by a specified separator.
    ''' </summary>
    ''' <param name="lst">The list of strings to be converted.</param>
    ''' <param name="Separator">Optional. The string that separates each item in the resulting string. Defaults to a comma followed by a space.</param>
    ''' <param name="EmptyText">Optional. The text to replace empty strings in the list. Defaults to "&lt;NULL&gt;".</param>
    ''' <returns>A single string with each item from the list separated by the specified separator.</returns>
    ''' <remarks>
    ''' This extension method is used to convert a list of strings into a single, delimited string.
    ''' Each item in the list is separated by the specified 'Separator'. If a list item is empty, 
    ''' it is replaced with the 'EmptyText'. This method uses a StringBuilder for efficient string construction.
    ''' It is particularly useful in scenarios where a list of strings needs to be transformed into a CSV format 
    ''' or similar delimited text for data export or serialization purposes.
    ''' </remarks>
    <Extension()>
    Public Function ToCSV(lst As List(Of String), Optional Separator As String = ", ",
                          Optional EmptyText As String = "<NULL>") As String

        Dim sb As New StringBuilder

        For i As Integer = 0 To lst.Count - 1
            ' The separator goes only between items, so there is no trailing separator, and an
            ' empty list gives "".
            If i > 0 Then sb.Append(Separator)
            sb.Append(TestNull(lst(i), EmptyText))
        Next

        Return sb.ToString

    End Function

    ''' <summary>
    ''' Converts a list of strings into a single string, with each item separated by a line break.
    ''' </summary>
    ''' <param name="lst">The list of strings to be converted.</param>
    ''' <param name="Separator">Optional. Not used; each item is followed by a line break. Defaults to a comma followed by a space.</param>
    ''' <returns>A string with each item from the list on a new line.</returns>
    ''' <remarks>
    ''' This extension method is used to convert a list of strings into a multi-line string format.
    ''' Each item in the list is appended followed by a line break (carriage-return and line-feed characters)
    ''' as separator. The 'Separator' parameter is ignored.
    ''' This method utilizes a StringBuilder for efficient string construction and can be particularly 
    ''' useful in scenarios where a list of strings needs to be presented in a line-by-line format.
    ''' </remarks>
    <Extension()>
    Public Function ToLines(lst As List(Of String), Optional Separator As String = ", ") As String

        Dim sb As New StringBuilder

        ' AppendLine adds Environment.NewLine after every item, the last one included, so
        ' {"a","b"} gives "a", a line break, "b", then another line break.
        For Each line As String In lst : sb.AppendLine(line) : Next

        Return sb.ToString

    End Function

End Module
