Imports System.Text
Imports System.Text.RegularExpressions
Imports System.Windows.Forms

''' <summary>
''' Converts simple markdown text to RTF format for display in RichTextBox controls.
''' Supports: bold, italic, underline, inline code, headings, bullet lists, and numbered lists.
''' </summary>
Public Class clsMarkdownToRtf

    ''' <summary>
    ''' Converts markdown text to RTF format.
    ''' </summary>
    ''' <param name="markdown">The markdown text to convert</param>
    ''' <returns>RTF-formatted string</returns>
    Public Shared Function Convert(ByVal markdown As String) As String
        If String.IsNullOrEmpty(markdown) Then
            Return String.Empty
        End If

        Dim rtf As New StringBuilder()
        rtf.AppendLine("{\rtf1\ansi\deff0")
        rtf.AppendLine("{\fonttbl{\f0 Segoe UI;}{\f1 Courier New;}}")
        ' Index 0 is the default color. Index 1 (black) restores text after links, 2 (light gray)
        ' is the code highlight, and 3 (blue) colors links.
        rtf.AppendLine("{\colortbl;\red0\green0\blue0;\red240\green240\blue240;\red0\green0\blue255;}")

        ' CRLF is listed before LF and CR so that a Windows line ending splits once and does not
        ' leave an extra empty line.
        Dim lines As String() = markdown.Split(New String() {vbCrLf, vbLf, vbCr}, StringSplitOptions.None)

        Dim inCodeBlock As Boolean = False

        For i As Integer = 0 To lines.Length - 1
            Dim line As String = lines(i)

            ' Handle code blocks
            If line.Trim().StartsWith("```") Then
                ' An opening fence writes nothing, and a closing one adds a blank paragraph. An
                ' unclosed fence renders all later lines as code.
                inCodeBlock = Not inCodeBlock
                If Not inCodeBlock Then
                    rtf.AppendLine("\par")
                End If
                Continue For
            End If

            If inCodeBlock Then
                ' Inside code block - use monospace font with highlight
                rtf.Append("\f1\fs18\highlight2 ")
                rtf.Append(EscapeRtf(line))
                rtf.AppendLine("\highlight0\f0\fs20\par")
                Continue For
            End If

            ' Handle headings
            If line.TrimStart().StartsWith("#") Then
                ' A space must follow the hashes, so "#tag" or seven hashes fall through and
                ' render as regular text.
                Dim match = Regex.Match(line, "^(\s*)(#{1,6})\s+(.+)$")
                If match.Success Then
                    Dim level As Integer = match.Groups(2).Value.Length
                    Dim content As String = match.Groups(3).Value
                    ' RTF sizes are in half-points. H1 gives \fs26 (13 pt), H6 gives \fs16 (8 pt),
                    ' and \fs20 restores 10 pt.
                    Dim fontSize As Integer = 28 - (level * 2) ' H1=26, H2=24, etc.
                    rtf.Append($"\b\fs{fontSize} ")
                    rtf.Append(ProcessInlineFormatting(content))
                    rtf.AppendLine("\b0\fs20\par\par")
                    Continue For
                End If
            End If

            ' Handle bullet lists (- or * at start, with optional indentation)
            Dim bulletMatch = Regex.Match(line, "^(\s*)([-*])\s+(.+)$")
            If bulletMatch.Success Then
                Dim indent As String = bulletMatch.Groups(1).Value
                Dim content As String = bulletMatch.Groups(3).Value
                ' Every two leading characters add one level of 360 twips (a quarter inch), so
                ' four spaces give \li720.
                Dim indentLevel As Integer = indent.Length \ 2
                rtf.Append($"\li{indentLevel * 360}\bullet  ")
                rtf.Append(ProcessInlineFormatting(content))
                rtf.AppendLine("\li0\par")
                Continue For
            End If

            ' Handle numbered lists (number followed by . and space, with optional indentation)
            Dim numberMatch = Regex.Match(line, "^(\s*)(\d+)\.\s+(.+)$")
            If numberMatch.Success Then
                Dim indent As String = numberMatch.Groups(1).Value
                Dim number As String = numberMatch.Groups(2).Value
                Dim content As String = numberMatch.Groups(3).Value
                Dim indentLevel As Integer = indent.Length \ 2
                rtf.Append($"\li{indentLevel * 360}{number}.  ")
                rtf.Append(ProcessInlineFormatting(content))
                rtf.AppendLine("\li0\par")
                Continue For
            End If

            ' Handle empty lines
            If String.IsNullOrWhiteSpace(line) Then
                rtf.AppendLine("\par")
                Continue For
            End If

            ' Regular text with inline formatting
            rtf.Append("\fs18 ")
            rtf.Append(ProcessInlineFormatting(line))
            rtf.AppendLine("\par")
        Next

        rtf.AppendLine("}")

        Return rtf.ToString()
    End Function

    ''' <summary>
    ''' Processes inline markdown formatting (bold, italic, underline, code).
    ''' </summary>
    Private Shared Function ProcessInlineFormatting(ByVal text As String) As String
        If String.IsNullOrEmpty(text) Then
            Return String.Empty
        End If

        ' First escape any existing backslashes and braces for RTF
        text = EscapeRtf(text)

        ' Process inline code (`text`)
        ' Using light gray highlighted monospace for better visibility
        ' Underscores and asterisks inside code are written as RTF hex escapes so that the
        ' bold and italic patterns below leave them alone.
        text = Regex.Replace(text, "`(.+?)`", Function(m) "\f1\fs18\highlight2  " & m.Groups(1).Value.Replace("_", "\'5f").Replace("*", "\'2a") & " \highlight0\f0\fs20 ")

        ' Process bold (**text** or __text__)
        text = Regex.Replace(text, "\*\*(.+?)\*\*", "\b $1\b0 ")
        text = Regex.Replace(text, "__(.+?)__", "\b $1\b0 ")

        ' Process italic (*text* or _text_) - but not if already part of bold markers
        text = Regex.Replace(text, "(?<!\*)\*(?!\*)(.+?)(?<!\*)\*(?!\*)", "\i $1\i0 ")
        text = Regex.Replace(text, "(?<!_)_(?!_)(.+?)(?<!_)_(?!_)", "\i $1\i0 ")


        ' Process links [text](url) - convert to underlined text with color
        text = Regex.Replace(text, "\[(.+?)\]\((.+?)\)", "\cf3\ul $1\ul0\cf1 ")

        Return text
    End Function

    ''' <summary>
    ''' Escapes special RTF characters in text.
    ''' </summary>
    Private Shared Function EscapeRtf(ByVal text As String) As String
        If String.IsNullOrEmpty(text) Then
            Return String.Empty
        End If

        ' Escape backslash first, then braces
        text = text.Replace("\", "\\")
        text = text.Replace("{", "\{")
        text = text.Replace("}", "\}")

        ' Characters outside ASCII are written as RTF unicode escapes (signed 16-bit values)
        Dim sb As New StringBuilder()
        For Each c As Char In text
            Dim code As Integer = AscW(c)
            If code > 127 Then
                If code > 32767 Then
                    code -= 65536
                End If
                sb.Append("\u" & code.ToString() & "?")
            Else
                sb.Append(c)
            End If
        Next

        Return sb.ToString()
    End Function

    ''' <summary>
    ''' Converts markdown and applies it to a RichTextBox.
    ''' </summary>
    ''' <param name="richTextBox">The RichTextBox control to format</param>
    ''' <param name="markdown">The markdown text to display</param>
    Public Shared Sub ApplyMarkdown(ByVal richTextBox As RichTextBox, ByVal markdown As String)
        If richTextBox Is Nothing Then
            Throw New ArgumentNullException(NameOf(richTextBox))
        End If

        If String.IsNullOrEmpty(markdown) Then
            Return
        End If

        Try
            Dim rtf As String = Convert(markdown)
            ' A zero-length selection at the end makes SelectedRtf append rather than replace
            ' existing content.
            richTextBox.Select(richTextBox.TextLength, 0)
            richTextBox.SelectedRtf = rtf
        Catch ex As Exception
            ' If RTF conversion fails, fall back to plain text
            richTextBox.Text += markdown
        End Try
    End Sub

End Class
