' The stand-in's answers: computed from the request's prompts and the schema it carries (a SELECT over the named table and fields, a short script, a summary of results).
Imports System.Data
Imports System.IO
Imports System.Net
Imports System.Text
Imports System.Text.RegularExpressions

Public Class Replier

    Private Shared ReadOnly AttachmentMarks As String() = {"Schema file '", "Template file '", "File attached by user '", "=== HELP MANUAL", "=== RELEVANT HELP MANUAL"}

    ''' <summary>
    ''' Reply to a conversation given as (role, text) pairs, oldest first. The request is the newest
    ''' user text without its attachments; the kind of answer follows the system prompt.
    ''' </summary>
    Public Shared Function Reply(conversation As List(Of KeyValuePair(Of String, String))) As String
        Dim system = String.Join(vbLf, conversation.Where(Function(m) m.Key = "system").Select(Function(m) m.Value))
        Dim request = ""
        For Each m In conversation.Where(Function(c) c.Key = "user")
            Dim text = m.Value
            For Each mark In AttachmentMarks
                Dim i = text.IndexOf(mark, StringComparison.Ordinal)
                If i >= 0 Then text = text.Substring(0, i)
            Next
            If text.Trim <> "" Then request = text.Trim
        Next
        Dim schema = ReadSchema(conversation)

        If request.StartsWith("Here are the results from executing the SQL query") Then Return DescribeResults(request)
        If system.Contains("Analyze this error text") Then Return DescribeError(request)
        If system.Contains("Create a Python script") Then Return PythonScript(system, request, schema)
        If system.Contains("RDL XML expert") Then Return RdlReport(system, request, schema, conversation)
        Return SqlQuery(system, request, schema)
    End Function

    ''' <summary>The first XML schema found in the messages (the project's tables and fields), as a DataSet.</summary>
    Private Shared Function ReadSchema(conversation As List(Of KeyValuePair(Of String, String))) As DataSet
        For Each m In conversation
            Dim i = m.Value.IndexOf("<xs:schema", StringComparison.Ordinal)
            Dim j = m.Value.IndexOf("</xs:schema>", StringComparison.Ordinal)
            If i >= 0 AndAlso j > i Then
                Dim ds As New DataSet
                ds.ReadXmlSchema(New StringReader(m.Value.Substring(i, j + "</xs:schema>".Length - i)))
                Return ds
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>A field name as said in words: underscores may be spaces.</summary>
    Private Shared Function NamePattern(name As String) As String
        Return "\b" & Regex.Escape(name).Replace("_", "[_ ]") & "\b"
    End Function

    ''' <summary>
    ''' The table the system prompt says to use ("from the table named X;"), else one named in the
    ''' request, else the one with most of its fields named in the request, else the one with a
    ''' Result field and most fields (the data table).
    ''' </summary>
    Private Shared Function PickTable(system As String, request As String, schema As DataSet) As DataTable
        Dim m = Regex.Match(system, "from the table named ([^\s;]+);")
        If m.Success AndAlso schema.Tables.Contains(m.Groups(1).Value) Then Return schema.Tables(m.Groups(1).Value)
        Dim tables = schema.Tables.Cast(Of DataTable).ToList
        Dim named = tables.Where(Function(t) Regex.IsMatch(request, NamePattern(t.TableName), RegexOptions.IgnoreCase)).OrderByDescending(Function(t) t.TableName.Length).FirstOrDefault
        If named IsNot Nothing Then Return named
        Return tables.OrderByDescending(Function(t) t.Columns.Cast(Of DataColumn).Count(Function(c) Regex.IsMatch(request, NamePattern(c.ColumnName), RegexOptions.IgnoreCase))) _
                     .ThenByDescending(Function(t) t.Columns.Contains("Result")) _
                     .ThenByDescending(Function(t) t.Columns.Count).First
    End Function

    Private Shared Function Literal(col As DataColumn, value As String) As String
        value = value.Trim("'"c, """"c)
        Dim d As Double
        Dim numeric = {GetType(Double), GetType(Single), GetType(Decimal), GetType(Integer), GetType(Long), GetType(Short), GetType(Byte)}.Contains(col.DataType)
        If numeric AndAlso Double.TryParse(value, Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, d) Then Return value
        Return "'" & value.Replace("'", "''") & "'"
    End Function

    ''' <summary>
    ''' A SELECT over the chosen table: "how many"/"count" gives COUNT(*); "&lt;field&gt; of/is/= &lt;value&gt;"
    ''' gives a condition; fields named elsewhere in the request make the field list (else *).
    ''' </summary>
    Private Shared Function SqlQuery(system As String, request As String, schema As DataSet) As String
        If schema Is Nothing OrElse schema.Tables.Count = 0 Then Return "No database schema came with the request, so I cannot write a query for it."
        Dim tbl = PickTable(system, request, schema)
        ' A value is quoted, a {prompt} or |table|, or a code (holds a digit or is in capitals).
        Dim conditions As New List(Of String)
        Dim rest = request
        For Each col As DataColumn In tbl.Columns
            Dim m = Regex.Match(rest, NamePattern(col.ColumnName) & "\s+(?:of|=|is|equal to|equals)\s+('[^']*'|""[^""]*""|\{[^}]*\}|\|[^|]*\||[\w.\-]*\d[\w.\-]*|[A-Z][A-Z0-9_.\-]*\b)", RegexOptions.IgnoreCase)
            If m.Success AndAlso (m.Groups(1).Value.Any(AddressOf Char.IsDigit) OrElse Not m.Groups(1).Value.Any(AddressOf Char.IsLower) OrElse "'""{|".Contains(m.Groups(1).Value(0))) Then
                conditions.Add($"{col.ColumnName} = {Literal(col, m.Groups(1).Value)}")
                rest = rest.Remove(m.Index, m.Length)
            End If
        Next
        Dim sql As String
        If Regex.IsMatch(request, "\b(how many|count|number of)\b", RegexOptions.IgnoreCase) Then
            sql = "SELECT COUNT(*) AS Record_Count"
        Else
            Dim fields = tbl.Columns.Cast(Of DataColumn).Where(Function(c) Regex.IsMatch(rest, NamePattern(c.ColumnName), RegexOptions.IgnoreCase)).Select(Function(c) c.ColumnName).ToList
            If system.Contains("do not include the field list but use *") Then fields.Clear()
            sql = "SELECT " & If(fields.Count = 0, "*", String.Join(", ", fields))
        End If
        sql &= $" FROM {tbl.TableName}"
        If conditions.Count > 0 Then sql &= " WHERE " & String.Join(" AND ", conditions)

        Dim sb As New StringBuilder
        sb.AppendLine("```sql")
        If system.Contains("first line of the SQL statement should be a brief comment") Then sb.AppendLine($"/* {FirstLine(request)} */")
        sb.AppendLine(sql)
        sb.AppendLine("```")
        Return sb.ToString
    End Function

    ''' <summary>
    ''' The attached report template with its query and field list replaced: the template's fields plus
    ''' those named in the request, selected from the chosen table (the template's report items stay).
    ''' </summary>
    Private Shared Function RdlReport(system As String, request As String, schema As DataSet, conversation As List(Of KeyValuePair(Of String, String))) As String
        Dim mark = "Template file '"
        Dim attached = conversation.Select(Function(m) m.Value).FirstOrDefault(Function(t) t.Contains(mark))
        If attached Is Nothing Then Return "No report template came with the request, so I cannot write the report."
        Dim rdl = attached.Substring(attached.IndexOf("<?xml", attached.IndexOf(mark), StringComparison.Ordinal)).Trim
        Dim tbl = If(schema Is Nothing OrElse schema.Tables.Count = 0, Nothing, PickTable(system, request, schema))
        If tbl Is Nothing Then Return "No database schema came with the request, so I cannot write the report."
        Dim fields = Regex.Matches(rdl, "<DataField>([^<]+)</DataField>").Cast(Of Match).Select(Function(m) m.Groups(1).Value).ToList
        For Each col As DataColumn In tbl.Columns
            If Regex.IsMatch(request, NamePattern(col.ColumnName), RegexOptions.IgnoreCase) AndAlso Not fields.Contains(col.ColumnName, StringComparer.OrdinalIgnoreCase) Then fields.Add(col.ColumnName)
        Next
        fields = fields.Where(Function(f) tbl.Columns.Contains(f)).ToList
        Dim fieldXml = String.Join("", fields.Select(Function(f) $"{vbLf}        <Field Name=""{f}"">{vbLf}          <DataField>{f}</DataField>{vbLf}        </Field>"))
        rdl = Regex.Replace(rdl, "<Fields>.*?</Fields>", $"<Fields>{fieldXml}{vbLf}      </Fields>", RegexOptions.Singleline)
        rdl = Regex.Replace(rdl, "<CommandText>.*?</CommandText>", $"<CommandText>SELECT {String.Join(", ", fields)} FROM {tbl.TableName}</CommandText>", RegexOptions.Singleline)
        Return "```xml" & vbLf & rdl & vbLf & "```" & vbLf
    End Function

    Private Shared Function FirstLine(text As String) As String
        Return text.Split({vbCr, vbLf}, StringSplitOptions.RemoveEmptyEntries).FirstOrDefault().Replace("*/", "")
    End Function

    ''' <summary>
    ''' Puts into words the results the program sends back after running the query ("Query returned
    ''' N row(s) with M column(s)." then a tab-delimited header, a rule and the rows).
    ''' </summary>
    Private Shared Function DescribeResults(request As String) As String
        Dim m = Regex.Match(request, "Query returned (\d+) row\(s\) with (\d+) column\(s\)\.")
        If Not m.Success Then Return "The query returned no records: the table may be empty, or no record meets the conditions asked for."
        Dim lines = request.Substring(m.Index + m.Length).Split({vbCrLf, vbLf}, StringSplitOptions.None).SkipWhile(Function(l) l.Trim = "").ToList
        Dim header = lines(0).Split(vbTab(0))
        Dim rows = lines.Skip(2).TakeWhile(Function(l) l.Trim <> "").Select(Function(l) l.Split(vbTab(0))).ToList
        Dim sb As New StringBuilder
        If rows.Count = 1 AndAlso header.Length = 1 Then
            sb.AppendLine($"The answer is **{rows(0)(0)}** ({header(0).Replace("_", "\_")}).")
            Return sb.ToString
        End If
        sb.AppendLine($"The query returned {m.Groups(1).Value} record(s) with {header.Length} field(s); the first {Math.Min(rows.Count, 20)} are shown below.")
        sb.AppendLine()
        sb.Append("<table><tr>")
        For Each h In header
            sb.Append($"<th>{WebUtility.HtmlEncode(h)}</th>")
        Next
        sb.AppendLine("</tr>")
        For Each r In rows.Take(20)
            sb.Append("<tr>")
            For Each v In r
                sb.Append($"<td>{WebUtility.HtmlEncode(v)}</td>")
            Next
            sb.AppendLine("</tr>")
        Next
        sb.AppendLine("</table>")
        Return sb.ToString
    End Function

    ''' <summary>An HTML summary of an error text: its first line and the stack lines that carry a line number.</summary>
    Private Shared Function DescribeError(request As String) As String
        Dim sb As New StringBuilder
        sb.AppendLine("<html><body><h3>Summary</h3>")
        sb.AppendLine($"<p>{WebUtility.HtmlEncode(FirstLine(If(request, "") & " "))}</p>")
        Dim frames = Regex.Matches(request, "at (\S+)\(.*?\) in (.+?):line (\d+)")
        If frames.Count > 0 Then
            sb.AppendLine("<table><tr><th>File</th><th>Method</th><th>Line</th></tr>")
            For Each f As Match In frames
                sb.AppendLine($"<tr><td>{WebUtility.HtmlEncode(Path.GetFileName(f.Groups(2).Value))}</td><td>{WebUtility.HtmlEncode(f.Groups(1).Value)}</td><td>{f.Groups(3).Value}</td></tr>")
            Next
            sb.AppendLine("</table>")
        End If
        sb.AppendLine("</body></html>")
        Return sb.ToString
    End Function

    ''' <summary>
    ''' A short Python script that reads the control file beside it, selects the table's records and
    ''' writes them tab-delimited to the output file the system prompt names.
    ''' </summary>
    Private Shared Function PythonScript(system As String, request As String, schema As DataSet) As String
        Dim tableName = If(schema Is Nothing OrElse schema.Tables.Count = 0, "", PickTable(system, request, schema).TableName)
        Dim m = Regex.Match(system, "tab-delimited text file called (.+?)\.\s*$", RegexOptions.Multiline)
        If Not m.Success Then m = Regex.Match(system, "generated by the Python script shall be (.+?)\.\s*$", RegexOptions.Multiline)
        Dim outFile = If(m.Success, m.Groups(1).Value.Trim, "output.txt")
        Dim sb As New StringBuilder
        If system.Contains("Import Table Name:") Then
            sb.AppendLine($"Import Table Name: {tableName}")
            sb.AppendLine()
        End If
        sb.AppendLine("```python")
        sb.AppendLine($"# {FirstLine(request & " ")}")
        sb.AppendLine("import os, sqlite3")
        sb.AppendLine("ctl = dict(l.split(' = ', 1) for l in open(os.path.splitext(os.path.abspath(__file__))[0] + '.ctl', encoding='utf-8').read().splitlines() if ' = ' in l)")
        sb.AppendLine($"table = ctl.get('Table Name', '{tableName}')")
        sb.AppendLine("con = sqlite3.connect(ctl['Database File'])")
        sb.AppendLine("cur = con.execute(f'SELECT * FROM {table}')")
        sb.AppendLine($"with open(os.path.join(os.path.dirname(os.path.abspath(__file__)), os.path.basename(r'{outFile}')), 'w', encoding='utf-8') as f:")
        sb.AppendLine("    f.write('\t'.join(c[0] for c in cur.description) + '\n')")
        sb.AppendLine("    for row in cur:")
        sb.AppendLine("        f.write('\t'.join('' if v is None else str(v) for v in row) + '\n')")
        sb.AppendLine("```")
        Return sb.ToString
    End Function

End Class
