Imports System.Runtime.CompilerServices
Imports System.Text

Public Module Extensions_String

#Region "Checks"

    ''' <summary>
    ''' Checks whether a string exists in a string array using an ordinal case-insensitive comparison,
    ''' </summary>
    ''' <param name="source">The string array to look in.</param>
    ''' <param name="value">The string to find.</param>
    ''' <param name="comparisonType">Specifies the culture, case, and sort rules to be used when comparing strings with IndexOf extension (Iqnored).</param>
    ''' <returns>True, if the string is contained in that array; otherwise, False.</returns>
    ''' <remarks>
    ''' Ordinal, OrdinalIgnoreCase (Dim comparisonType As StringComparison = StringComparison.OrdinalIgnoreCase)
    ''' </remarks>
    ''' <example>
    ''' While "Source.Contains" will check whether the string contains a substring, "String.Contains" will check if the string is found in the array.
    ''' In this extension method, the source string is the array, not the string to be searched in it!
    ''' </example>
    <Extension()> Public Function Contains(source() As String, value As String, comparisonType As StringComparison) As Boolean

        ' comparisonType is not used; the match is always OrdinalIgnoreCase, and a Nothing entry
        ' matches only a Nothing value.
        For Each s As String In source
            If String.Equals(s, value, StringComparison.OrdinalIgnoreCase) Then Return True
        Next

        Return False

    End Function

    ''' <summary>
    ''' Checks if at least one of the values in the string array exists in the target string.
    ''' </summary>
    ''' <param name="s">String to be checked</param>
    ''' <param name="comparisonType">Specifies the culture, case, and sort rules to be used when comparing strings.</param>
    ''' <param name="values">Values to be searched for in the string</param>
    ''' <returns>True if any of the values are found in the string; False otherwise.</returns>
    <Extension()>
    Public Function ContainsAny(ByVal s As String, ByVal comparisonType As StringComparison, ByVal ParamArray values() As String) As Boolean

        For Each item As String In values
            ' Each value is a substring test, so an empty string among the values always gives
            ' True; no values at all gives False.
            If s.Contains(item, comparisonType) = True Then
                Return True
            End If
        Next

        Return False

    End Function

    ''' <summary>
    ''' Checks if at least one of the char in the value exists in the target string.
    ''' This check can take one of the current culture string comparison settings
    ''' </summary>
    ''' <param name="s">String to be checked</param>
    ''' <param name="value">String containing one or more characters to be searched for in the string.</param>
    ''' <returns>True if any of the chars are found in the string; False otherwise.</returns>
    <Extension()>
    Public Function ContainsAny(ByVal s As String, ByVal value As String,
                                Optional comparisonType As StringComparison = StringComparison.InvariantCulture) As Boolean
        ' Each character of value is tested on its own, and an empty value gives False.
        For Each c As Char In value.ToCharArray
            If s.Contains(c, comparisonType) Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' Performs a case-insensitive string comparison.
    ''' </summary>
    ''' <param name="s1">String containing one or more characters to be searched for and compared to s2.</param>
    ''' <param name="s2">String to compare to s1.</param>
    ''' <returns>True if s1 equals s2 (case insensitively); False otherwise.</returns>
    <Extension()>
    Public Function EqualsIgnoreCase(ByVal s1 As String, ByVal s2 As String) As Boolean
        ' String.Compare with ignoreCase uses the current culture; two Nothing values count as
        ' equal, but Nothing and "" do not.
        Return String.Compare(s1, s2, True) = 0
    End Function

#End Region

#Region "Format"

    ''' <summary>
    ''' Splits a string into lines, ensuring that each line does not exceed the specified maximum number of characters.
    ''' </summary>
    ''' <param name="s">The string to be split into lines.</param>
    ''' <param name="maxCharacters">The maximum number of characters per line.</param>
    ''' <returns>A string with the input text split into lines, each with a maximum number of characters.</returns>
    <Extension()>
    Public Function SplitLines(ByVal s As String, ByVal maxCharacters As Integer) As String

        ' Words are split on single spaces only, so two spaces in a row give an empty word.
        Dim words As List(Of String) = s.Split(" "c).ToList

        ' Checking the string as a whole might be
        ' faster than iterating each word
        If s.Length < maxCharacters OrElse words.Count = 1 Then Return s

        ' Only, if length > maxCharacters, then Start iteration process
        Dim sList As New List(Of String)
        ' The first word starts the first line even if it is longer than maxCharacters; words are
        ' never cut.
        Dim currLine As String = words(0)

        ' The last word is added inside the loop, because nothing is added after it ends.
        For i As Integer = 1 To words.Count - 1

            ' The joining space counts toward the length, and a line may reach exactly
            ' maxCharacters. With maxCharacters 10, "river flow data" gives "river flow" and
            ' "data".
            If (currLine & " " & words(i)).Length > maxCharacters Then

                ' Adds the length-compliant currLine to sList
                sList.Add(currLine)

                ' Resets currLine to the word that would violate
                ' the length and starts a new iteration
                currLine = words(i)

                ' If Is last word, add For its own line
                If i = words.Count - 1 Then sList.Add(currLine)

            Else

                ' If Is last word, add it to the current line
                If i = words.Count - 1 Then sList.Add(currLine & " " & words(i))

                ' Adds a space between words on currLine, and the word
                currLine &= " " & words(i)

            End If

        Next

        ' Returns as a string
        Return String.Join(Environment.NewLine, sList.ToArray)

    End Function

    ''' <summary>
    ''' Splits a string into lines by moving words to new lines, ensure words are not cut off, given a maximum line length.
    ''' </summary>
    ''' <param name="s">String to be reformatted into lines.</param>
    ''' <param name="splitanyOf">Space or any of the chars in this array will be replaced with line breaks</param>
    ''' <param name="maxCharacters">Maximum number of characters per line.</param>
    ''' <returns>A string with the input text split into lines, each with a maximum number of characters.</returns>
    <Extension()>
    Public Function SplitLines(ByVal s As String, ByVal splitanyOf As Char(), ByVal maxCharacters As Integer) As String

        ' startIndex stays 0, because s itself is cut down after each pass and the next pass
        ' starts at its front.
        Dim sb As New StringBuilder
        Dim startIndex As Integer = 0
        Dim loopNum As Integer = 0

        While s.Length > startIndex

            ' A line break goes before every piece except the first, so the result has no trailing
            ' break.
            If loopNum <> 0 Then sb.AppendLine()

            ' If attempting to substring n number of characters
            ' from the startIndex takes you past the end of the 
            ' string, use the remainder of the string instead.
            Dim newlineIndex As Integer = 0
            If startIndex + maxCharacters <= s.Length Then
                ' This finds the last separator within the first maxCharacters characters of what
                ' remains.
                newlineIndex = s.Substring(startIndex, maxCharacters).LastIndexOfAny(splitanyOf)
            Else
                newlineIndex = s.Length - startIndex
            End If

            ' If no separator was found within the line,
            ' break at the next separator after it
            If (newlineIndex = -1) OrElse (newlineIndex = 0) Then
                ' A separator at index 0 counts as not found, so the search goes on from position
                ' maxCharacters. With no separator left, the rest of the string is taken.
                newlineIndex = s.IndexOfAny(splitanyOf, maxCharacters)
                If newlineIndex = -1 Then newlineIndex = s.Length
            End If

            ' Append this substring to the string builder
            ' Perform a trim() to ensure that we start
            ' the next line without any leading space.  
            sb.Append(s.Substring(startIndex, newlineIndex).Trim())

            ' Remove the appended part from the string, so as
            ' not to repeat the substring above infinitely
            s = If((s.Length > newlineIndex),
                s.Substring(newlineIndex + 1).Trim, String.Empty)

            loopNum += 1

        End While

        ' Return form of string
        Return sb.ToString

    End Function

    ''' <summary>
    ''' Splits a string into substrings based on the given separator string, with options for removing empty entries and trimming.
    ''' </summary>
    ''' <param name="s">The string to split.</param>
    ''' <param name="SeparatorString">The string that separates the substrings.</param>
    ''' <param name="RemoveEmptyEntries">Optional: Removes empty entries (e.g. consecutive separators). Default = False.</param>
    ''' <param name="TrimEntries">Optional: Trims the entries after being split. Default = True.</param>
    ''' <returns>An array of strings, the substrings in source that are delimited by the separators.</returns>
    ''' <remarks>
    ''' This extension method allows you to split a string by any arbitrary separator string.
    ''' By default, the method trims each entry and does not remove empty entries, but these options can be customized as needed.
    ''' </remarks>
    <Extension()>
    Public Function SplitString(ByVal s As String, ByVal SeparatorString As String,
                                Optional RemoveEmptyEntries As Boolean = False,
                                Optional TrimEntries As Boolean = True) As String()

        ' Splits on SeparatorString as a whole string
        Dim tilde() As String = s.Split(New String() {SeparatorString}, IIf(RemoveEmptyEntries, StringSplitOptions.RemoveEmptyEntries, StringSplitOptions.None))
        ' Trimming runs after empty entries are removed. With ";" as separator, "a; b;;c" gives
        ' {"a","b","","c"}, or {"a","b","c"} with RemoveEmptyEntries.
        If TrimEntries Then
            For i As Integer = 0 To tilde.Length - 1
                tilde(i) = tilde(i).Trim
            Next
        End If

        Return tilde

    End Function

    ''' <summary>
    ''' Converts a string with escaping backslashes to the appropriate format.
    ''' </summary>
    ''' <param name="s">The string to be formatted.</param>
    ''' <returns>A string representing the formatted text.</returns>
    <Extension()> Public Function ToFmt(ByVal s As String) As String

        ' The placeholder keeps escaped backslashes out of the replacements below.
        Const tempPlaceHolder As Char = Chr(1)

        ' This must run first, so that "\\n" ends as a literal backslash and n, not as a line
        ' break.
        s = s.Replace("\\", tempPlaceHolder)
        ' "\n" becomes CR LF, not just LF.
        s = s.Replace("\n", vbCrLf).Replace("\t", vbTab).Replace("\b", "•") ' charactere especial
        ' Each "\\" pair comes back as a single backslash.
        s = s.Replace(tempPlaceHolder, "\")

        Return s

    End Function

    ''' <summary>
    ''' Length counts UTF-16 chars, e.g. "Reservoir" with 5 gives "Reser"; a string at or under
    ''' MaxLength is returned unchanged.
    ''' </summary>
    <Extension()> Public Function Truncate(s As String, MaxLength As Integer) As String

        If s.Length > MaxLength Then
            Return s.Substring(0, MaxLength)
        End If

        Return s

    End Function

#End Region

End Module
